Imports Pelrevan.Common
Imports Microsoft.Office.Interop.Word

' Members of CBackOpenWordObjects that its pieces call and no file declares, written from those calls.
Partial Public Class CBackOpenWordObjects

    ''' <summary>The Word application under the names the pieces use.</summary>
    Private Shared ReadOnly Property wdapp As Application
        Get
            Return WordAddin.AppGlobals.WordApplication
        End Get
    End Property

    Private Shared ReadOnly Property cpWordApp As Application
        Get
            Return WordAddin.AppGlobals.WordApplication
        End Get
    End Property

    ''' <summary>The page on which the range ends; Nothing for no range.</summary>
    Private Shared Function ReadRangeFieldPageNumber(ByVal Rng As Range) As Integer?
        If Rng Is Nothing Then Return Nothing
        Return CInt(Rng.Information(WdInformation.wdActiveEndPageNumber))
    End Function

    ''' <summary>Deletes the bookmarks of the active document whose name contains the text.</summary>
    Private Shared Sub RemoveBookmarks(ByVal ContainsStr As String)
        Dim marks As Bookmarks = wdapp.ActiveDocument.Bookmarks
        For Each name As String In marks.Cast(Of Bookmark)().Select(Function(b) b.Name).Where(Function(n) n.Contains(ContainsStr)).ToList()
            marks(name).Delete()
        Next
    End Sub

    ''' <summary>True, after telling the user, when the active document is protected and cannot be changed.</summary>
    Private Shared Function ChkWordLockBeforeDo() As Boolean
        If wdapp.ActiveDocument.ProtectionType = WdProtectionType.wdNoProtection Then Return False
        MessageBox.Show("#ChkWordLockBeforeDo", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return True
    End Function

    ''' <summary>Locks or unlocks the DOCVARIABLE fields of the document, so their text can or cannot change.</summary>
    Private Shared Sub ChangeDocVariableTextLock(ByVal Lock As Boolean, ByVal App As Application)
        For Each fld As Field In App.ActiveDocument.Fields
            If fld.Type = WdFieldType.wdFieldDocVariable Then fld.Locked = Lock
        Next
    End Sub

    Private Shared Function GetAddinInstance() As Addin
        Return Addin.CurrentInstance
    End Function

    ''' <summary>The add-in's own ribbon tab.</summary>
    Private Shared Function GetAddinFeature(ByVal AddinInstance As Addin) As AddinExpress.MSO.ADXRibbonTab
        Return AddinInstance.notesTab
    End Function

    ''' <summary>Brings the add-in's tab back after the outline view has shown its own.</summary>
    Private Shared Sub ActivateRibbonTab(ByVal Tab As AddinExpress.MSO.ADXRibbonTab)
        If Tab IsNot Nothing Then Tab.Visible = True
    End Sub

    ''' <summary>The table titles of the active document, as BackTablesInfo reads them.</summary>
    Private NotInheritable Class CurrentCWordReportInfo
        Friend NotInheritable Class TableMrg
            Friend Shared Function SearchWordTablesInfo(ByVal IncludeBlankTable As Boolean) As (List(Of CWordTableTitleInfo), Boolean)
                Dim scan As New TableScanContext With {.KeepExistingTitles = IncludeBlankTable}
                scan.CollectTitles()
                Return scan.TitleResult
            End Function
        End Class
    End Class
End Class
