Imports System.IO
Imports System.Reflection
Imports NPOI.XSSF.UserModel
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' What the test classes share. One watcher thread for the whole run answers each message box Yes and
''' keeps its text in Boxes (one watcher only: two would take each other's boxes). The add-in's host,
''' settings and members are reached as the program reaches them.
''' </summary>
Public Module TestSupport
    Public ReadOnly Boxes As Concurrent.ConcurrentQueue(Of String) = StartWatcher()
    Public ReadOnly WordAsm As Assembly = GetType(Pelrevan.Word.Addin).Assembly

    Private Function StartWatcher() As Concurrent.ConcurrentQueue(Of String)
        Dim queue As New Concurrent.ConcurrentQueue(Of String)
        Dim watcher As New Threading.Thread(
            Sub()
                Do
                    Threading.Thread.Sleep(100)
                    Try
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If f.GetType().Name.Contains("MessageBox") AndAlso f.Visible Then
                                queue.Enqueue(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                f.BeginInvoke(Sub() f.DialogResult = DialogResult.Yes)
                            End If
                        Next
                    Catch ' the list of open forms changed meanwhile: look again
                    End Try
                Loop
            End Sub) With {.IsBackground = True}
        watcher.Start()
        Return queue
    End Function

    ''' <summary>Word (the stand-in) with the document open, as the add-in's host, and the add-in's database client.</summary>
    Public Function StartWord(docx As String) As Word.Application
        ' First the messages an earlier test left on this thread: under Mono one left by a pane's job
        ' makes the next modal box return Cancel at once.
        Application.DoEvents()
        Dim word As New Word.Application()
        If docx IsNot Nothing Then word.Documents.Open(docx)
        Dim moduleType = GetType(AddinExpress.MSO.ADXAddinModule)
        Dim addin As Object = AddinExpress.MSO.ADXAddinModule.CurrentInstance
        If TypeOf addin IsNot Pelrevan.Word.Addin Then
            addin = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Pelrevan.Word.Addin))
            moduleType.GetField("<CurrentInstance>k__BackingField", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, addin)
        End If
        moduleType.GetField("<HostApplication>k__BackingField", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(addin, word)
        Dim globals = WordAsm.GetType("WordAddin.AppGlobals")
        globals.GetField("WordApp").SetValue(Nothing, word)
        globals.GetField("SqlClient").SetValue(Nothing, New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB)
        Return word
    End Function

    ''' <summary>A member of one of 006's (Friend) modules, called as the program calls it.</summary>
    Public Function Run(moduleName As String, name As String, ParamArray args As Object()) As Object
        Return WordAsm.GetType(moduleName).GetMethod(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
    End Function

    ''' <summary>A form's or pane's own (Friend or Private) control or member.</summary>
    Public Function Member(form As Object, name As String) As Object
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim p = form.GetType().GetProperty(name, flags)
        Return If(p IsNot Nothing, p.GetValue(form), form.GetType().GetField(name, flags).GetValue(form))
    End Function

    ''' <summary>006's My.Settings (Default), whose values are read and set by name.</summary>
    Public Function Settings() As Object
        Return WordAsm.GetType("Pelrevan.Word.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>Pumps messages until the condition holds or the time is up (the jobs are Async Subs); gives the condition.</summary>
    Public Function WaitFor(cond As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim until = Now.AddSeconds(seconds)
        Do Until cond() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return cond()
    End Function

    ''' <summary>The task's result once it has ended, with messages pumped meanwhile: its Await continuations come to this (UI) thread.</summary>
    Public Function Pumped(Of T)(running As Task(Of T)) As T
        Pumped(DirectCast(running, Task))
        Return running.Result
    End Function

    Public Sub Pumped(running As Task)
        Assert.True(WaitFor(Function() running.IsCompleted, 120), "the task did not end")
        running.GetAwaiter().GetResult()
    End Sub

    ''' <summary>
    ''' Shows the form and waits (up to 10 s) until the pool work its Load started is done: a form's
    ''' 005 InitionalFrm puts the saved values in on a pool thread, one panel after another.
    ''' </summary>
    Public Sub ShowAndWaitForLoad(f As Form)
        StartAndWaitForPool(AddressOf f.Show)
    End Sub

    ''' <summary>
    ''' Starts the job and waits (up to 10 s) until the pool work it started is done; its Await
    ''' continuations run meanwhile, as messages are pumped.
    ''' </summary>
    Public Sub StartAndWaitForPool(start As Action)
        Dim busy = Function()
                       Dim max, maxIo, free, freeIo As Integer
                       Threading.ThreadPool.GetMaxThreads(max, maxIo)
                       Threading.ThreadPool.GetAvailableThreads(free, freeIo)
                       Return max - free
                   End Function
        Dim before = busy()
        start()
        Dim quiet = 0 ' checks in a row, with messages pumped between, that found no more busy workers
        WaitFor(Function()
                    quiet = If(busy() <= before, quiet + 1, 0)
                    Return quiet >= 3
                End Function, 10)
    End Sub

    ''' <summary>Raises the grid's event (CellClick, CellDoubleClick) on a cell, made current first, as a click on it does.</summary>
    Public Sub RaiseCellEvent(report As Reporting.Report, eventName As String, cell As Reporting.Cell)
        report.CurrentCell = cell
        Dim handler = DirectCast(GetType(Reporting.Report).GetField(eventName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(report), [Delegate])
        handler.DynamicInvoke(report, New Reporting.CellEventArgs(cell))
    End Sub

    ''' <summary>An .xlsx at the path with rows on the named sheet (numbers as numbers) and names ("Name=Ref") scoped to it.</summary>
    Public Function MakeXlsx(path As String, sheetName As String, rows As String()(), ParamArray names As String()) As String
        Dim book As New XSSFWorkbook()
        Dim sheet = book.CreateSheet(sheetName)
        For r = 0 To rows.Length - 1
            Dim row = sheet.CreateRow(r)
            For c = 0 To rows(r).Length - 1
                If IsNumeric(rows(r)(c)) Then row.CreateCell(c).SetCellValue(CDbl(rows(r)(c))) Else row.CreateCell(c).SetCellValue(rows(r)(c))
            Next
        Next
        For Each n In names
            Dim nm = book.CreateName()
            nm.NameName = n.Split("="c)(0) : nm.SheetIndex = 0 : nm.RefersToFormula = n.Split("="c)(1)
        Next
        Using fs As New FileStream(path, FileMode.Create) : book.Write(fs) : End Using
        Return path
    End Function
End Module

''' <summary>A test class whose tests each get a new temporary folder, Dir, deleted after the test.</summary>
Public MustInherit Class TempFolderTests
    Implements IDisposable
    Protected ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "p" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub
End Class
