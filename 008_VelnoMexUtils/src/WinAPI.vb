' Gathers Win32 entry points from kernel32, user32, shell32 and gdi32 as shared members of one
' class, so other code calls them directly without creating an instance. Most are VB Declare
' statements; the two clipboard-chain functions use DllImport instead. Most declarations pass
' window handles, device contexts and GDI objects as Integer, so one call's result is handed to
' the next as a plain number, as when a GetDC handle goes through SelectObject and back to
' ReleaseDC. The class keeps no state, and any call order comes from the Windows API contracts.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace VelnoMex.Utils
Public Class WinAPI

	'鏈ā鍧楀皝瑁呯殑 WinAPI锛岀敤浜庡父瑙勭殑 Win 绐楀彛鎿嶄綔

	#Region "閫氱敤 API 澹版槑"

	Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
	''' <summary>
	''' Declare without Auto marshals strings as ANSI, which matches the A-suffixed alias used here
	''' and by the other string-taking declarations below.
	''' </summary>
	Public Declare Sub OutputDebugString Lib "kernel32" Alias "OutputDebugStringA" (ByVal lpOutputString As String)
	Public Declare Function GetLastError Lib "kernel32" () As Integer
	Public Declare Auto Function ReleaseCapture Lib "user32.dll" () As Boolean

	#End Region

	#Region "shell32.dll API 澹版槑"

	''' <summary>
	''' A return value above 32 means success, and smaller values are error codes.
	''' </summary>
	Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

	#End Region

	#Region "user32.dll API 澹版槑"

	Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
	''' <summary>
	''' The previous value is returned, so a caller can keep it and restore the window later.
	''' </summary>
	Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
	Public Declare Function GetParent Lib "user32" (ByVal hwnd As Integer) As Integer
	Public Declare Function SetParent Lib "user32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
	''' <summary>
	''' Passing Nothing for either argument leaves that criterion out, and 0 is returned when no
	''' window matches.
	''' </summary>
	Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
	''' <summary>
	''' With hwndChildAfter set to 0 the search starts at the first child, and feeding each result
	''' back in walks on through the siblings.
	''' </summary>
	Public Declare Function FindWindowEx Lib "user32" Alias "FindWindowExA" (ByVal hwndParent As Integer, ByVal hwndChildAfter As Integer, ByVal lpszClass As String, ByVal lpszWindow As String) As Integer
	Public Declare Function MoveWindow Lib "user32" (ByVal hwnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
	Public Declare Function ShowWindow Lib "user32" (ByVal hWnd As Integer, ByVal nCmdShow As UInteger) As Boolean
	Public Declare Function GetActiveWindow Lib "user32" () As Integer
	Public Declare Function SetActiveWindow Lib "user32" (ByVal hwnd As Integer) As Integer

	Public Declare Function GetForegroundWindow Lib "user32" () As Integer
	Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer

	Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
	Public Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
	Public Declare Function CallWindowProc Lib "user32" Alias "CallWindowProcA" (ByVal lpWndFunc As Integer, ByVal hwnd As IntPtr, ByVal MSG As IntPtr, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
	''' <summary>
	''' SendMessage waits for the target window to handle the message and returns its result, while
	''' PostMessage only queues it and returns at once.
	''' </summary>
	Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
	Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
	Public Declare Function GetCurrentThreadId Lib "kernel32" () As Integer
	Public Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hwnd As Integer, ByVal lpdwProcessId As Integer) As Integer

	Public Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal lpModuleName As String) As Integer

	''' <summary>
	''' The StringBuilder needs a capacity of at least buffersize, and the return value is the count
	''' of characters copied, with 0 on failure.
	''' </summary>
	Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As IntPtr, ByVal className As StringBuilder, ByVal buffersize As Integer) As Integer

	''' <summary>
	''' RtlMoveMemory copies correctly even when the source and destination ranges overlap.
	''' </summary>
	Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal pDst As Integer, ByVal pSrc As Integer, ByVal ByteLen As Integer)
	Public Declare Function GetFocus Lib "user32" () As Integer
	''' <summary>
	''' Thread ids usually come from GetCurrentThreadId and GetWindowThreadProcessId, and calling
	''' again with fAttach 0 detaches the threads.
	''' </summary>
	Public Declare Function AttachThreadInput Lib "user32" (ByVal idAttach As IntPtr, ByVal idAttachTo As IntPtr, ByVal fAttach As Integer) As Integer
	''' <summary>
	''' Both conversions overwrite the POINTAPI in place because it is passed ByRef.
	''' </summary>
	Public Declare Function ScreenToClient Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer
	Public Declare Function ClientToScreen Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer
	Public Declare Function GetWindowRect Lib "user32.dll" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
	Public Declare Function GetClientRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
	''' <summary>
	''' Each DC obtained from GetDC or GetWindowDC should go back through ReleaseDC with the same
	''' window handle.
	''' </summary>
	Public Declare Function GetDC Lib "user32" (ByVal hwnd As Integer) As Integer
	Public Declare Function GetWindowDC Lib "user32.dll" (ByVal hwnd As Integer) As Integer
	Public Declare Function ReleaseDC Lib "user32.dll" (ByVal hwnd As Integer, ByVal hDC As Integer) As Integer

	''' <summary>
	''' GetAsyncKeyState reads the key at the moment of the call, while GetKeyState reflects the
	''' calling thread's message queue and has its low bit set for a toggled key.
	''' </summary>
	Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Integer
	Public Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Integer

	Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As UInteger, ByVal dwExtraInfo As UIntPtr)
	Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As UInteger, ByVal dx As UInteger, ByVal dy As UInteger, ByVal dwData As UInteger, ByVal dwExtraInfo As UIntPtr)

	''' <summary>
	''' The id must be unique for the window, and UnregisterHotKey needs the same hWnd and id pair.
	''' </summary>
	Public Declare Function RegisterHotKey Lib "user32" (ByVal hWnd As Integer, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
	Public Declare Function UnregisterHotKey Lib "user32" (ByVal hWnd As Integer, ByVal id As Integer) As Integer

	''' <summary>
	''' The delegate must stay referenced from managed code while the hook is installed, because the
	''' garbage collector does not see the unmanaged pointer to it.
	''' </summary>
	Public Delegate Function HookProc(ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer

	''' <summary>
	''' The returned hook handle, or 0 on failure, is what UnhookWindowsHookEx and CallNextHookEx
	''' take.
	''' </summary>
	Public Declare Function SetWindowsHookEx Lib "user32" Alias "SetWindowsHookExA" (ByVal idHook As Integer, ByVal lpfn As HookProc, ByVal hMod As IntPtr, ByVal dwThreadId As Integer) As Integer
	Public Declare Function UnhookWindowsHookEx Lib "user32" (ByVal idHook As Integer) As Integer
	Public Declare Function CallNextHookEx Lib "user32" (ByVal idHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer

	''' <summary>
	''' The result is the next viewer in the chain, which the window has to keep so it can pass it
	''' on when it leaves through ChangeClipboardChain.
	''' </summary>
	<DllImport("user32")>
	Public Shared Function SetClipboardViewer(ByVal hwnd As IntPtr) As IntPtr
	End Function

	<DllImport("user32")>
	Public Shared Function ChangeClipboardChain(ByVal hwnd As IntPtr, ByVal hWndNext As IntPtr) As IntPtr
	End Function

	#End Region

	#Region "gdi32.dll API 澹版槑"

	''' <summary>
	''' SaveDC returns a level number that RestoreDC accepts later, and passing -1 to RestoreDC
	''' restores the most recent save.
	''' </summary>
	Public Declare Function SaveDC Lib "gdi32" (ByVal hDC As Integer) As Integer
	Public Declare Function RestoreDC Lib "gdi32" (ByVal hDC As Integer, ByVal nSavedDC As Integer) As Integer
	''' <summary>
	''' The previously selected object is returned, so it can be reselected before the created brush
	''' or pen goes to DeleteObject.
	''' </summary>
	Public Declare Function SelectObject Lib "gdi32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer

	''' <summary>
	''' crColor is a COLORREF laid out as 00BBGGRR, so &amp;HFF gives pure red and &amp;HFF0000
	''' gives pure blue.
	''' </summary>
	Public Declare Function CreateSolidBrush Lib "gdi32.dll" (ByVal crColor As Integer) As Integer
	Public Declare Function CreatePen Lib "gdi32" (ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
	Public Declare Function DeleteObject Lib "gdi32.dll" (ByVal hObject As Integer) As Integer

	Public Declare Function Rectangle Lib "gdi32" (ByVal hDC As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Integer

	''' <summary>
	''' The previous mode is returned for restoring, and with an inverting mode, drawing the same
	''' Rectangle twice leaves the original pixels.
	''' </summary>
	Public Declare Function SetROP2 Lib "gdi32" (ByVal hDC As Integer, ByVal nDrawMode As Integer) As Integer

	#End Region

End Class
End Namespace
