using System;
using System.Windows.Forms;

namespace VelnoMex.AI.Toolkit
{
    public static class ControlExtensions
    {
        /// <summary>
        /// Runs the action on the control's UI thread: queued (BeginInvoke) when isAsync, else waited for.
        /// A control that is gone or has no handle yet is skipped.
        /// </summary>
        public static void UIInvoke(this Control control, Action action, bool isAsync = true)
        {
            if (control == null || control.IsDisposed || control.Disposing) return;
            if (!control.InvokeRequired)
            {
                action();
                return;
            }
            try
            {
                if (isAsync) control.BeginInvoke(action);
                else control.Invoke(action);
            }
            catch (ObjectDisposedException) { }
            catch (InvalidOperationException) { }
        }
    }
}
