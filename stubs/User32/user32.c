/* Stand-in for Windows' user32 GetActiveWindow and GetForegroundWindow, the window functions that
   009's highlight (HighLightArea) and value-and-format paste (PasteNumFmt; 008's WinAPI declares it)
   and 001's highlight toggle (WindowUtils.WindowHandles) ask before they touch the sheet, built as libuser32.so, the name under which Mono looks for
   Lib "user32" beside the assembly. Only Mono's WinForms knows which window is active, so the
   host hands in a function that answers it (SetActiveWindowSource; stubs/ExcelHost registers
   one naming its active form, 0 when none); without one there is no active window: 0. */
typedef int (*active_window_source)(void);

static active_window_source source;

void SetActiveWindowSource(active_window_source fn)
{
    source = fn;
}

int GetActiveWindow(void)
{
    return source ? source() : 0;
}

/* One process in front on this display: the foreground window is its active one. */
int GetForegroundWindow(void)
{
    return GetActiveWindow();
}
