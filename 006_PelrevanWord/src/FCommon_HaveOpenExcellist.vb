' Lists the Excel workbooks (.xls, .xlsx) that are currently open and lets the user pick one by
' double-clicking. The constructor flag chooses the mode, which sets both the stored property key
' and the action. Table mode runs IsItemValid, and single-value mode runs
' CDocVariableUtils_COM.AddOneValue. The form closes only when that step returns True.
Imports Pelrevan.Common
Imports DevComponents.DotNetBar

Partial Public Class FCommon_HaveOpenExcellist
    ''' <summary>
    ''' True selects table mode and False selects single-value mode.
    ''' </summary>
    Private m_AddTableOrOneValue As Boolean

    Public Sub New(ByVal AddTableOrOneValue As Boolean)

        Me.m_AddTableOrOneValue = AddTableOrOneValue

        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub FCommon_HaveOpenExcellist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadListBoxAv(Me.m_AddTableOrOneValue)
    End Sub

    Private Sub LoadListBoxAv(ByVal a As Boolean)
        Try
            Dim str As String
            If Me.m_AddTableOrOneValue = True Then
                str = CToolUtils.ReadProperties(GC_PAGE_COMMOM & "CheckAddTabExcel_FileName")
            Else
                str = CToolUtils.ReadProperties(GC_PAGE_COMMOM & "CheckAddOneValue")
            End If
            ' An empty stored name becomes Nothing, so ListHaveOpenFiles receives Nothing instead
            ' of "".
            If String.IsNullOrEmpty(str) Then
                str = Nothing
            End If
            'OpenExcel添加
            CToolUtils.ListHaveOpenFiles(Me.ListBoxAdv1, ".xls,.xlsx", str)
        Catch exception As Exception
            MsgBox(exception.ToString, MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub HaveOpenExcellist_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxAdv1.ItemDoubleClick
        Dim str As String
        Dim flag6 As Boolean
        Dim flag7 As Boolean
        Dim flag As Boolean
        Dim flag5 As Boolean

        str = Me.ListBoxAdv1.SelectedItem.ToString

        ' The workbook may have closed after the list was built, so stop before anything is saved.
        flag6 = Pelrevan.Common.CToolUtils.isOpened(str)
        If Not flag6 Then
            MsgBox("该文档已经被关闭", MsgBoxStyle.Critical, "提示")
            Return
        End If
        flag = Me.m_AddTableOrOneValue
        If flag Then
            ' The name is saved before validation, so it is remembered even if the form stays
            ' open.
            CToolUtils.SetProperties(GC_PAGE_COMMOM & "CheckAddTabExcel_FileName", str)
            flag5 = IsItemValid(str)
            If flag5 Then
                Me.Close()
            End If
        Else
            CToolUtils.SetProperties(GC_PAGE_COMMOM & "CheckAddOneValue", str)
            flag7 = CDocVariableUtils_COM.AddOneValue(str)
            If flag7 Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refills the list, picking up workbooks opened or closed since loading.
    ''' </summary>
    Private Sub ListBoxAdv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxAdv1.DoubleClick
        Me.LoadListBoxAv(Me.m_AddTableOrOneValue)
    End Sub
End Class
