// Host example standing in for Microsoft Word loading the add-in: Word's part only. Opens the .docx files named on the
// command line in the Word stand-in, loads the add-in module (ProgId Pelrevan.Word.AddinModule) from Pelrevan.Word.dll
// beside this program or from --addin <dll>, creates it as Add-in Express would and shows it in a HostForm.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using AddinExpress.MSO;
using Word = Microsoft.Office.Interop.Word;

namespace WordHost
{
    internal static class Program
    {
        private const string ProgId = "Pelrevan.Word.AddinModule";

        [STAThread]
        private static int Main(string[] args)
        {
            var addin = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pelrevan.Word.dll");
            var files = new List<string>();
            for (var i = 0; i < args.Length; i++)
                if (args[i] == "--addin" && i + 1 < args.Length) addin = args[++i];
                else files.Add(args[i]);

            Application.EnableVisualStyles();
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException);
            Application.ThreadException += (s, e) => HostForm.ShowError(null, e.Exception);

            var word = new Word.Application { Visible = true };
            foreach (var f in files)
                try { word.Documents.Open(Path.GetFullPath(f)); }
                catch (Exception ex) { HostForm.ShowError(null, ex); }

            ADXAddinModule module;
            try { module = CreateModule(addin); }
            catch (Exception ex) { HostForm.ShowError(null, ex); return 1; }
            Application.Run(new HostForm(word, module));
            return 0;
        }

        /// <summary>Creates the module class registered under ProgId in the add-in assembly, as the add-in's loader does.</summary>
        private static ADXAddinModule CreateModule(string path)
        {
            var asm = Assembly.LoadFrom(Path.GetFullPath(path));
            Type[] types;
            try { types = asm.GetTypes(); }
            catch (ReflectionTypeLoadException e) { types = e.Types.Where(t => t != null).ToArray(); }
            var type = types.FirstOrDefault(t => typeof(ADXAddinModule).IsAssignableFrom(t) && !t.IsAbstract
                    && (t.GetCustomAttribute<ProgIdAttribute>()?.Value == ProgId || t.FullName == "Pelrevan.Word.Addin"))
                ?? throw new TypeLoadException($"No add-in module with ProgId {ProgId} in {path}");
            return (ADXAddinModule)Activator.CreateInstance(type);
        }
    }
}
