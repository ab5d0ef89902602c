Imports System.Runtime.CompilerServices

''' <summary>Helpers that the code calls as members of Word and Open XML tables and ranges.</summary>
Friend Module WordTableExtensions
    ''' <summary>The cells and place of an Open XML table, as XML_WordTablesInfo reads each table.</summary>
    <Extension>
    Friend Function GetTableLocation(ByVal Table As DocumentFormat.OpenXml.Wordprocessing.Table, ByVal CheckTitle As Boolean) As Pelrevan.Common.CWordTableInfo_ExplainTable
        Return Pelrevan.Common.CWordTableInfo_ExplainTable.xml_OneWordTableInfo(Table, CheckTitle)
    End Function

    ''' <summary>The table row in which the range ends.</summary>
    <Extension>
    Friend Function GetNextRowTable(ByVal Rng As Microsoft.Office.Interop.Word.Range) As Integer
        Return CInt(Rng.Information(Microsoft.Office.Interop.Word.WdInformation.wdEndOfRangeRowNumber))
    End Function
End Module
