Imports Microsoft.Win32

Public Module MWriteOrReadReg
  ''' <summary>
  ''' Every read and write goes under HKEY_CURRENT_USER, so the stored values are per user, under
  ''' Software\ followed by MPublic.SoftName.
  ''' </summary>
  Private rk As RegistryKey = Registry.CurrentUser

  Public Function WriteDicToReg(ByVal Dic As Dictionary(Of String, String)) As Boolean
    Try
      For Each kvp As KeyValuePair(Of String, String) In Dic
        If String.IsNullOrEmpty(kvp.Value) Then
          WriteRegistry(kvp.Key, "") '有些版本的注册表值会为空，防止覆空不更新
        Else
          WriteRegistry(kvp.Key, kvp.Value)
        End If
      Next
      ' WriteRegistry handles its own exceptions and returns False without throwing, so a failed
      ' single write shows its own message box and the loop still goes on and returns True.
      Return True
    Catch ex As Exception
      MessageBox.Show("写注册表时发生错误！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End Try
  End Function

  Public Function ReadDicFromReg(ByVal KeyList As List(Of String)) As Dictionary(Of String, String)
    Try
      Dim d As Dictionary(Of String, String) = New Dictionary(Of String, String)()
      For Each item As String In KeyList
        ' A repeated name in KeyList makes Add throw, which lands in the Catch and returns Nothing
        ' for the whole list. A missing value is stored as a Nothing entry.
        d.Add(item, ReadRegistry(item))
      Next
      Return d
    Catch ex As Exception
      MessageBox.Show("写注册表时发生错误！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    End Try
  End Function

  ' 写注册表
  Public Function WriteRegistry(ByVal Name As String, ByVal Value As String) As Boolean
    Try
      Dim mpath As String
      mpath = "Software\" + MPublic.SoftName
      ' The subkey is opened writable and is created on first use when it does not exist yet.
      Dim rkOpen As RegistryKey = rk.OpenSubKey(mpath, True)
      If rkOpen Is Nothing Then rkOpen = rk.CreateSubKey(mpath)
      rkOpen.SetValue(Name, Value)
      rkOpen.Close()
      Return True
    Catch ex As Exception
      MessageBox.Show("写注册表时发生错误！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End Try
  End Function


  ' 读注册表
  Public Function ReadRegistry(ByVal Name As String) As String
    Try
      Dim mpath As String
      mpath = "Software\" + MPublic.SoftName
      ' The subkey is opened read-only. If it does not exist, rkOpen is Nothing, GetValue throws,
      ' and the Catch returns Nothing.
      Dim rkOpen As RegistryKey = rk.OpenSubKey(mpath)
      ' A missing value gives Nothing. Non-string data such as a DWORD 5 is converted by CStr to
      ' "5".
      Dim s As String = CStr(rkOpen.GetValue(Name))
      rkOpen.Close()
      Return s
    Catch ex As Exception
      ' Unlike the write paths, a failed read fails silently, with no message box.
      Return Nothing
    End Try
  End Function


End Module
