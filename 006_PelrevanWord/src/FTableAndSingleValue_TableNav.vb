' Lets the form be dragged by its panel, restores and saves its screen position through
' application settings, and wires three navigation button strips to click handlers. On load, the
' saved X and Y are checked against the primary screen's working area before use, and then each
' strip's First, Prev, Next and Last buttons are attached. On close, the position is written back,
' the ribbon toggle is released and PendingState is cleared. GoToPosition moves Word's selection
' by item type and index.
Imports WordAddin
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices
Partial Public Class FTableAndSingleValue_TableNav
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "API"
    ''' <summary>
    ''' Sends a window message directly; OnPanelMouseDown uses it to start a native window drag.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageA")>
    Private Shared Function SendMessageA(ByVal p0 As Integer, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer) As Integer
    End Function

    ''' <summary>
    ''' Releasing mouse capture first lets Windows take over the drag that the following message
    ''' starts.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="ReleaseCapture")>
    Private Shared Function ReleaseCapture() As Integer
    End Function


#End Region


#Region "控件交互"

    Private Sub OnPanelMouseDown(ByVal a As Object, ByVal b As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        ReleaseCapture()
        ' &HA1 is WM_NCLBUTTONDOWN and 2 is HTCAPTION, so Windows treats the press as a press on
        ' the title bar and moves the form until the button is released.
        SendMessageA(Me.Handle.ToInt32, &HA1, 2, 0)

    End Sub


    Private Sub OnFormLoad(ByVal a As Object, ByVal b As System.EventArgs) Handles MyBase.Load
        Try
            Dim set1 As My.MySettings
            set1 = My.MySettings.Default
            Dim x As Integer
            ' A left edge before the working area, or one that puts the form's right edge past it,
            ' is reset. For example, with X 0 and Width 1920, a saved X of 2500 becomes 100.
            If set1.TableNavFormX < My.Computer.Screen.WorkingArea.X OrElse set1.TableNavFormX + Me.Width > My.Computer.Screen.WorkingArea.X + My.Computer.Screen.WorkingArea.Width Then
                ' The fallback position sits 100 pixels inside the working area's left edge.
                x = My.Computer.Screen.WorkingArea.X + 100
            Else
                x = set1.TableNavFormX
            End If
            Dim y As Integer
            ' The same rule applies vertically. A saved Y above the working area is reset as
            ' well.
            If set1.TableNavFormY < My.Computer.Screen.WorkingArea.Y OrElse set1.TableNavFormY + Me.Height > My.Computer.Screen.WorkingArea.Y + My.Computer.Screen.WorkingArea.Height Then
                y = My.Computer.Screen.WorkingArea.Y + 100
            Else
                y = set1.TableNavFormY
            End If
            ' Location is set before the handlers are attached, so a settings failure skips the
            ' button wiring and shows the error instead.
            Me.Location = New Drawing.Point(x, y)
            set1 = Nothing

            ' The first strip's buttons go to the Button* handlers.
            With CType(Me.UC_Navigation1, UC_Navigation)
                AddHandler .FirstButton.Click, AddressOf ButtonFirst_Click
                AddHandler .PrevButton.Click, AddressOf ButtonBack_Click
                AddHandler .NextButton.Click, AddressOf ButtonNext_Click
                AddHandler .LastButton.Click, AddressOf ButtonLast_Click
            End With

            ' The second strip goes to the Table* handlers.
            With CType(Me.UC_Navigation2, UC_Navigation)
                AddHandler .FirstButton.Click, AddressOf TableButtonFirst_Click
                AddHandler .PrevButton.Click, AddressOf TableButtonBack_Click
                AddHandler .NextButton.Click, AddressOf TableButtonNext_Click
                AddHandler .LastButton.Click, AddressOf TableButtonLast_Click
            End With

            ' The field strip goes to the Field* handlers.
            With CType(Me.FieldNavigation, UC_Navigation)
                AddHandler .FirstButton.Click, AddressOf FieldFirst_Click
                AddHandler .PrevButton.Click, AddressOf FieldBack_Click
                AddHandler .NextButton.Click, AddressOf FieldNext_Click
                AddHandler .LastButton.Click, AddressOf FieldLast_Click
            End With


        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' This runs on FormClosed, so the saved position is the form's last one, and Save persists it
    ''' for the next load.
    ''' </summary>
    Private Sub SaveWindowLocation(ByVal a As Object, ByVal b As System.EventArgs) Handles MyBase.FormClosed
        Dim set1 As My.MySettings
        set1 = My.MySettings.Default
        set1.TableNavFormX = Me.Location.X
        set1.TableNavFormY = Me.Location.Y
        set1.Save()
        set1 = Nothing
        ' This unpresses the ribbon toggle so it matches the closed form.
        Addin.CurrentInstance.TableNav.Pressed = False
        PendingState = Nothing
    End Sub

    Private Sub GoToPosition(ByVal a As Integer, ByVal b As Integer)
        Try
            ' 7 is the value of wdGoToField. Field jumps pass the name "FieldName" so that Word
            ' searches for that field name.
            If a = 7 Then
                WordApp.Selection.GoTo(Microsoft.Office.Interop.Word.WdGoToItem.wdGoToField, b, 1, "FieldName")
            Else
                ' Other item types are passed as a raw WdGoToItem value. b is the item number, and
                ' direction 1 counts from the start of the document.
                WordApp.Selection.GoTo(a, b, 1, "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

#End Region

End Class
