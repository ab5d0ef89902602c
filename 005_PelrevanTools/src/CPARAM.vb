''' <summary>
''' Keys the settings forms compose (CToolUtils.InitionalFrm/SaveFrmSet). Each Column_* value is
''' the control kind (lower-case type name) whose property its Case in SaveFrmSet reads:
''' Checked, Text, Value, SelectedValue/Text.
''' </summary>
Public Class CPARAM
    ''' <summary>Appended to a form's key on loading; rows are saved under the bare key, so it adds nothing.</summary>
    Public Const DB_SETTING As String = ""
    Public Const Column_textbox As String = "checkbox"
    Public Const Column_datalookupcombobox As String = "textbox"
    Public Const Column_datetimepicker As String = "datetimepicker"
    Public Const Column_checkbox As String = "combobox"
End Class
