' Holds border settings for a table's title, body and footer regions, and applies a setting's Val
' to one side of an EPPlus cell range.
Imports OfficeOpenXml

Public Class CEpplus_CTableBorder
	''' <summary>
	''' r picks the side: 0 top, 1 bottom, 2 left, 3 right; any other value leaves n unchanged.
	''' </summary>
	Private Shared Sub SetCellBorder(c As Object, n As ExcelRangeBase, o As CEpplus_CBorder, r As System.Byte)
		Dim s As Byte = 0
		s = r
		Select Case s
			Case 0
				n.Style.Border.Top.Style = o.Val '上边框
			Case 1
				n.Style.Border.Bottom.Style = o.Val '下边框
			Case 2
				n.Style.Border.Left.Style = o.Val '左边框
			Case 3
				n.Style.Border.Right.Style = o.Val '右边框
		End Select
	End Sub

	Public Property TitleTop As CEpplus_CBorder
	Public Property TitleBottom As CEpplus_CBorder

	Public Property Left As CEpplus_CBorder
	Public Property Right As CEpplus_CBorder
	Public Property MidVer As CEpplus_CBorder
	Public Property MidHor As CEpplus_CBorder

	Public Property FooterTop As CEpplus_CBorder
	Public Property FooterBottom As CEpplus_CBorder

	Sub New()

	End Sub

End Class
