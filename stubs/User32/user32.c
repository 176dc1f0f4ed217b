/* Stand-in for Windows' user32 GetActiveWindow, the one window function that 009's highlight
   (HighLightArea) and value-and-format paste (PasteNumFmt) ask before they touch the sheet
   (008's WinAPI declares it), built as libuser32.so, the name under which Mono looks for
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
