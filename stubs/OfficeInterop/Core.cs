// Stand-in for Microsoft Office's shared interop types (Microsoft.Office.Core) and for NetOffice.WordApi,
// plus the way to the open document or workbook of a path that VB's GetObject gives under Windows.
using System;
using System.IO;
using System.Linq;

namespace Microsoft.Office.Core
{
    public enum MsoTriState { msoFalse = 0, msoTrue = -1, msoCTrue = 1 }
    public enum MsoAutoShapeType { msoShapeRectangle = 1 }
    public enum MsoLineDashStyle { msoLineSolid = 1, msoLineDash = 4 }
    public class CommandBar { public string Name { get; set; } = ""; public bool Visible { get; set; } public bool Enabled { get; set; } = true; public System.Collections.Generic.List<object> Controls { get; } = new System.Collections.Generic.List<object>(); }
    /// <summary>The host's command bars by name; the plain host holds an empty bar for each name asked for.</summary>
    public class CommandBars : System.Collections.Generic.IEnumerable<CommandBar>
    {
        readonly System.Collections.Generic.List<CommandBar> bars = new System.Collections.Generic.List<CommandBar>();
        public int Count => bars.Count;
        public CommandBar this[object Index]
        {
            get
            {
                if (Index is int i) return bars[i - 1];
                string name = Convert.ToString(Index);
                var bar = bars.FirstOrDefault(b => string.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase));
                if (bar == null) bars.Add(bar = new CommandBar { Name = name });
                return bar;
            }
        }
        public System.Collections.Generic.IEnumerator<CommandBar> GetEnumerator() => bars.GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
    }
}

namespace Microsoft.Office.Interop
{
    /// <summary>What VB's GetObject gives under Windows: the open Word document or Excel workbook of a path
    /// (opened in the running Word or Excel of this process when no one has it open), or the running application for a class name.</summary>
    public static class OfficeObjects
    {
        public static object GetObject(object PathName = null, object Class = null)
        {
            var path = Convert.ToString(PathName); var cls = Convert.ToString(Class);
            if (string.IsNullOrEmpty(path))
            {
                if (cls.StartsWith("Word", StringComparison.OrdinalIgnoreCase)) return Word.Application.Running;
                if (cls.StartsWith("Excel", StringComparison.OrdinalIgnoreCase)) return Excel.Application.Running;
                throw new Exception("Cannot create ActiveX component.");
            }
            var full = Path.GetFullPath(path); var ext = Path.GetExtension(full).ToLowerInvariant();
            if (ext.StartsWith(".xl") || ext == ".csv")
            {
                foreach (var a in Excel.Application.All) { var b = a.books.FirstOrDefault(x => string.Equals(x.FullName, full, StringComparison.OrdinalIgnoreCase)); if (b != null) return b; }
                return Excel.Application.Running.Workbooks.Open(full);
            }
            foreach (var a in Word.Application.All) { var d = a.docs.FirstOrDefault(x => Word.Documents.SamePath(x.FullName, full)); if (d != null) return d; }
            return Word.Application.Running.Documents.Open(full);
        }
    }
}

namespace NetOffice.WordApi
{
    /// <summary>NetOffice's Word application: the same plain Word.</summary>
    public class Application : Microsoft.Office.Interop.Word.Application
    {
        public new Options Options { get; } = new Options();
    }

    public class Options : Microsoft.Office.Interop.Word.Options { }
}
