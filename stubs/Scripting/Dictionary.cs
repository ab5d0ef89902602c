// Stand-in for Scripting.Dictionary (the scripting runtime's key/value dictionary), on the framework's Dictionary.
// 006 only imports it (CMakeTemplate.TitleTypes.vb); no member is called.
namespace Scripting
{
    public class Dictionary : System.Collections.Generic.Dictionary<object, object> { }
}
