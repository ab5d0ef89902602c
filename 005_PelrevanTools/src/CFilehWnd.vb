' Enumerates the top-level windows through a user32 callback and keeps those whose title contains
' a given text and whose class name matches exactly, ignoring case. GetAllDesktopWindows builds a
' WindowInfo for each match with its handle and trimmed title. GetActiveWindowHwnd separately
' returns the foreground window handle.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class CFilehWnd

  <StructLayout(LayoutKind.Sequential)>
  Public Structure WindowInfo
    Public hWnd As Integer '窗口句柄
    Public szWindowName As String  '窗口名
    Public szClassName As String  '窗口类名
    Public MyFileObject As Object
  End Structure

  <DllImport("user32.dll", EntryPoint:="GetClassNameW")>
  Private Shared Function GetClassName(ByVal hWnd As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> ByVal lpClassName As StringBuilder, ByVal nMaxCount As Integer) As Integer
  End Function

  Private Delegate Function EnumWindowsProc(ByVal hWnd As IntPtr, ByVal lParam As Int32) As Boolean

  <DllImport("user32.dll", EntryPoint:="EnumWindows")>
  Private Shared Function EnumWindows(ByVal x As EnumWindowsProc, ByVal y As Integer) As Boolean
  End Function

  <DllImport("user32.dll", EntryPoint:="GetWindowTextW")>
  Private Shared Function GetWindowText(ByVal hWnd As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> ByVal lpString As StringBuilder, ByVal nMaxCount As Integer) As Integer
  End Function

  Private Declare Function GetForegroundWindow Lib "user32" () As Long

  ''' <summary>
  ''' Shows an error box and returns Nothing if anything throws, for example when either argument is
  ''' Nothing.
  ''' </summary>
  Public Shared Function GetAllDesktopWindows(ContainStr As String, ClassName As String) As List(Of WindowInfo)
  	Try
  		ContainStr = ContainStr.ToLower()
  		ClassName = ClassName.ToLower()
  		Dim wndlist = New List(Of WindowInfo)()
  		' The callback returns True in every case, so enumeration visits all top-level windows.
  		' Titles and class names longer than the 256-character buffers are cut off.
  		EnumWindows(Function(ByVal hWnd As IntPtr, ByVal lParam As Int32) As Boolean
  			Dim wi As New WindowInfo()
  			Dim windowName As New StringBuilder(256)
  			Dim ClassSb As New StringBuilder(256)
  			wi.hWnd = CType(hWnd, Int32)
  			Call GetWindowText(hWnd, windowName, windowName.Capacity)
  			Call GetClassName(hWnd, ClassSb, ClassSb.Capacity)
  			If Not windowName.ToString().ToLower().Contains(ContainStr) Then
  				Return True
  			End If
  			If ClassSb.ToString().ToLower() <> ClassName Then
  				Return True
  			End If
  			' Drops as many trailing characters as ContainStr has, wherever the match occurred.
  			' For example, the title "Report - Editor" (15 characters) with " - editor" (9
  			' characters) keeps "Report".
  			wi.szWindowName = windowName.ToString().Substring(0, Len(windowName.ToString()) - Len(ContainStr))
  			wndlist.Add(wi)
  			Return True
  		End Function, 0)
  		Return wndlist
  	Catch ex As Exception
  		MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
  	End Try
  	Return Nothing
  End Function

  Public Shared Function GetActiveWindowHwnd() As IntPtr
    Return CType(GetForegroundWindow(), IntPtr)
  End Function
End Class
