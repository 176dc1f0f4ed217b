namespace VelnoMex
{
    /// <summary>
    /// The add-in's functions release their Excel objects with Marshal.ReleaseComObject. Where the Excel objects are
    /// not COM objects (the host here has no COM), there is nothing to release; COM objects are released as before.
    /// </summary>
    internal static class Marshal
    {
        public static int ReleaseComObject(object o)
        {
            return System.Runtime.InteropServices.Marshal.IsComObject(o) ? System.Runtime.InteropServices.Marshal.ReleaseComObject(o) : 0;
        }
    }
}
