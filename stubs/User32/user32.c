/* Stand-in for Windows' user32 GetActiveWindow, GetForegroundWindow and SetForegroundWindow, the window functions that
   009's highlight (HighLightArea) and value-and-format paste (PasteNumFmt; 008's WinAPI declares it)
   and 001's highlight toggle (WindowUtils.WindowHandles) ask before they touch the sheet, and 010's wait window
   (Waiter, WaitForm) calls to hand the front back, built as libuser32.so, the name under which Mono looks for
   Lib "user32" beside the assembly. Only Mono's WinForms knows which window is active, so the
   host hands in a function that answers it (SetActiveWindowSource; stubs/ExcelHost registers
   one naming its active form, 0 when none); without one there is no active window: 0. */
typedef int (*active_window_source)(void);

static active_window_source source;
/* The window SetForegroundWindow brought to the front, and the host's active window then: it stays in front
   until the host's active window changes (another window shown, activated or closed). */
static int front, front_over;

void SetActiveWindowSource(active_window_source fn)
{
    source = fn;
}

int GetActiveWindow(void)
{
    int now = source ? source() : 0;
    if (front && now == front_over)
        return front;
    front = 0;
    return now;
}

/* One process in front on this display: the foreground window is its active one. */
int GetForegroundWindow(void)
{
    return GetActiveWindow();
}

/* Without a host there is no window to bring forward: 0, as Windows answers when it brings none. */
int SetForegroundWindow(int hwnd)
{
    if (!source || !hwnd)
        return 0;
    front_over = source();
    front = hwnd;
    return 1;
}
