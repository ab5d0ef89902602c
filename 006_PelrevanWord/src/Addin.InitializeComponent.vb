Imports System.ComponentModel
Imports AddinExpress.MSO
Imports AddinExpress.WD

' The module's constructor and component creation, as the Add-in Express designer would write them: the ribbon
' controls declared in Addin.Designer.VB with their tab/group/menu tree, the task-pane items, keyboard shortcuts and
' Word events. Each control's Id and caption is its own name (the first commit keeps no caption text for them).
Partial Public Class Addin

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets the control's Id and Caption to the same string and returns that control, so creating
    ''' and naming it takes one assignment. Captions assigned later, such as those of the
    ''' break-table buttons, replace this default.
    ''' </summary>
    Private Shared Function Named(Of T As ADXRibbonCustomControl)(control As T, id As String) As T
        control.Id = id
        control.Caption = id
        Return control
    End Function

    ''' <summary>
    ''' Adds each control to the collection in argument order. An empty argument list adds nothing.
    ''' </summary>
    Private Shared Sub Add(list As ADXRibbonControlCollection, ParamArray controls() As ADXRibbonCustomControl)
        For Each c As ADXRibbonCustomControl In controls
            list.Add(c)
        Next
    End Sub

    Private Sub InitializeComponent()
        _components = New Container()

        PelrevanWordNotesTab = Named(New ADXRibbonTab(_components), "PelrevanWordNotesTab")
        Group1 = Named(New ADXRibbonGroup(_components), "Group1")
        NormalChange = Named(New ADXRibbonSplitButton(_components), "NormalChange")
        AdxRibbonMenu1 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu1")
        AdxRibbonMenuSeparator1 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator1")
        TableNormalChangeExcelPath = Named(New ADXRibbonButton(_components), "TableNormalChangeExcelPath")
        SingleValueNormalChangeExcelPath = Named(New ADXRibbonButton(_components), "SingleValueNormalChangeExcelPath")
        AdxRibbonMenuSeparator2 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator2")
        AdvanceChangeExcelPath = Named(New ADXRibbonButton(_components), "AdvanceChangeExcelPath")
        AuditTools = Named(New ADXRibbonTab(_components), "AuditTools")
        AdxRibbonSeparator1 = Named(New ADXRibbonSeparator(_components), "AdxRibbonSeparator1")
        UpdateCurrentTB = Named(New ADXRibbonSplitButton(_components), "UpdateCurrentTB")
        AdxRibbonMenu2 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu2")
        UpdateAllTB = Named(New ADXRibbonButton(_components), "UpdateAllTB")
        AddWordTable = Named(New ADXRibbonSplitButton(_components), "AddWordTable")
        AdxRibbonMenu3 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu3")
        AddTableDefaultPath = Named(New ADXRibbonButton(_components), "AddTableDefaultPath")
        TableNav = Named(New ADXRibbonButton(_components), "TableNav")
        TableSetting = Named(New ADXRibbonSplitButton(_components), "TableSetting")
        AdxRibbonMenu4 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu4")
        AddTBnotes = Named(New ADXRibbonButton(_components), "AddTBnotes")
        AdxRibbonSeparator2 = Named(New ADXRibbonSeparator(_components), "AdxRibbonSeparator2")
        Updatedocvariable = Named(New ADXRibbonSplitButton(_components), "Updatedocvariable")
        AdxRibbonMenu5 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu5")
        Showdocvariable = Named(New ADXRibbonButton(_components), "Showdocvariable")
        Insertdocvariable = Named(New ADXRibbonSplitButton(_components), "Insertdocvariable")
        AdxRibbonMenu6 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu6")
        InsertdocvariableDefaultPath = Named(New ADXRibbonButton(_components), "InsertdocvariableDefaultPath")
        AdxRibbonGroup1 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup1")
        TableTitleRept = Named(New ADXRibbonSplitButton(_components), "TableTitleRept")
        AdxRibbonMenu7 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu7")
        SelectTableRange = Named(New ADXRibbonSplitButton(_components), "SelectTableRange")
        AdxRibbonMenu8 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu8")
        ListToAutolist = Named(New ADXRibbonSplitButton(_components), "ListToAutolist")
        AdxRibbonMenu9 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu9")
        AdxRibbonSeparator3 = Named(New ADXRibbonSeparator(_components), "AdxRibbonSeparator3")
        ParagraghFromatSet = Named(New ADXRibbonSplitButton(_components), "ParagraghFromatSet")
        AdxRibbonMenu10 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu10")
        ShowParFromat = Named(New ADXRibbonButton(_components), "ShowParFromat")
        UndoTBtitlelRept = Named(New ADXRibbonButton(_components), "UndoTBtitlelRept")
        SelectTbTitle = Named(New ADXRibbonButton(_components), "SelectTbTitle")
        SelectTbFirstCol = Named(New ADXRibbonButton(_components), "SelectTbFirstCol")
        SelectTbMidCol = Named(New ADXRibbonButton(_components), "SelectTbMidCol")
        SelectTbLastRow = Named(New ADXRibbonButton(_components), "SelectTbLastRow")
        SelectTbLastCol = Named(New ADXRibbonButton(_components), "SelectTbLastCol")
        autoListToText = Named(New ADXRibbonButton(_components), "autoListToText")
        ParagraghFromatsGallery = Named(New ADXRibbonGallery(_components), "ParagraghFromatsGallery")
        ParagraghFromatsApply = Named(New ADXRibbonButton(_components), "ParagraghFromatsApply")
        AddAutoListGallery = Named(New ADXRibbonGallery(_components), "AddAutoListGallery")
        AddThousandseparator = Named(New ADXRibbonSplitButton(_components), "AddThousandseparator")
        AdxRibbonMenu11 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu11")
        DelThousandseparator = Named(New ADXRibbonButton(_components), "DelThousandseparator")
        AdxRibbonGroup3 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup3")
        TalbeAndSinglevalueDialog = Named(New ADXRibbonDialogBoxLauncher(_components), "TalbeAndSinglevalueDialog")
        AdxRibbonGroup4 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup4")
        AdxRibbonGroup5 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup5")
        SelectPar = Named(New ADXRibbonSplitButton(_components), "SelectPar")
        SelectParMenus = Named(New ADXRibbonMenu(_components), "SelectParMenus")
        PelrevanPulicDate = Named(New ADXRibbonButton(_components), "PelrevanPulicDate")
        FormatSetDialog = Named(New ADXRibbonDialogBoxLauncher(_components), "FormatSetDialog")
        zhangjieDialog = Named(New ADXRibbonDialogBoxLauncher(_components), "zhangjieDialog")
        PublicAdxRibbonDialogBoxLauncher = Named(New ADXRibbonDialogBoxLauncher(_components), "PublicAdxRibbonDialogBoxLauncher")
        PastExcelSetjds = Named(New ADXRibbonButton(_components), "PastExcelSetjds")
        CopyAndPastFromWord = Named(New ADXRibbonButton(_components), "CopyAndPastFromWord")
        AdxRibbonItem1 = Named(New ADXRibbonItem(_components), "AdxRibbonItem1")
        AdxRibbonItem2 = Named(New ADXRibbonItem(_components), "AdxRibbonItem2")
        AdxRibbonItem3 = Named(New ADXRibbonItem(_components), "AdxRibbonItem3")
        AdxRibbonItem4 = Named(New ADXRibbonItem(_components), "AdxRibbonItem4")
        AdxRibbonItem5 = Named(New ADXRibbonItem(_components), "AdxRibbonItem5")
        AdxRibbonItem6 = Named(New ADXRibbonItem(_components), "AdxRibbonItem6")
        AdxRibbonItem7 = Named(New ADXRibbonItem(_components), "AdxRibbonItem7")
        AdxRibbonItem8 = Named(New ADXRibbonItem(_components), "AdxRibbonItem8")
        AdxRibbonItem9 = Named(New ADXRibbonItem(_components), "AdxRibbonItem9")
        AdxRibbonSeparator5 = Named(New ADXRibbonSeparator(_components), "AdxRibbonSeparator5")
        AdxRibbonGroup10 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup10")
        PDFAndOCR = Named(New ADXRibbonButton(_components), "PDFAndOCR")
        TableCalculate_DialogBoxLauncher1 = Named(New ADXRibbonDialogBoxLauncher(_components), "TableCalculate_DialogBoxLauncher1")
        AdxRibbonCheckBox1 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox1")
        AdxRibbonCheckBox2 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox2")
        AdxRibbonCheckBox10 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox10")
        AdxRibbonCheckBox3 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox3")
        AdxRibbonCheckBox4 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox4")
        AdxRibbonCheckBox5 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox5")
        AdxRibbonCheckBox6 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox6")
        AdxRibbonCheckBox7 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox7")
        AdxRibbonCheckBox8 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox8")
        AdxRibbonCheckBox9 = Named(New ADXRibbonCheckBox(_components), "AdxRibbonCheckBox9")
        AdxRibbonMenuSeparator3 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator3")
        AllTablesInfos = Named(New ADXRibbonButton(_components), "AllTablesInfos")
        AdxRibbonMenuSeparator4 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator4")
        AdxBackstageGroup2 = Named(New ADXBackstageGroup(_components), "AdxBackstageGroup2")
        AdxBackstageCheckBox1 = Named(New ADXBackstageCheckBox(_components), "AdxBackstageCheckBox1")
        AddOneSeparator = Named(New ADXRibbonSplitButton(_components), "AddOneSeparator")
        AdxRibbonMenu13 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu13")
        AddStyleSeparator = Named(New ADXRibbonButton(_components), "AddStyleSeparator")
        SelectBreakTableAll = Named(New ADXRibbonSplitButton(_components), "SelectBreakTableAll")
        AdxRibbonMenu20 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu20")
        SelectBreakTablePreRow = Named(New ADXRibbonButton(_components), "SelectBreakTablePreRow")
        SelectBreakTableNextRow = Named(New ADXRibbonButton(_components), "SelectBreakTableNextRow")
        AdxRibbonButtonGroup1 = Named(New ADXRibbonButtonGroup(_components), "AdxRibbonButtonGroup1")
        PrevBreakTable = Named(New ADXRibbonButton(_components), "PrevBreakTable")
        NextBreakTable = Named(New ADXRibbonButton(_components), "NextBreakTable")
        SearchBreakTable = Named(New ADXRibbonButton(_components), "SearchBreakTable")
        LastBreakTable = Named(New ADXRibbonButton(_components), "LastBreakTable")
        UpdateResultinfo = Named(New ADXRibbonButton(_components), "UpdateResultinfo")
        StartPageNum = Named(New ADXRibbonSplitButton(_components), "StartPageNum")
        AdxRibbonMenu21 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu21")
        AdxRibbonButton1 = Named(New ADXRibbonButton(_components), "AdxRibbonButton1")
        AddBaifenhao = Named(New ADXRibbonSplitButton(_components), "AddBaifenhao")
        AdxRibbonMenu24 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu24")
        DeleteBaifenhao = Named(New ADXRibbonButton(_components), "DeleteBaifenhao")
        DeleteFenjiefengefu = Named(New ADXRibbonButton(_components), "DeleteFenjiefengefu")
        ClearSelShading = Named(New ADXRibbonButton(_components), "ClearSelShading")
        BreakLink = Named(New ADXRibbonSplitButton(_components), "BreakLink")
        AdxRibbonMenu25 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu25")
        OpenBackupFolder = Named(New ADXRibbonButton(_components), "OpenBackupFolder")
        AutoSplitCell = Named(New ADXRibbonButton(_components), "AutoSplitCell")
        MakeTemplateGroup = Named(New ADXRibbonGroup(_components), "MakeTemplateGroup")
        FenbuMakeTemplate = Named(New ADXRibbonButton(_components), "FenbuMakeTemplate")
        MakeTemplateDialogBoxL = Named(New ADXRibbonDialogBoxLauncher(_components), "MakeTemplateDialogBoxL")
        AdxRibbonButton16 = Named(New ADXRibbonButton(_components), "AdxRibbonButton16")
        DeleteTableBlankRows = Named(New ADXRibbonButton(_components), "DeleteTableBlankRows")
        CopyCellsAndPasteToWord = Named(New ADXRibbonButton(_components), "CopyCellsAndPasteToWord")
        TableCalculate = Named(New ADXRibbonSplitButton(_components), "TableCalculate")
        AdxRibbonMenu22 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu22")
        ShowTableCalculateTask = Named(New ADXRibbonButton(_components), "ShowTableCalculateTask")
        CurrencyChange = Named(New ADXRibbonSplitButton(_components), "CurrencyChange")
        AdxRibbonMenu26 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu26")
        CurrencyChangeSet = Named(New ADXRibbonButton(_components), "CurrencyChangeSet")
        TBborder = Named(New ADXRibbonButton(_components), "TBborder")
        TBCellFomart = Named(New ADXRibbonButton(_components), "TBCellFomart")
        CompareWordAndExcelValue = Named(New ADXRibbonButton(_components), "CompareWordAndExcelValue")
        AdxRibbonContextMenu_Text = Named(New ADXRibbonContextMenu(_components), "AdxRibbonContextMenu_Text")
        SearchCompany_Text = Named(New ADXRibbonButton(_components), "SearchCompany_Text")
        AdxRibbonMenuSeparator5 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator5")
        RecoveryTableSet = Named(New ADXRibbonButton(_components), "RecoveryTableSet")
        SaveTableSet = Named(New ADXRibbonButton(_components), "SaveTableSet")
        FromStart1 = Named(New ADXRibbonItem(_components), "FromStart1")
        AdxRibbonContextMenu_ListField = Named(New ADXRibbonContextMenu(_components), "AdxRibbonContextMenu_ListField")
        ListFieldStartFrom1 = Named(New ADXRibbonButton(_components), "ListFieldStartFrom1")
        AdxRibbonGroup6 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup6")
        ShowViewGridlinesWord = Named(New ADXRibbonButton(_components), "ShowViewGridlinesWord")
        ShowFormatBiaoji = Named(New ADXRibbonButton(_components), "ShowFormatBiaoji")
        PageBackground = Named(New ADXRibbonButton(_components), "PageBackground")
        ScreenRefresh = Named(New ADXRibbonButton(_components), "ScreenRefresh")
        ClearListTabPosition = Named(New ADXRibbonButton(_components), "ClearListTabPosition")
        ClearBlankChrAndFangkuang = Named(New ADXRibbonButton(_components), "ClearBlankChrAndFangkuang")
        ShowViewDialogBoxLauncher = Named(New ADXRibbonDialogBoxLauncher(_components), "ShowViewDialogBoxLauncher")
        AdxRibbonGroup12 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup12")
        VBAShare = Named(New ADXRibbonSplitButton(_components), "VBAShare")
        AdxRibbonMenu23 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu23")
        VBAShareGallery = Named(New ADXRibbonGallery(_components), "VBAShareGallery")
        UodoEditeable = Named(New ADXRibbonButton(_components), "UodoEditeable")
        ReplaceEnter = Named(New ADXRibbonButton(_components), "ReplaceEnter")
        deleteblankparButton = Named(New ADXRibbonButton(_components), "deleteblankparButton")
        AdxRibbonMenu27 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu27")
        AdxRibbonSeparator7 = Named(New ADXRibbonSeparator(_components), "AdxRibbonSeparator7")
        DocsNav = Named(New ADXRibbonCheckBox(_components), "DocsNav")
        ShortKeysSet = Named(New ADXRibbonCheckBox(_components), "ShortKeysSet")
        WebsCollection = Named(New ADXRibbonCheckBox(_components), "WebsCollection")
        OtherDialog = Named(New ADXRibbonDialogBoxLauncher(_components), "OtherDialog")
        AdxRibbonGroup13 = Named(New ADXRibbonGroup(_components), "AdxRibbonGroup13")
        ConcatQQ = Named(New ADXRibbonButton(_components), "ConcatQQ")
        WeixinPic = Named(New ADXRibbonGallery(_components), "WeixinPic")
        HelpDoc = Named(New ADXRibbonButton(_components), "HelpDoc")
        bilibilivideo = Named(New ADXRibbonButton(_components), "bilibilivideo")
        CheckUpdate = Named(New ADXRibbonButton(_components), "CheckUpdate")
        RegisterSoft = Named(New ADXRibbonButton(_components), "RegisterSoft")
        UserInfoDialog = Named(New ADXRibbonDialogBoxLauncher(_components), "UserInfoDialog")
        DeleteShapes = Named(New ADXRibbonButton(_components), "DeleteShapes")
        ReplaceComma = Named(New ADXRibbonButton(_components), "ReplaceComma")
        AdxRibbonItem11 = Named(New ADXRibbonItem(_components), "AdxRibbonItem11")
        AdxRibbonContextMenu_Field = Named(New ADXRibbonContextMenu(_components), "AdxRibbonContextMenu_Field")
        LockExcelArea_Field = Named(New ADXRibbonButton(_components), "LockExcelArea_Field")
        AdxRibbonContextMenu_Table = Named(New ADXRibbonContextMenu(_components), "AdxRibbonContextMenu_Table")
        TableSetMenu_Table = Named(New ADXRibbonButton(_components), "TableSetMenu_Table")
        LockExcelArea_Table = Named(New ADXRibbonButton(_components), "LockExcelArea_Table")
        SearchCompany_Table = Named(New ADXRibbonButton(_components), "SearchCompany_Table")
        AdxRibbonMenuSeparator6 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator6")
        AdxRibbonMenuSeparator8 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator8")
        AdxRibbonMenuSeparator7 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator7")
        RefreshTable_Table = Named(New ADXRibbonButton(_components), "RefreshTable_Table")
        UpdateDanzhi_Field = Named(New ADXRibbonButton(_components), "UpdateDanzhi_Field")
        AdxRibbonButton8 = Named(New ADXRibbonButton(_components), "AdxRibbonButton8")
        AdxRibbonMenuSeparator9 = Named(New ADXRibbonMenuSeparator(_components), "AdxRibbonMenuSeparator9")
        AdxRibbonMenu12 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu12")
        GotoBookMark = Named(New ADXRibbonButton(_components), "GotoBookMark")
        AdxRibbonMenu14 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu14")
        GotoBeforeBookMarkSel = Named(New ADXRibbonButton(_components), "GotoBeforeBookMarkSel")
        FavoriteToTableGallery = Named(New ADXRibbonButton(_components), "FavoriteToTableGallery")
        TableGallery = Named(New ADXRibbonGallery(_components), "TableGallery")
        DoJiaoyan = Named(New ADXRibbonSplitButton(_components), "DoJiaoyan")
        AdxRibbonMenu15 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu15")
        DetailSumJiaoYan = Named(New ADXRibbonButton(_components), "DetailSumJiaoYan")
        ModifyOtherSet = Named(New ADXRibbonButton(_components), "ModifyOtherSet")
        MakeTemplate_OneKey = Named(New ADXRibbonSplitButton(_components), "MakeTemplate_OneKey")
        AdxRibbonMenu16 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu16")
        CheckTableNest = Named(New ADXRibbonButton(_components), "CheckTableNest")
        ParagraphGallery = Named(New ADXRibbonGallery(_components), "ParagraphGallery")
        FavoriteToTextGallery = Named(New ADXRibbonButton(_components), "FavoriteToTextGallery")
        MarkTableOutput = Named(New ADXRibbonButton(_components), "MarkTableOutput")
        AdxRibbonMenu17 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu17")
        OutputMarkTable1 = Named(New ADXRibbonSplitButton(_components), "OutputMarkTable1")
        AdxRibbonMenu18 = Named(New ADXRibbonMenu(_components), "AdxRibbonMenu18")
        DelMark = Named(New ADXRibbonButton(_components), "DelMark")
        MarkTableOutput_Text = Named(New ADXRibbonButton(_components), "MarkTableOutput_Text")

        ImageList1 = New ImageList(_components)
        ImageList2 = New ImageList(_components)
        ImageList3 = New ImageList(_components)
        AdxTaskPane1 = New ADXTaskPane(_components)
        AdxWordAppEvents1 = New ADXWordAppEvents(_components)

        AdxWordTaskPanesManager1 = New ADXWordTaskPanesManager(_components)
        TaskPane_Favorites = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_Favorites"}
        TaskPane_UpdateResult = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_UpdateResult"}
        TaskPane_CalculateWordTable = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_CalculateWordTable"}
        TaskPane_TablesTitleInfo = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_TableTitleInfo"}
        TaskPane_ShareVBA = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_ShareVBA"}
        TaskPane_PelrevanPublicData = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_PelrevanPublicData"}
        TaskPane_JiaoyanResult = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_JiaoyanResult"}
        TaskPane_ZhangjieYinyong = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_ZhangjieYinyong"}
        TaskPane_NoSetTableFormat = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_NoSetTableFormat"}
        TaskPane_AddNotesZhuShihao = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_AddNotesZhuShihao"}
        TaskPane_EWdiff = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_EWdiff"}
        TaskPane_TableArgumentSet = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_TableArgumentSet"}
        TaskPane_TableDetailEquesTotal = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_TableDetailEqualsTotal"}
        TaskPane_DanZhiList = New ADXWordTaskPanesCollectionItem(_components) With {.TaskPaneClassName = "Pelrevan.Word.ADXWordTaskPane_DanZhiList"}
        For Each item As ADXWordTaskPanesCollectionItem In {TaskPane_Favorites, TaskPane_UpdateResult, TaskPane_CalculateWordTable, TaskPane_TablesTitleInfo, TaskPane_ShareVBA, TaskPane_PelrevanPublicData, TaskPane_JiaoyanResult, TaskPane_ZhangjieYinyong, TaskPane_NoSetTableFormat, TaskPane_AddNotesZhuShihao, TaskPane_EWdiff, TaskPane_TableArgumentSet, TaskPane_TableDetailEquesTotal, TaskPane_DanZhiList}
            AdxWordTaskPanesManager1.Items.Add(item)
        Next

        ShortcutCtrlF1SetTableBorder = New ADXKeyboardShortcut(_components) With {.ShortcutText = "Ctrl+F1"}
        ShortcutCtrlF2SetTableFormat = New ADXKeyboardShortcut(_components) With {.ShortcutText = "Ctrl+F2"}
        ShortcutCtrlF3UpdateTable = New ADXKeyboardShortcut(_components) With {.ShortcutText = "Ctrl+F3"}

        ' Toggles: the handlers read or set their pressed state.
        TableNav.ToggleButton = True
        AllTablesInfos.ToggleButton = True
        TableCalculate.ToggleButton = True
        PageBackground.ToggleButton = True
        ' OnBreakPageButtonClick (Addin.BreakPageButtonClick.vb) tells these buttons apart by their captions.
        SearchBreakTable.Caption = "开"
        PrevBreakTable.Caption = "分解全文"
        NextBreakTable.Caption = "合并全文"
        LastBreakTable.Caption = "分解"
        ' The LISTNUM gallery: an item's Tag is the number the list starts from; 0 edits the field at the selection.
        Dim listItems() As ADXRibbonItem = {AdxRibbonItem1, AdxRibbonItem2, AdxRibbonItem3, AdxRibbonItem4, AdxRibbonItem5, AdxRibbonItem6, AdxRibbonItem7, AdxRibbonItem8, AdxRibbonItem9}
        For i As Integer = 0 To listItems.Length - 1
            listItems(i).Tag = i + 1
        Next
        FromStart1.Tag = 0

        ' Tab "PelrevanWordNotesTab": links and updates, format, checks and marks, selection, public data, templates.
        Add(PelrevanWordNotesTab.Controls, Group1, AdxRibbonGroup1, AdxRibbonGroup3, AdxRibbonGroup4, AdxRibbonGroup5, MakeTemplateGroup)
        Add(Group1.Controls, NormalChange, AdxRibbonSeparator1, UpdateCurrentTB, AddWordTable, TableNav, TableSetting, AdxRibbonSeparator2, Updatedocvariable, Insertdocvariable, TalbeAndSinglevalueDialog)
        Add(NormalChange.Controls, AdxRibbonMenu1)
        Add(AdxRibbonMenu1.Controls, AdxRibbonMenuSeparator1, TableNormalChangeExcelPath, SingleValueNormalChangeExcelPath, AdxRibbonMenuSeparator2, AdvanceChangeExcelPath)
        Add(UpdateCurrentTB.Controls, AdxRibbonMenu2)
        Add(AdxRibbonMenu2.Controls, UpdateAllTB, AdxRibbonMenuSeparator3, AllTablesInfos, AdxRibbonMenuSeparator4, UpdateResultinfo)
        Add(AddWordTable.Controls, AdxRibbonMenu3)
        Add(AdxRibbonMenu3.Controls, AddTableDefaultPath)
        Add(TableSetting.Controls, AdxRibbonMenu4)
        Add(AdxRibbonMenu4.Controls, AddTBnotes, ModifyOtherSet, SaveTableSet, RecoveryTableSet)
        Add(Updatedocvariable.Controls, AdxRibbonMenu5)
        Add(AdxRibbonMenu5.Controls, Showdocvariable)
        Add(Insertdocvariable.Controls, AdxRibbonMenu6)
        Add(AdxRibbonMenu6.Controls, InsertdocvariableDefaultPath)

        Add(AdxRibbonGroup1.Controls, TableTitleRept, SelectTableRange, ListToAutolist, AdxRibbonSeparator3, ParagraghFromatSet, AddThousandseparator, AddBaifenhao, AddOneSeparator, CurrencyChange, AdxRibbonSeparator5, TBborder, TBCellFomart, StartPageNum, FormatSetDialog)
        Add(TableTitleRept.Controls, AdxRibbonMenu7)
        Add(AdxRibbonMenu7.Controls, UndoTBtitlelRept)
        Add(SelectTableRange.Controls, AdxRibbonMenu8)
        Add(AdxRibbonMenu8.Controls, SelectTbTitle, SelectTbFirstCol, SelectTbMidCol, SelectTbLastRow, SelectTbLastCol)
        Add(ListToAutolist.Controls, AdxRibbonMenu9)
        Add(AdxRibbonMenu9.Controls, autoListToText, AddAutoListGallery)
        Add(AddAutoListGallery.Items, listItems)
        Add(AddAutoListGallery.Items, FromStart1)
        Add(ParagraghFromatSet.Controls, AdxRibbonMenu10)
        Add(AdxRibbonMenu10.Controls, ShowParFromat, ParagraghFromatsGallery, ParagraghFromatsApply)
        Add(AddThousandseparator.Controls, AdxRibbonMenu11)
        Add(AdxRibbonMenu11.Controls, DelThousandseparator)
        Add(AddBaifenhao.Controls, AdxRibbonMenu24)
        Add(AdxRibbonMenu24.Controls, DeleteBaifenhao)
        Add(AddOneSeparator.Controls, AdxRibbonMenu13)
        Add(AdxRibbonMenu13.Controls, AddStyleSeparator, DeleteFenjiefengefu)
        Add(CurrencyChange.Controls, AdxRibbonMenu26)
        Add(AdxRibbonMenu26.Controls, CurrencyChangeSet)
        Add(StartPageNum.Controls, AdxRibbonMenu21)
        Add(AdxRibbonMenu21.Controls, AdxRibbonButton1)

        Add(AdxRibbonGroup3.Controls, DoJiaoyan, AdxRibbonMenu17, OutputMarkTable1, zhangjieDialog)
        Add(DoJiaoyan.Controls, AdxRibbonMenu15)
        Add(AdxRibbonMenu15.Controls, DetailSumJiaoYan, CompareWordAndExcelValue)
        Add(AdxRibbonMenu17.Controls, MarkTableOutput)
        Add(OutputMarkTable1.Controls, AdxRibbonMenu18)
        Add(AdxRibbonMenu18.Controls, DelMark)

        Add(AdxRibbonGroup4.Controls, SelectPar, SelectBreakTableAll, AdxRibbonButtonGroup1, TableCalculate, TableCalculate_DialogBoxLauncher1)
        Add(SelectPar.Controls, SelectParMenus)
        Add(SelectParMenus.Controls, AdxRibbonCheckBox1, AdxRibbonCheckBox2, AdxRibbonCheckBox3, AdxRibbonCheckBox4, AdxRibbonCheckBox5, AdxRibbonCheckBox6, AdxRibbonCheckBox7, AdxRibbonCheckBox8, AdxRibbonCheckBox9, AdxRibbonCheckBox10)
        Add(SelectBreakTableAll.Controls, AdxRibbonMenu20)
        Add(AdxRibbonMenu20.Controls, SelectBreakTablePreRow, SelectBreakTableNextRow)
        Add(AdxRibbonButtonGroup1.Controls, PrevBreakTable, NextBreakTable, SearchBreakTable, LastBreakTable)
        Add(TableCalculate.Controls, AdxRibbonMenu22)
        Add(AdxRibbonMenu22.Controls, ShowTableCalculateTask)

        Add(AdxRibbonGroup5.Controls, PelrevanPulicDate, TableGallery, FavoriteToTableGallery, ParagraphGallery, FavoriteToTextGallery, PublicAdxRibbonDialogBoxLauncher)

        Add(MakeTemplateGroup.Controls, FenbuMakeTemplate, MakeTemplate_OneKey, AdxRibbonButton16, MakeTemplateDialogBoxL)
        Add(MakeTemplate_OneKey.Controls, AdxRibbonMenu16)
        Add(AdxRibbonMenu16.Controls, CheckTableNest)

        ' Tab "AuditTools": PDF and clean-ups, view, other tools, help.
        Add(AuditTools.Controls, AdxRibbonGroup10, AdxRibbonGroup6, AdxRibbonGroup12, AdxRibbonGroup13)
        Add(AdxRibbonGroup10.Controls, PDFAndOCR, AutoSplitCell, DeleteTableBlankRows, CopyCellsAndPasteToWord, ClearSelShading, BreakLink, PastExcelSetjds, CopyAndPastFromWord, DeleteShapes, ReplaceComma)
        Add(BreakLink.Controls, AdxRibbonMenu25)
        Add(AdxRibbonMenu25.Controls, OpenBackupFolder)
        Add(AdxRibbonGroup6.Controls, ShowViewGridlinesWord, ShowFormatBiaoji, PageBackground, ScreenRefresh, ClearListTabPosition, ClearBlankChrAndFangkuang, ShowViewDialogBoxLauncher)
        Add(AdxRibbonGroup12.Controls, VBAShare, AdxRibbonMenu27, AdxRibbonSeparator7, DocsNav, ShortKeysSet, WebsCollection, OtherDialog)
        Add(VBAShare.Controls, AdxRibbonMenu23)
        Add(AdxRibbonMenu23.Controls, VBAShareGallery)
        Add(AdxRibbonMenu27.Controls, UodoEditeable, ReplaceEnter, deleteblankparButton)
        Add(AdxRibbonGroup13.Controls, HelpDoc, bilibilivideo, ConcatQQ, WeixinPic, CheckUpdate, RegisterSoft, UserInfoDialog)
        Add(WeixinPic.Items, AdxRibbonItem11)

        ' Word's context menus: text, LISTNUM field, DOCVARIABLE field, table.
        Add(AdxRibbonContextMenu_Text.Controls, SearchCompany_Text, AdxRibbonMenuSeparator5, MarkTableOutput_Text)
        Add(AdxRibbonContextMenu_ListField.Controls, ListFieldStartFrom1)
        Add(AdxRibbonContextMenu_Field.Controls, LockExcelArea_Field, AdxRibbonMenuSeparator8, UpdateDanzhi_Field, AdxRibbonMenuSeparator9, AdxRibbonMenu14)
        Add(AdxRibbonMenu14.Controls, GotoBeforeBookMarkSel)
        Add(AdxRibbonContextMenu_Table.Controls, TableSetMenu_Table, LockExcelArea_Table, AdxRibbonMenuSeparator6, SearchCompany_Table, AdxRibbonMenuSeparator7, RefreshTable_Table, AdxRibbonButton8, AdxRibbonMenu12)
        Add(AdxRibbonMenu12.Controls, GotoBookMark)

        Add(AdxBackstageGroup2.Controls, AdxBackstageCheckBox1)

        ' The forms reach two of the check boxes by their other names (FOther_FileNav, FOther_Set).
        CheckBox = DocsNav
        SecondCheckBox = ShortKeysSet
    End Sub

End Class
