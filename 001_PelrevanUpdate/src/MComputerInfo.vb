Imports System
Imports System.Management
Imports System.Text

Public Module MComputerInfo
    ''' <summary>
    '''     获取扩展参数
    ''' </summary>
    ''' <param name="args"></param>
    Private Function GetExtendStr(ByVal args As Object, ByVal objstr As Object) As String

        ' Returns the property from the first instance whose read does not throw. It returns
        ' an empty string when there are no instances or every read fails.
        Dim s = ""
        Dim cimObject = New ManagementClass(CStr(args)) '获取WMI对象
        Dim moc As ManagementObjectCollection = cimObject.GetInstances()
        For Each mo As ManagementObject In moc
            If s = "" Then
                Try
                    s = mo(objstr).ToString()
                    Exit For
                Catch
                End Try
            End If
        Next
        Return s

    End Function

    ''' <summary>
    '''     获取BIOS序列号
    ''' </summary>
    ''' <returns></returns>
    Public Function GetBiosId() As String
        ' Serial number and manufacturer are joined with no separator.
        Return GetExtendStr("Win32_BIOS", "SerialNumber") & GetExtendStr("Win32_BIOS", "Manufacturer")

    End Function

    ''' <summary>
    '''     获取硬盘序列号
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDiskVolumeSerialNumber() As String
        Dim diskClass As New ManagementClass("Win32_LogicalDisk")
        ' Only drive C: is read.
        Dim disk As New ManagementObject("win32_logicaldisk.deviceid=""c:""")
        disk.Get()
        Return disk.GetPropertyValue("VolumeSerialNumber").ToString()
    End Function


    ''' <summary>
    '''     获取CPU的序列号
    ''' </summary>
    ''' <returns></returns>
    Public Function GetCpuID() As String
        Dim sb = New StringBuilder()

        Dim cimObject = New ManagementClass("Win32_Processor") '获取WMI对象

        Dim moc As ManagementObjectCollection = cimObject.GetInstances()
        For Each mo As ManagementObject In moc
            ' One CpuStatus value is appended per processor, in enumeration order and with no
            ' separator. A machine with several processors gives a longer string.
            sb.Append(mo.Properties("CpuStatus").Value.ToString())
        Next
        Return sb.ToString().ToUpper()
    End Function
End Module
