' Handles the parameter, command-list and monitor parts of the main form. The text boxes feed the
' trackbars. The Read and Update buttons store the selected device's address and a cmdFinal step
' in the shared CurStu state before sending the first DaLi command. Each parameter update scales
' its trackbar into an even byte that is sent through DTR. Timer1 replays the user-built dgCommand
' table through AutoControlPro, which counts each row's delay in ticks and sends the row via
' exeAutoCmd until the table ends or, with cycling on, wraps around. ReturnControlData turns an
' address and command byte pair into a readable dgMonitor row stamped with the time text kept by
' tickMS, and both tables can be written to an XML file.
Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts only numeric text from 0 to 100 and maps it onto the 0 to 30 trackbar range, so 50
    ''' gives 50 / 100 * 30 = 15 and 33 gives 9.9, which becomes 10 on assignment. Out-of-range text
    ''' leaves the trackbar unchanged. CInt rounds a fractional entry for the range test, but the
    ''' scaling uses the unrounded text.
    ''' </summary>
    Private Sub txtMinDimValue_TextChanged(sender As Object, e As System.EventArgs) Handles txtMinDimValue.TextChanged
        If IsNumeric(txtMinDimValue.Text) = False Then Exit Sub
        If CInt(txtMinDimValue.Text) > 100 Or CInt(txtMinDimValue.Text) < 0 Then Exit Sub

        traMinDimValue.Value = txtMinDimValue.Text / 100 * 30

    End Sub
    ''' <summary>
    ''' Uses the same 0 to 100 onto 0 to 30 mapping as the minimum box, so 100 gives 30.
    ''' </summary>
    Private Sub txtMaxDimValue_TextChanged(sender As Object, e As System.EventArgs) Handles txtMaxDimValue.TextChanged
        If IsNumeric(txtMaxDimValue.Text) = False Then Exit Sub
        If CInt(txtMaxDimValue.Text) > 100 Or CInt(txtMaxDimValue.Text) < 0 Then Exit Sub
        traMaxDimValue.Value = txtMaxDimValue.Text / 100 * 30
    End Sub

    ''' <summary>
    ''' The fade boxes drive a 0 to 15 trackbar, so 40 gives 40 / 100 * 15 = 6.
    ''' </summary>
    Private Sub txtFadeTime_TextChanged(sender As Object, e As System.EventArgs) Handles txtFadeTime.TextChanged
        If IsNumeric(txtFadeTime.Text) = False Then Exit Sub
        If CInt(txtFadeTime.Text) > 100 Or CInt(txtFadeTime.Text) < 0 Then Exit Sub
        traFadeTime.Value = txtFadeTime.Text / 100 * 15

    End Sub
    ''' <summary>
    ''' Uses the same 0 to 15 scaling as the fade time box.
    ''' </summary>
    Private Sub txtFadeRate_TextChanged(sender As Object, e As System.EventArgs) Handles txtFadeRate.TextChanged
        If IsNumeric(txtFadeRate.Text) = False Then Exit Sub
        If CInt(txtFadeRate.Text) > 100 Or CInt(txtFadeRate.Text) < 0 Then Exit Sub
        traFadeRate.Value = txtFadeRate.Text / 100 * 15

    End Sub
    ''' <summary>
    ''' Both guards must pass before CurStu is touched; otherwise the shared state stays as it was.
    ''' The address comes from the first cell of the selected device row, and the read begins by
    ''' sending GetVersionNumber with cmdFinal set to readPara. The wait cursor set here is not
    ''' reset in this method.
    ''' </summary>
    Private Sub btnReadPara_Click(sender As System.Object, e As System.EventArgs) Handles btnReadPara.Click
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
            Exit Sub
        End If
        If dgDevice.CurrentRow Is Nothing Then
            gMsgErr("Please select the record in the device list box on the left", "Message")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        CurStu.ExeCount = 0
        CurStu.Index = 0
        CurStu.cmdFinal = eCmdFinal.readPara
        CurStu.addr_ = dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value
        Call DaLiCommandExe(CurStu.addr_, eDaLiCmd.GetVersionNumber, eDaLiCmdType.DaLi_Command, True, True, 0)
    End Sub
    ''' <summary>
    ''' Prepares CurStu like the Read button, but leaves cmdFinal to updateInitPowerOnValuePro,
    ''' which sets it and sends the first value.
    ''' </summary>
    Private Sub btnUpdatePara_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdatePara.Click
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
            Exit Sub
        End If
        If dgDevice.CurrentRow Is Nothing Then
            gMsgErr("Please select the record in the device list box on the left", "Message")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        CurStu.ExeCount = 0
        CurStu.Index = 0
        CurStu.addr_ = dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value

        updateInitPowerOnValuePro()
    End Sub
    ''' <summary>
    ''' Scales the 0 to 30 trackbar onto 0 to 254 (&amp;HFE) and clears the low bit. A trackbar
    ''' value of 15 gives 15 / 30 * 254 = 127, which is stored as 126, and 30 gives 254. The same
    ''' value is kept in CurStu.DTR_ and sent with the SaveToDTR special address.
    ''' </summary>
    Private Sub updateInitPowerOnValuePro()
        CurStu.cmdFinal = eCmdFinal.UpdatePowerOnLevel_Ok1
        CurStu.cmdTop = 0
        Dim tmpV As Byte = TraPowerOnDimValue.Value / 30 * &HFE
        If tmpV Mod 2 = 1 Then tmpV -= 1

        CurStu.DTR_ = tmpV
        Call DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, tmpV, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    ''' <summary>
    ''' Uses the same scaling and even rounding as the power-on value. For example, trackbar 10
    ''' gives 84.67, which rounds to 85 on conversion to Byte and is then lowered to 84.
    ''' </summary>
    Private Sub updateInitFailedDimValuePro()
        CurStu.cmdFinal = eCmdFinal.UpdateFailerLevel_Ok2
        CurStu.cmdTop = 0
        Dim tmpV As Byte = traFailedDimValue.Value / 30 * &HFE
        If tmpV Mod 2 = 1 Then tmpV -= 1

        CurStu.DTR_ = tmpV
        Call DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, tmpV, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    ''' <summary>
    ''' Fade time is sent unscaled: the trackbar's 0 to 15 value is used directly and only made
    ''' even, so 7 is sent as 6 and 15 as 14.
    ''' </summary>
    Private Sub updateInitFadeTimeValuePro()
        CurStu.cmdFinal = eCmdFinal.UpdateFadetime_Ok3
        CurStu.cmdTop = 0
        Dim tmpV As Byte = traFadeTime.Value
        If tmpV Mod 2 = 1 Then tmpV -= 1

        CurStu.DTR_ = tmpV
        Call DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, tmpV, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    ''' <summary>
    ''' Works like the fade time step, but reads the fade rate trackbar and sets its own cmdFinal
    ''' value.
    ''' </summary>
    Private Sub updateInitFadeRateValuePro()
        CurStu.cmdFinal = eCmdFinal.UpdateFadeRate_Ok4
        CurStu.cmdTop = 0
        Dim tmpV As Byte = traFadeRate.Value
        If tmpV Mod 2 = 1 Then tmpV -= 1

        CurStu.DTR_ = tmpV
        Call DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, tmpV, eDaLiCmdType.Brightness_value, False, False)
    End Sub

    ''' <summary>
    ''' Applies the 0 to 254 scaling and even rounding shown for the power-on value to the minimum
    ''' trackbar.
    ''' </summary>
    Private Sub updateInitMinDimValuePro()
        CurStu.cmdFinal = eCmdFinal.UpdateMinLevel_Ok5
        CurStu.cmdTop = 0
        Dim tmpV As Byte = traMinDimValue.Value / 30 * &HFE
        If tmpV Mod 2 = 1 Then tmpV -= 1

        CurStu.DTR_ = tmpV
        Call DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, tmpV, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    ''' <summary>
    ''' Applies the same 0 to 254 scaling and even rounding to the maximum trackbar.
    ''' </summary>
    Private Sub updateInitMaxDimValuePro()
        CurStu.cmdFinal = eCmdFinal.UpdatePhMaxLevel_Ok6
        CurStu.cmdTop = 0
        Dim tmpV As Byte = traMaxDimValue.Value / 30 * &HFE
        If tmpV Mod 2 = 1 Then tmpV -= 1

        CurStu.DTR_ = tmpV
        Call DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, tmpV, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    ''' <summary>
    ''' The Static flag survives between ticks, so each tick alternates the level sent to
    ''' CurStu.addr_ between 0 and &amp;HFE, and the first tick sends &amp;HFE.
    ''' </summary>
    Private Sub TimTwinkle_Tick(sender As System.Object, e As System.EventArgs) Handles TimTwinkle.Tick
        Static tmpFlag As Integer = 0
        If tmpFlag = 0 Then
            tmpFlag = &HFE
        Else
            tmpFlag = 0
        End If

        Call DaLiCommandExe(CurStu.addr_, tmpFlag, eDaLiCmdType.Brightness_value, False, False, 0)
    End Sub

    ''' <summary>
    ''' Only flips pStart and the button caption.
    ''' </summary>
    Private Sub btnBegin_Click(sender As System.Object, e As System.EventArgs) Handles btnBegin.Click
        If pStart = False Then
            btnBegin.Text = "Stop"
            pStart = True
        Else
            btnBegin.Text = "Start"
            pStart = False
        End If
    End Sub

    ''' <summary>
    ''' Splits the timeGetTime count into milliseconds and whole seconds, subtracts the current time
    ''' of day in seconds, then breaks the rest into hours, minutes and seconds. Example: a count of
    ''' 7,265,123 at 01:00:00 gives ms 123 and 7265 - 3600 = 3665 seconds, formatted as
    ''' 01:01:05.123.
    ''' </summary>
    Public Function GetMiniTime() As String
        Dim T As Long = timeGetTime
        Dim ms, hh, mm, ss As Integer
        ms = T Mod 1000
        T = (T \ 1000) - Hour(Now) * 3600 - Minute(Now) * 60 - Second(Now)
        hh = T \ 3600
        T = T Mod 3600
        mm = T \ 60
        ss = T Mod 60

        Return Format(hh, "00") & ":" & Format(mm, "00") & ":" & Format(ss, "00") & "." & Format(ms, "000")
    End Function
    ''' <summary>
    ''' Joins two numbers as text: the seconds from 1970-01-01 to Now moved back eight hours,
    ''' followed by the last three digits of timeGetTime. For 1700000000 seconds and a count of
    ''' 5123456 the result is 1700000000456. A count under 100 contributes fewer than three digits.
    ''' </summary>
    Public Function GetUnixTime_ms() As String
        Dim T As String = timeGetTime()
        T = Strings.Right(T, 3)
        Return DateDiff("s", "1970-1-1 0:0:0", DateAdd("h", -8, Now)) & T
    End Function
    ''' <summary>
    ''' Runs once per Timer1 tick and replays dgCommand one row at a time. The Static pIndex holds
    ''' the next row, and pCountDown holds the ticks left before that row is sent. Cell 5 of each
    ''' row is its delay in ticks.
    ''' </summary>
    Private Sub AutoControlPro()
        Static pIndex As Long = 0
        Static pCountDown As Long = -1

        If CurStu.DevStatus = eDevStatus.disConnected Then
            Exit Sub
        End If
        If btnRun.Tag <> "1" Then   '没有点击run按钮
            Exit Sub
        End If
        If dgCommand.Rows.Count < 1 Then
            Exit Sub
        End If

        ' A countdown of -1 means no run is in progress, so start at row 0. Stopping with Run
        ' leaves pIndex and the countdown as they are, so the next Start resumes at the same row,
        ' or at row 0 when rows were deleted up to that row.
        If pCountDown < 0 Or pIndex >= dgCommand.Rows.Count Then
            pIndex = 0
            pCountDown = dgCommand.Rows(pIndex).Cells(5).Value
        Else
        End If
        ' A row's delay is loaded and then counted down by one per tick until it reaches 0. On the
        ' starting tick a delay of 3 is loaded and decremented in the same call, so row 0 goes out
        ' on the third tick. A delay of 0 is never decremented and fires at once.
        If pCountDown > 0 Then pCountDown -= 1
        If pCountDown = 0 And pIndex < dgCommand.Rows.Count Then

            ' After a row is sent, the next row's delay is loaded in the same tick but only
            ' decremented on the following tick, so consecutive rows are always at least one tick
            ' apart.
            exeAutoCmd(pIndex)
            pIndex += 1
            If pIndex < dgCommand.Rows.Count Then
                pCountDown = dgCommand.Rows(pIndex).Cells(5).Value
            Else
                If ChkCycle.Checked Then
                    ' With cycling on, pIndex becomes -1 while pCountDown stays 0. The next tick
                    ' calls exeAutoCmd(-1), which its bounds check ignores, then steps to row 0
                    ' and loads its delay, so each cycle restarts after one idle tick.
                    pIndex = -1
                Else
                    ' Without cycling, the countdown returns to its idle value of -1, and
                    ' AutoRunPro("1") stops the run the same way the Stop button does.
                    pCountDown = -1
                    AutoRunPro("1")
                End If

            End If

        End If


    End Sub
    ''' <summary>
    ''' Columns 7 and 8 hold the address and command bytes, column 6 the command index and column 3
    ''' the level. Index 0 sends the level as a brightness value. Indexes 8 to 23 send the command
    ''' with a final argument of 0 to 15 (index minus 8), and any other index sends it with 0. Each
    ''' cell must convert to Byte, or the conversion throws.
    ''' </summary>
    Private Sub exeAutoCmd(ByVal mRowIndex As Integer)
        If mRowIndex < 0 Or mRowIndex >= dgCommand.Rows.Count Then Exit Sub
        Dim mAddr As Byte = dgCommand.Rows(mRowIndex).Cells(7).Value
        Dim mCmd As Byte = dgCommand.Rows(mRowIndex).Cells(8).Value
        Dim mCmd_index As Byte = dgCommand.Rows(mRowIndex).Cells(6).Value
        If mCmd_index = 0 Then
            Dim tmpValue As Byte = dgCommand.Rows(mRowIndex).Cells(3).Value
            Call DaLiCommandExe(mAddr, tmpValue, eDaLiCmdType.Brightness_value, False, False, 0)
        Else
            If mCmd_index >= 8 And mCmd_index <= 23 Then
                DaLiCommandExe(mAddr, mCmd, eDaLiCmdType.DaLi_Command, False, False, mCmd_index - 8)
            Else
                DaLiCommandExe(mAddr, mCmd, eDaLiCmdType.DaLi_Command, False, False, 0)
            End If
        End If


    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        AutoControlPro()
    End Sub


    ''' <summary>
    ''' pMS counts calls within the current wall-clock second, not milliseconds. The first call in a
    ''' new second caches HH:mm:ss. in pStrTime and resets pMS to 0, and each later call in that
    ''' second adds 1.
    ''' </summary>
    Private Sub tickMS()
        Static tmpSecond As Integer = 0
        If tmpSecond <> Now.Second Then
            tmpSecond = Now.Second
            pMS = 0
            pStrTime = Format(Now, "HH:mm:ss.")
        Else
            pMS += 1
        End If
    End Sub

    ''' <summary>
    ''' Turns one address byte and one command byte into a text row of dgMonitor. The top three
    ''' address bits choose the kind: a clear top bit is unicast, 100 is multicast, 111 is broadcast
    ''' and 101 is special. 110 matches no case, so the type and address stay empty and the pair is
    ''' read as a normal command.
    ''' </summary>
    Private Sub ReturnControlData(ByVal mAddr As Byte, ByVal mCmd As Byte)
        Dim mAddr_Top As Byte = mAddr And &HE0
        Dim pRecType As String = ""
        Dim isSpecial As Boolean = False
        Dim pAddr As String = ""
        Dim pCmd As String = ""

        ' Unicast keeps address bits 1 to 6, so &H05 And &H7E = 4, shown as 4. Multicast keeps
        ' bits 1 to 4, so &H83 gives 2, and broadcast always shows 254.
        If (mAddr And &H80) = 0 Then
            pRecType = "Unicast control"
            pAddr = mAddr And &H7E
        Else
            Select Case mAddr_Top
                Case &H80
                    pRecType = "Multcast control "
                    pAddr = mAddr And &H1E
                Case &HE0
                    pRecType = "Broadcast control"
                    pAddr = &HFE
                Case &HA0
                    pRecType = "Special command"
                    isSpecial = True
            End Select

        End If
        ' Special addresses are matched, but every listed case is empty, so pCmd stays empty for
        ' them.
        If isSpecial Then
            Select Case mAddr
                Case &HA9
                Case &HA5
                Case &HB7
                Case &HA7
                Case &HA3
                Case &HB1
                Case &HB3
                Case &HB5
                Case &HA1
                Case &HB9
                Case &HAB
                Case &HA2
                Case &HA4
                Case &HA6
                Case &HA8
                Case &HAA
                Case &HB2
                Case &HB4
                Case &HB6
                Case &HB8
            End Select
        Else  '非special command
            ' In a normal address, bit 0 chooses the label. When it is clear, the pair is labelled
            ' Power consuming control without looking at mCmd. When it is set, mCmd is looked up
            ' below, and an unlisted command leaves pCmd empty.
            If (mAddr And 1) = 0 Then
                pCmd = "Power consuming control"
            Else
                Select Case mCmd
                    Case &H60
                        pCmd = "Add group"
                    Case &H40
                        pCmd = "Add scene"
                    Case &H70
                        pCmd = "Delete group"
                    Case &H50
                        pCmd = "Delete scene"
                    Case &H2
                        pCmd = "Down"


                    Case &H2F
                        pCmd = "DTR save as faderate"
                    Case &H2E
                        pCmd = "DTR save as fadetime"
                    Case &H2C
                        pCmd = "DTR save as failure level"
                    Case &H2A
                        pCmd = "DTR save as max level"
                    Case &H2B
                        pCmd = "DTR save as min level"
                    Case &H2D
                        pCmd = "DTR save as power on level"


                    Case &H99
                        pCmd = "Get device type"
                    Case &H98
                        pCmd = "Get DTR value"
                    Case &HC0
                        pCmd = "Get group0_7"
                    Case &HC1
                        pCmd = "Get group8_15"
                    Case &HB0
                        pCmd = "Get scene"
                    Case &H90
                        pCmd = "Get status"
                    Case &H97
                        pCmd = "Get edition"


                    Case &HA5
                        pCmd = "Get fade time and fade rate"


                    Case &H5
                        pCmd = "Max"

                    Case &H6
                        pCmd = "Min"

                    Case &H0
                        pCmd = "Off"

                    Case &H20
                        pCmd = "Reset"

                    Case &H4
                        pCmd = "Step down"
                    Case &H3
                        pCmd = "Step up"
                    Case &H1
                        pCmd = "Up"

                    Case &H80
                        pCmd = "DTR as short address"
                    Case &H10
                        pCmd = "Use scene"

                    Case &HA0
                        pCmd = "Get the current level"
                    Case &HA4
                        pCmd = "Get failuer level"
                    Case &HA1
                        pCmd = "Get max level"
                    Case &HA2
                        pCmd = "Get min level"
                    Case &H9A
                        pCmd = "Get physical min level"
                    Case &HA3
                        pCmd = "Get power on level"

                End Select
            End If
        End If

        Dim ubounds As Integer

        ' Appends a row numbered from 1 and scrolls so the new row is the first one displayed. The
        ' time cell is pStrTime plus the tickMS counter, so 12:34:56. and 7 give 12:34:56.7, and
        ' the next cell holds both bytes in hex.
        dgMonitor.Rows.Add()
        ubounds = dgMonitor.Rows.Count - 1
        dgMonitor.Rows(ubounds).Cells(0).Value = ubounds + 1
        dgMonitor.Rows(ubounds).Cells(1).Value = pRecType
        dgMonitor.Rows(ubounds).Cells(2).Value = pStrTime & pMS
        dgMonitor.Rows(ubounds).Cells(3).Value = gPreAddZero((Hex(mAddr)), 2) & " " & gPreAddZero(Hex(mCmd), 2)
        dgMonitor.Rows(ubounds).Cells(5).Value = pCmd
        dgMonitor.Rows(ubounds).Cells(4).Value = pAddr
        dgMonitor.FirstDisplayedScrollingRowIndex = ubounds


    End Sub


    ''' <summary>
    ''' After confirmation, clears isScan, stores &amp;HFF as both address and DTR value in CurStu,
    ''' and sends &amp;HFF to the SaveToDTR special address with cmdFinal set to DeleteAllAddr.
    ''' </summary>
    Private Sub btnAllAddr_Click(sender As System.Object, e As System.EventArgs) Handles btnAllAddr.Click
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
            Exit Sub
        Else
            If MsgBox("Delete all address ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm") = MsgBoxResult.No Then Exit Sub
            CurStu.isScan = False
            CurStu.cmdTop = 0
            CurStu.cmdFinal = eCmdFinal.DeleteAllAddr
            CurStu.addr_ = &HFF
            CurStu.DTR_ = &HFF
            DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, &HFF, eDaLiCmdType.DaLi_Command, False, False)

        End If
    End Sub

    Private Sub btnAddCMD_Click(sender As System.Object, e As System.EventArgs) Handles btnAddCMD.Click
        AddCommandFrm.Init_()
        AddCommandFrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' With isNew, a row is appended; otherwise the current row is overwritten, and nothing happens
    ''' when no row is current. Cell 0 gets the row's 1-based position. Cells 1 to 5 hold the shown
    ''' type, address, value, command and delay, and cells 6 to 8 hold the command index, address
    ''' byte and command byte that exeAutoCmd sends.
    ''' </summary>
    Public Sub AddCommand(ByVal mType As String, ByVal mAddr As String, ByVal mValue As String, ByVal mCommand As String, ByVal mDelay As Long, ByVal mCmd_index As Integer, ByVal mAddr_in As Byte, ByVal mCmd_in As Byte, Optional ByVal isNew As Boolean = True)
        Dim ubounds As Integer
        If isNew Then
            dgCommand.Rows.Add()
            ubounds = dgCommand.Rows.Count - 1
        Else
            If dgCommand.CurrentRow Is Nothing Then
                Exit Sub
            End If
            ubounds = dgCommand.CurrentRow.Index
        End If
        dgCommand.Rows(ubounds).Cells(0).Value = ubounds + 1
        dgCommand.Rows(ubounds).Cells(1).Value = mType
        dgCommand.Rows(ubounds).Cells(2).Value = mAddr
        dgCommand.Rows(ubounds).Cells(3).Value = mValue
        dgCommand.Rows(ubounds).Cells(4).Value = mCommand
        dgCommand.Rows(ubounds).Cells(5).Value = mDelay
        dgCommand.Rows(ubounds).Cells(6).Value = mCmd_index
        dgCommand.Rows(ubounds).Cells(7).Value = mAddr_in
        dgCommand.Rows(ubounds).Cells(8).Value = mCmd_in
    End Sub

    Private Sub btnEditCMD_Click(sender As System.Object, e As System.EventArgs) Handles btnEditCMD.Click

        editCommand()


    End Sub
    ''' <summary>
    ''' Passes the current row's type, delay, command index, address and value (cells 1, 5, 6, 2 and
    ''' 3, in that order) to AddCommandFrm before showing it modally.
    ''' </summary>
    Private Sub editCommand()

        If dgCommand.CurrentRow Is Nothing Then
            gMsgErr("Please select the record first", "Message")
            Exit Sub
        End If
        AddCommandFrm.showData(dgCommand.Rows(dgCommand.CurrentRow.Index).Cells(1).Value, dgCommand.Rows(dgCommand.CurrentRow.Index).Cells(5).Value, dgCommand.Rows(dgCommand.CurrentRow.Index).Cells(6).Value, dgCommand.Rows(dgCommand.CurrentRow.Index).Cells(2).Value, dgCommand.Rows(dgCommand.CurrentRow.Index).Cells(3).Value)
        AddCommandFrm.ShowDialog()
    End Sub


    Private Sub dgCommand_DoubleClick(sender As Object, e As System.EventArgs) Handles dgCommand.DoubleClick
        editCommand()
    End Sub

    Private Sub btnClearCMD_Click(sender As System.Object, e As System.EventArgs) Handles btnClearCMD.Click
        If MsgBox("Clear all command records", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm") = MsgBoxResult.Yes Then
            dgCommand.Rows.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Removing a row would leave a gap in the IDs, so refreshCmdID renumbers column 0 from 1.
    ''' </summary>
    Private Sub btnDelCMD_Click(sender As System.Object, e As System.EventArgs) Handles btnDelCMD.Click
        If dgCommand.CurrentRow Is Nothing Then
            gMsgErr("Please select the record first", "Message")
            Exit Sub
        End If
        If MsgBox("Delete current command records", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm") = MsgBoxResult.Yes Then
            dgCommand.Rows.Remove(dgCommand.CurrentRow)
            refreshCmdID()
        End If
    End Sub
    Private Sub refreshCmdID()
        For i As Integer = 0 To dgCommand.Rows.Count - 1
            dgCommand.Rows(i).Cells(0).Value = i + 1
        Next
    End Sub
    ''' <summary>
    ''' The run needs at least one row. The button's Tag is passed to AutoRunPro, which treats "1"
    ''' as running and any other value, including an unset Tag, as stopped.
    ''' </summary>
    Private Sub btnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnRun.Click
        If dgCommand.Rows.Count = 0 Then
            gMsgErr("Please add at least one record!", "Message")
            Exit Sub

        End If

        AutoRunPro(btnRun.Tag)
    End Sub
    ''' <summary>
    ''' Toggles the run state kept in btnRun.Tag, which AutoControlPro checks on each tick. Stopping
    ''' always succeeds, but starting is refused while disconnected. The add, delete, edit and clear
    ''' buttons are disabled while running and enabled again on stop.
    ''' </summary>
    Private Sub AutoRunPro(ByVal mV As String)
        If mV = "1" Then
            btnRun.Tag = "0"
            btnRun.Text = "Start"
            btnAddCMD.Enabled = True
            btnDelCMD.Enabled = True
            btnEditCMD.Enabled = True
            btnClearCMD.Enabled = True
        Else
            If CurStu.DevStatus = eDevStatus.disConnected Then
                gMsgErr("Connection disconnected", "Message")
                Exit Sub
            End If
            btnRun.Tag = "1"
            btnRun.Text = "Stop"
            btnAddCMD.Enabled = False
            btnDelCMD.Enabled = False
            btnEditCMD.Enabled = False
            btnClearCMD.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a root element holding two lists. The first has one rec_data per dgDevice row, taken
    ''' from cells 0, 1 and 3. The second has one rec_command_data per dgCommand row, holding all
    ''' nine cells under fixed names. These names, including Commnad_, are the saved file format, so
    ''' changing one changes what the file holds, and Save overwrites any existing file.
    ''' </summary>
    Private Sub saveXmlData_DeviceList(ByVal mFileName As String)

        Dim xmlDoc As Xml.XmlDocument = New Xml.XmlDocument()
        Dim xmlNode As Xml.XmlNode

        Dim xmlElem As Xml.XmlElement, xmlElem2 As Xml.XmlElement

        xmlNode = xmlDoc.CreateElement("root")

        xmlElem = xmlDoc.CreateElement("rec_list")

        With dgDevice
            Dim mCount As Integer = .Rows.Count
            For i As Integer = 1 To mCount
                xmlElem2 = xmlDoc.CreateElement("rec_data")
                xmlElem2.AppendChild(CreateField(xmlDoc, "Addr_", .Rows(i - 1).Cells(0).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "Status_", .Rows(i - 1).Cells(1).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "Type_", .Rows(i - 1).Cells(3).Value))
                xmlElem.AppendChild(xmlElem2)
            Next
        End With

        xmlNode.AppendChild(xmlElem)

        xmlElem = xmlDoc.CreateElement("rec_command_list")

        With dgCommand
            Dim mCount As Integer = .Rows.Count
            For i As Integer = 1 To mCount
                xmlElem2 = xmlDoc.CreateElement("rec_command_data")
                xmlElem2.AppendChild(CreateField(xmlDoc, "Addr_", .Rows(i - 1).Cells(2).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "addr_in", .Rows(i - 1).Cells(7).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "cmd_in", .Rows(i - 1).Cells(8).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "cmd_index", .Rows(i - 1).Cells(6).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "Commnad_", .Rows(i - 1).Cells(4).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "Delay_", .Rows(i - 1).Cells(5).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "ID_", .Rows(i - 1).Cells(0).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "Type_", .Rows(i - 1).Cells(1).Value))
                xmlElem2.AppendChild(CreateField(xmlDoc, "Value_", .Rows(i - 1).Cells(3).Value))
                xmlElem.AppendChild(xmlElem2)
            Next
        End With

        xmlNode.AppendChild(xmlElem)


        xmlDoc.AppendChild(xmlNode)

        xmlDoc.Save(mFileName)
        xmlDoc = Nothing


    End Sub
    Private Sub tbOpen_Click(sender As System.Object, e As System.EventArgs) Handles tbOpen.Click
        openFileDevice()
    End Sub
    ''' <summary>
    ''' The start-up folder is used as the initial directory only when no file has been chosen
    ''' before; otherwise the dialog opens on the remembered pFileDevice. Cancel leaves pFileDevice
    ''' unchanged.
    ''' </summary>
    Private Sub openFileDevice()
        ofdDevice.Filter = "XML Files(*.xml)|*.xml"
        ofdDevice.FilterIndex = 1
        If pFileDevice = "" Then ofdDevice.InitialDirectory = Application.StartupPath
        ofdDevice.Title = "Open file"
        ofdDevice.FileName = pFileDevice
        If ofdDevice.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        pFileDevice = ofdDevice.FileName
        Me.Cursor = Cursors.WaitCursor
        OpenXmlFile_DeviceList(pFileDevice)
        Me.Cursor = Cursors.Default
    End Sub

End Class
