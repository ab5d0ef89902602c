' Runs the out-of-date check once, synchronously, then either takes the success path or clears
' three flags and shows any message the check returned.
Imports Pelrevan.Common.Extentions
Imports Pelrevan.Common.Tools
Imports Drarelin.Report
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Pelrevan.Common
Imports System.Drawing
Imports AddinExpress.MSO
Imports WordAutomation

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Ribbon组件定义"

#End Region

    Private Sub CheckAndReportErrors()
        Dim hasMessage As Boolean
        Dim checkResult As (String, Boolean)
        Dim isValid As Boolean

        ' .Result blocks until the async check finishes; Item1 holds an optional message and Item2
        ' the validity flag.
        checkResult = CheckOutDateAsync().Result
        isValid = checkResult.Item2

        ' On success, Exit Sub skips all the disabling below.
        If isValid = True Then
            aQqSUvoo65()
            l9VSw6GfXt(True)
            Exit Sub
        End If

        SetPropertyFlag(GetLocalizedText(11002), False)
        SetPropertyFlag(GetLocalizedText(4070), False)
        SetPropertyFlag(GetLocalizedText(9974), False)
        ' l9VSw6GfXt always receives the same value as the validity flag.
        l9VSw6GfXt(False)

        ' When the check returns no message, it fails silently with no box.
        hasMessage = checkResult.Item1 IsNot Nothing
        If hasMessage Then
            ShowMessageBox(FormatString(GetLocalizedText(46608), checkResult.Item1), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If

    End Sub


End Class
