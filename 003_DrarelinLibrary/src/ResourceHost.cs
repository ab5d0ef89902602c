namespace Drarelin.Library
{
    /// <summary>
    /// The library's hidden string table. The table itself is not part of the source; each lookup
    /// returns a token made from its id.
    /// </summary>
    internal static class ResourceHost
    {
        internal static class LocalizedStrings
        {
            internal static string GetString(int id) => "#" + id;

            internal static string qCsxRmyapC(int id) => GetString(id);
        }
    }

    internal static class Startup
    {
        internal static class Bootstrap
        {
            /// <summary>Start-up hook of the library; there is nothing to set up.</summary>
            internal static void Initialize()
            {
            }
        }
    }
}
