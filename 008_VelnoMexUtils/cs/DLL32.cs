namespace VelnoMex.Utils
{
    /// <summary>
    /// Holder of the 32-bit native declarations that the AI tool's forward clients import statically;
    /// they call none of it, so it holds no member.
    /// </summary>
    public static partial class DLL32
    {
    }
}
