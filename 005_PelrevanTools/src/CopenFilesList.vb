' Lists the display names of objects in the COM Running Object Table whose file extension contains
' a given text, ignoring case. It gets the table, walks its monikers one at a time, and creates a
' bind context for each one to read its display name before filtering.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Public Class CopenFilesList

    <DllImport("ole32.dll")>
    Public Shared Function CreateBindCtx(ByVal reserved As UInteger, ByRef ppbc As IBindCtx) As Integer

    End Function

    <DllImport("ole32.dll")>
    Public Shared Sub GetRunningObjectTable(ByVal reserved As Integer, ByRef prot As IRunningObjectTable)

    End Sub

    Public Shared Function GetRunningInstances(ContainsStr As String) As List(Of String)
        ' A failing COM call does not throw here; execution carries on at the next statement.
        On Error Resume Next
        ContainsStr = ContainsStr.ToUpper
        Dim table As IRunningObjectTable = Nothing
        GetRunningObjectTable(0, table)
        ' Returns Nothing rather than an empty list when the table or its enumerator is missing,
        ' so callers must handle both cases.
        If table Is Nothing Then Return Nothing
        Dim monikerEnumerator As IEnumMoniker = Nothing
        table.EnumRunning(monikerEnumerator)
        If monikerEnumerator Is Nothing Then Return Nothing
        monikerEnumerator.Reset()
        Dim list As New List(Of String)
        Dim pNumFetched As New IntPtr()
        Dim monikers(0) As IMoniker
        ' Next returns 0 while it fetches a moniker, and the loop ends once the enumeration is
        ' exhausted.
        While monikerEnumerator.Next(1, monikers, pNumFetched) = 0
            Dim ctx As IBindCtx
            CreateBindCtx(0, ctx)
            If ctx Is Nothing Then
            Else
                Dim runningObjectName As String = Nothing
                monikers(0).GetDisplayName(ctx, Nothing, runningObjectName)
                ' Drops names containing "!" and names ending in a digit. The extension test is a
                ' substring match: with "vb", both ".VB" and ".VBPROJ" pass.
                If runningObjectName IsNot Nothing _
                   AndAlso Not runningObjectName.ToString.Contains("!") _
                   AndAlso Path.GetExtension(runningObjectName.ToUpper).Contains(ContainsStr) _
                   AndAlso Not IsNumeric(runningObjectName.Last) Then
                    list.Add(runningObjectName)
                End If
            End If
        End While
        Return list
    End Function
End Class
