' Loads table-format settings from the settings database and turns them into the objects used to
' format Word tables. SetCTableFormatSetProperty fills a CTableFormatProperty by matching stored
' setting names to its public property names through reflection. It parses each stored string to
' that property's type. SetCTableBorderSet reads a settings dictionary and builds border and
' shading objects, converting stored ARGB integers to Word colors with GetWordColor. Both methods
' only work if the stored keys match the names the code looks up.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Resources
Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core

Partial Public Class CToolUtils


    ''' <summary>
    ''' set the name of set table format on list set and others value of a this set table format
    ''' </summary>
    Public Shared Sub SetCTableFormatSetProperty(ByRef MyCTableFormatSet As CTableFormatProperty)
        Dim db As SqlSugar.ISugarQueryable(Of Pelrevan.Tools.CSettings) = Pelrevan.Tools.DbSugar.Db.Queryable(Of Pelrevan.Tools.CSettings)()
        ' Only rows whose Style is one of four values are read. ToDictionary keyed on SetName
        ' throws if two such rows share a SetName. This runs before the Try, so that error is not
        ' caught here.
        Dim dic = db.Where(Function(o) (o.Style.Equals("Lue")) Or (o.Style.Equals("Rud")) Or (o.Style.Equals("Rue")) Or (o.Style.Equals("Lud"))).Select("*").ToDictionary(Function(o) o.SetName, Function(o) o.Value)
        Try
            Dim sValue As String
            With MyCTableFormatSet

                ' Each public property looks up a setting under its exact name. A property with no
                ' matching key keeps its current value.
                For Each pInfo As System.Reflection.PropertyInfo In .GetType().GetProperties()
                    ' These two properties are never filled from the database, even if a setting
                    ' with the same name exists.
                    If pInfo.Name = "ListTableFormat" Or pInfo.Name = "TitleMergeCol" Then Continue For
                    If dic.ContainsKey(pInfo.Name) Then
                        sValue = dic(pInfo.Name)
                        ' The stored text is parsed by the property's type name, so a Single
                        ' property stored as "1.5" receives 1.5. A parse failure jumps to the
                        ' Catch and leaves the remaining properties unset.
                        Select Case pInfo.PropertyType.Name
                            Case "Boolean"
                                pInfo.SetValue(MyCTableFormatSet, Boolean.Parse(sValue), Nothing)
                            Case "Single"
                                pInfo.SetValue(MyCTableFormatSet, Single.Parse(sValue), Nothing)
                            Case "Int32"
                                pInfo.SetValue(MyCTableFormatSet, Integer.Parse(sValue), Nothing)
                            Case "Byte"
                                pInfo.SetValue(MyCTableFormatSet, Byte.Parse(sValue), Nothing)
                            Case Else
                                pInfo.SetValue(MyCTableFormatSet, sValue, Nothing)
                        End Select

                    End If
                Next
                ' The font names always come from application settings and replace any database
                ' value with the same property name.
                .ChineseFontTextBox = My.Settings.AddTableChineseFontName
                .EnglishFontTextBox = My.Settings.AddTableEnglishFontName


            End With

        Catch ex As Exception

            ' The error is only shown, not rethrown, so the caller keeps a partly filled object.
            MessageBox.Show(ex.Message, CMsg.cAppTitre, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Sub

    Public Shared Function SetCTableBorderSet() As (CWordTableBorder, CTableShading)
        ' Every key read below must exist in this dictionary, otherwise the lookup throws and
        ' nothing here catches it.
        Dim dic As Dictionary(Of String, Object) = Pelrevan.Tools.CDoSql.SearchSetDbToDic(CSet.cSet)
        Dim CTableBorder = New CWordTableBorder
        Dim CTableShading = New CTableShading
        ' This initial value stays in place when the title color flag is off. The same color is
        ' passed to every border, not only the title ones.
        Dim cTitleColor As WdColor = CType(-9999999, WdColor)
        With CTableBorder

            If CBool(dic(CSet.sTitleColorEnabled)) Then
                cTitleColor = GetWordColor(System.Drawing.Color.FromArgb(CInt(dic(CSet.sTitleBorderColor))))
            End If

            For Each val As String In {CSet.sTitleTop, CSet.sTitleBottom, CSet.sLeft, CSet.sRight, CSet.sMidVer,
                 CSet.sMidHor, CSet.sFooterTop, CSet.sFooterBottom}
                Dim CBorder As CBorder = Nothing
                ' The key for each side is built as Properties + "_" + side. The width and style
                ' keys add "_W" and "_S".
                If CBool(dic(String.Format(CSet.Properties + "_{0}", val))) = True Then
                    CBorder = New CBorder(cTitleColor,
                                        dic(String.Format(CSet.Properties + "_{0}_W", val)),
                                            dic(String.Format(CSet.Properties + "_{0}_S", val)))

                End If
                ' A disabled side assigns Nothing, which clears that border.
                Select Case val
                    Case CSet.sTitleTop : .TitleTop = CBorder
                    Case CSet.sTitleBottom : .TitleBottom = CBorder
                    Case CSet.sLeft : .Left = CBorder
                    Case CSet.sRight : .Right = CBorder
                    Case CSet.sMidVer : .MidVer = CBorder
                    Case CSet.sMidHor : .MidHor = CBorder
                    Case CSet.sFooterTop : .FooterTop = CBorder
                    Case CSet.sFooterBottom : .FooterBottom = CBorder
                End Select

            Next


        End With
        With CTableShading
            ' Each shading color is set only when its flag is true. Otherwise it keeps whatever
            ' the CTableShading constructor gave it.
            If CBool(dic(CSet.sTitleColor)) Then .HeaderColor = GetWordColor(System.Drawing.Color.FromArgb(CInt(dic(CSet.sTitleBackColor))))
            If CBool(dic(CSet.sRowColor)) Then .MidRowsColor = GetWordColor(System.Drawing.Color.FromArgb(CInt(dic(CSet.sRowBackColor))))
            If CBool(dic(CSet.sFooterColor)) Then .FooterColor = GetWordColor(System.Drawing.Color.FromArgb(CInt(dic(CSet.sFooterBackColor))))
        End With

        ' Border and shading are returned together as one tuple, so the caller gets both from a
        ' single dictionary read.
        Return (CTableBorder, CTableShading)
    End Function


End Class
