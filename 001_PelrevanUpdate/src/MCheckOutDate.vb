''' <summary>
''' Decides whether the stored licence has expired and returns a message for the caller.
''' CheckIfOutDate does its work on a background task: it first needs a nonzero run count, a true
''' authorizeStatus setting and the registry and settings values that CheckOutDate checks. It then
''' compares the current date with the stored last-check, authorization and expiry dates. When seven
''' days have passed or the run count is a multiple of 150, it asks the server through ApiClient;
''' otherwise it matches hardware identifiers against the stored RealMacID. Both paths update
''' My.Settings and save it.
''' </summary>
Public Module MCheckOutDate
    ''' <summary>
    ''' 检查是否过期
    ''' </summary>
    Private Function CheckOutDate() As Boolean
        ' Each named registry value must be non-blank; the first blank one makes the function
        ' return False.
        Dim ArrStr2 As String() = New String() {"ChannelCode1", "ChannelCode1", "ChannelCode5", "ChannelCode6", "ChannelCode7", "ChannelCode8"}

        '获取注册表中的渠道码
        For Each Item In ArrStr2
            If String.IsNullOrWhiteSpace(MWriteOrReadReg.ReadRegistry(Item)) Then
                Return False
            End If
        Next

        ' These strings are used as setting names, and each setting's value must also be
        ' non-blank.
        Dim vstr1() As String = New String() {"ChannelCode7", "Z0jtai0v8BAvfxSDZQSQYWA==", "XHcuai0w877uC7Ca+7DjX+Q="}

        For Each Item2 In vstr1
            If String.IsNullOrWhiteSpace(CStr(My.Settings(Item2))) Then
                Return False
            End If
        Next

        Return True
    End Function
    ''' <summary>
    ''' 检查是否过期
    ''' </summary>
    Public Async Function CheckIfOutDate(ByVal SearchStr As String) As Task(Of String)
        Dim msgResult As String = Nothing

        ' This is set before the task starts because the offline branch reads SoftName to choose
        ' how it builds the first hardware code.
        MPublic.SoftName = CToolUtils.BackSoftName()

        Await Task.Run(Sub()
                           Try
                               Dim NumsCount As Integer = My.Settings.Checknums '运行次数
                               Dim DtTime As Date
                               Dim Mydate As Date
                               Dim otdate As Date
                               Dim authdate As Date
                               Dim backJson As JsonToEntity.CBackjson
                               Dim outdate As Date
                               Dim arrCode As List(Of String)

                               ' Leaving early sets the result to Nothing, which is a different
                               ' value from the messages set in the branches below. CBool works
                               ' here because authorizeStatus is stored as a string, written as
                               ' CStr(False) further down.
                               If NumsCount = 0 OrElse Not CBool(My.Settings.authorizeStatus) OrElse Not CheckOutDate() Then
                                   msgResult = Nothing
                                   Return
                               End If

                               If CCheckNetwork.IsNetworkConnected Then
                                   ' Offline, Today is used instead; it is the local date at
                                   ' midnight.
                                   DtTime = MGetBeijingDate.GetBeijingTime()
                               Else
                                   DtTime = Today
                               End If

                               ' The text round trip drops the time of day, so a check made
                               ' earlier on the same day does not count as later than DtTime.
                               Mydate = CDate(My.Settings.lastCheckDate.ToShortDateString())
                               otdate = My.Settings.outDate
                               authdate = My.Settings.authorizationDate

                               ' A stored last-check or authorization date later than the current
                               ' date stops the check here, before the expiry date is looked at.
                               If Mydate > DtTime Or authdate > DtTime Then
                                   msgResult = ""
                                   Return
                               End If

                               '判断是否过期 当前时间大于过期时间
                               If otdate < DtTime Then
                                   msgResult = String.Format("", otdate)
                                   Return
                               End If

                               ' Example: lastCheckDate on the 1st and DtTime on the 8th gives
                               ' AddDays(7) = 8th <= 8th, so the online check runs. A run count of
                               ' 300 also triggers it, because 300 Mod 150 = 0.
                               If Mydate.AddDays(7) <= DtTime Or NumsCount Mod 150 = 0 Then
                                   If Not CCheckNetwork.IsNetworkConnected Then
                                       msgResult = ""
                                   Else
                                       ' .Result waits for the request inside the background task,
                                       ' so the awaited task ends only after the reply has
                                       ' arrived.
                                       backJson = ApiClient.GetJson(SearchStr).Result

                                       If backJson.success Then
                                           With backJson.data.account
                                               If .authorizeStatus Then
                                                   outdate = .outDate
                                                   With My.Settings
                                                       ' An expiry date at or before now clears
                                                       ' authorizeStatus. Otherwise the run count goes up
                                                       ' by one and the check date is recorded. The
                                                       ' server's dates are stored in both cases.
                                                       If outdate <= DtTime Then
                                                           msgResult = String.Format("", outdate)
                                                           .authorizeStatus = CStr(False)
                                                       Else
                                                           msgResult = ""
                                                           .Checknums += 1
                                                           .lastCheckDate = DtTime
                                                       End If
                                                       .outDate = outdate
                                                       .authorizationDate = CDate(backJson.data.account.authorizationDate)
                                                       .Save()
                                                   End With
                                               Else
                                                   msgResult = ""
                                               End If
                                           End With
                                       Else
                                           msgResult = ""
                                       End If
                                   End If
                               Else
                                   ' Two candidate codes are built, and the stored RealMacID must
                                   ' equal one of them.
                                   arrCode = New List(Of String)

                                   If MPublic.SoftName = "UnAuthorize" Then
                                       arrCode.Add(MComputerInfo.GetCpuID())
                                   Else
                                       arrCode.Add(MComputerInfo.GetDiskVolumeSerialNumber() & MComputerInfo.GetCpuID())
                                   End If
                                   arrCode.Add(MComputerInfo.GetCpuID() & MComputerInfo.GetBiosId())

                                   If Not arrCode.Contains(My.Settings.RealMacID) Then
                                       msgResult = ""
                                   Else
                                       With My.Settings
                                           ' Example: with Checknums at 149, a passing check here
                                           ' raises it to 150, so the next call takes the server
                                           ' path.
                                           If .outDate <= DtTime Then
                                               msgResult = String.Format("", .outDate)
                                               .authorizeStatus = CStr(False)
                                           Else
                                               msgResult = ""
                                               .Checknums += 1
                                               .lastCheckDate = DtTime
                                           End If
                                           .Save()
                                       End With
                                   End If
                               End If

                           Catch ex As Exception
                               ' Any exception inside the task, including a failed request or a
                               ' bad date conversion, is replaced by this fixed message.
                               msgResult = "验证失败。略"
                           End Try
                       End Sub)

        ' msgResult is assigned inside the lambda, and the Await ensures that assignment is done
        ' before it is returned.
        Return msgResult
    End Function

End Module
