' Holds add-in-wide state in module fields: the Word application from the add-in's current
' instance, paths built from the executing assembly's location, a regex, SqlSugar clients and
' caches for tables and navigation files. The fields are initialized in declaration order when the
' module is first used. Each Word application property returns the same WordApp object cast to the
' interop Application type.
Imports Pelrevan.Word
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions

Namespace Global.WordAddin
    Friend Module AppGlobals
        Public WordApp As Object = CType(Pelrevan.Word.Addin.CurrentInstance.WordApp, Microsoft.Office.Interop.Word.Application)
        ''' <summary>
        ''' The directory comes from CodeBase, the assembly's location as a URI string; count -1
        ''' replaces every match and CompareMethod.Binary makes matching case-sensitive.
        ''' </summary>
        Public ProcessedPath As Object = Replace(Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetName().CodeBase), "", "", 1, -1, CompareMethod.Binary)
        ''' <summary>
        ''' This relies on ProcessedPath already being set, which holds only while this field is
        ''' declared below it.
        ''' </summary>
        Public TargetPath As Object = Path.Combine(ProcessedPath, "")
        Public FormattedMessage As Object = String.Format("", Path.Combine(ProcessedPath, ""))
        Public PendingState As Object
        Public SelectedItem As Object
        Public BreakPageTables As List(Of Pelrevan.Word.CBackOpenWordObjects.BreakPageTable) = Nothing
        Public Counter As Integer
        Public PatternRegex As Object = New Regex("")
        Public SqlClient As SqlSugar.SqlSugarClient = Nothing
        Public ActiveSession As SqlSugar.SqlSugarClient = Nothing
        Public CurrentDocument As Object = Nothing
        Public NavFiles As Dictionary(Of Integer, Pelrevan.Tools.CNavFile) = Nothing

        ''' <summary>The Word application under the other names callers use for it.</summary>
        Public ReadOnly Property WordApplication As Microsoft.Office.Interop.Word.Application
            Get
                Return CType(WordApp, Microsoft.Office.Interop.Word.Application)
            End Get
        End Property
        Public ReadOnly Property RegainThisApp As Microsoft.Office.Interop.Word.Application
            Get
                Return WordApplication
            End Get
        End Property
        Public ReadOnly Property gbl_MyWordApp As Microsoft.Office.Interop.Word.Application
            Get
                Return WordApplication
            End Get
        End Property
        Public ReadOnly Property App As Microsoft.Office.Interop.Word.Application
            Get
                Return WordApplication
            End Get
        End Property
    End Module
End Namespace
