// The part's own string tables are gone. Each lookup the files call returns the token "#" + id
// and no text is decoded or put back.
namespace frblUhOClY78B8N077
{
    internal static class tXRO532ohCAJ29VbKe
    {
        internal static string nqm0MxnY43(int id) { return "#" + id; }
    }
}

namespace euxAKTlfReyQfMkOtD
{
    internal static class uq827QwVdN051ym1fd
    {
        /// <summary>Module initializer called by constructors; there is nothing to set up.</summary>
        internal static void ziE41smzd2V10() { }
    }
}

namespace Norneto.Windows.Forms
{
    internal static class ResourceStrings
    {
        internal static string Get(int id) { return "#" + id; }
    }

    internal static class StringConvert
    {
        internal static string Data17 { get { return "#17"; } }
        internal static string Data18 { get { return "#18"; } }
        internal static string Data19 { get { return "#19"; } }
        internal static string Data20 { get { return "#20"; } }
    }

    internal static class Str
    {
        internal static string str7 { get { return "#7"; } }
        internal static string str8 { get { return "#8"; } }
        internal static string str9 { get { return "#9"; } }
        internal static string str10 { get { return "#10"; } }
    }
}

// Namespaces the files import; no type of theirs is used.
namespace Norneto.Windows.Forms.Resources { }
namespace Norneto.Windows.Forms.Design { }
namespace Gy.Object { }
