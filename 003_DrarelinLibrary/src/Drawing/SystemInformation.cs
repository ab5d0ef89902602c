namespace Drarelin.Library.Drawing
{
    /// <summary>
    /// Drawing metrics of the library's ribbon look.
    /// </summary>
    internal static class SystemInformation
    {
        /// <summary>Share of a ribbon background's height taken by its top gradient (as 004's ribbon skins use).</summary>
        public const float RibbonBackGroundScale = 0.45f;
    }
}
