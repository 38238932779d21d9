' Implements the form's DALI side over a USB HID link: it checks incoming frames, builds and sends
' four-byte command frames, and steps through device scans and address assignment. Every send path
' builds the frame with CRC8_Pro, copies it into pOldBit so sendRepeat can resend it, resets
' pSendCountRepeat, starts the 3000 wait and marks CurStu busy. Scans run one device per call: the
' address scan hands over to the status scan or to address assignment, and the status scan hands
' over to the type scan. Connecting goes through LookupDaLiPro, from the toolbar button or from
' the TimContent retry timer.
Imports System.IO.Ports    '导入串口类

Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts a frame only if it has at least six bytes (UBound 5 or more) and starts with
    ''' &amp;HBB then &amp;H33; any runtime error, such as a Nothing array, also yields False
    ''' through the handler.
    ''' </summary>
    Private Function isCommandIntegrity(ByRef mByte() As Byte) As Boolean
        On Error GoTo ht
        Dim j As Byte
        Dim k As Int32
        isCommandIntegrity = True
L1:
        If UBound(mByte) < 5 Then
            isCommandIntegrity = False
            Exit Function
        End If

        k = mByte(3)

        If mByte(0) <> &HBB Or mByte(1) <> &H33 Then
            isCommandIntegrity = False
            Exit Function
        End If
        Exit Function
ht:
        Return False
    End Function
    ''' <summary>
    ''' Computes a table-driven 16-bit check value over bytes 2 to UBound-2 and compares it with the
    ''' last two bytes, high byte first; any error yields False.
    ''' </summary>
    Private Function isCommandCheckOut(ByRef mByte() As Byte) As Boolean
        On Error GoTo ht
        Dim i As Int32
        isCommandCheckOut = True
        Dim mByteTemp As Int64 = 0
        Dim T1, TX As Byte
L1:
        ' Each round takes the running value's high byte, shifts the low byte up into the high
        ' position (keeping the value within 16 bits), XORs the old high byte with the data byte
        ' to index pStrByte, and XORs in the table entry.
        For i = 2 To UBound(mByte) - 2
            T1 = Int(mByteTemp / 256) Mod 256
            mByteTemp = (mByteTemp Mod 256) * 256
            TX = T1 Xor mByte(i)
            mByteTemp = mByteTemp Xor otherMdl.gHexToLong(pStrByte(TX))
        Next
        ' With six bytes (UBound 5), bytes 2 to 3 feed the check and bytes 4 and 5 must equal its
        ' high and low bytes.
        If Int(mByteTemp / 256) Mod 256 = mByte(UBound(mByte) - 1) And mByteTemp Mod 256 = mByte(UBound(mByte) - 0) Then isCommandCheckOut = True Else isCommandCheckOut = False
        Exit Function
ht:
        Return False
    End Function


    ''' <summary>
    ''' The three address-mode radio buttons decide which address combo is editable, and so which
    ''' address the control buttons use.
    ''' </summary>
    Private Sub rdbUnicast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbUnicast.CheckedChanged
        If rdbUnicast.Checked Then
            cboUniAddr.Enabled = True
            cboGrpNo.Enabled = False
        End If
    End Sub
    Private Sub rdbMultcast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbMultcast.CheckedChanged
        If rdbMultcast.Checked Then
            cboGrpNo.Enabled = True
            cboUniAddr.Enabled = False
        End If
    End Sub
    Private Sub rdbBroadcast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbBroadcast.CheckedChanged
        If rdbBroadcast.Checked Then
            cboGrpNo.Enabled = False
            cboUniAddr.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all nine control buttons: it first resolves the target address byte from
    ''' the address mode, then dispatches on the sender's Name. If no mode is checked, mAddr stays
    ''' 0.
    ''' </summary>
    Private Sub btnCtrlUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTwinkle.Click, btnReset.Click, _
        btnCtrlStepUp.Click, btnCtrlStepDn.Click, btnCtrlOff.Click, btnCtrlMin.Click, btnCtrlMax.Click, btnCtrlDown.Click, btnCtrlUp.Click

        Dim mAddr As Byte
        Dim mID As Integer
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
            Exit Sub
        End If
        If rdbUnicast.Checked Then
            If cboUniAddr.SelectedIndex = -1 Then
                gMsgErr("Select the 'Unicast(Addr)' please!", "Message")
                Exit Sub
            End If
            If Not IsNumeric(cboUniAddr.Text) Then
                gMsgErr("Invalid Unicase(Addr)", "Message")
                Exit Sub
            End If
            mID = cboUniAddr.Text
            ' Unicast addresses are limited to 0-63 because DaLiCommandExe only shifts values
            ' below cst_ScanMax; anything else would go out as a raw address byte.
            If mID > 63 Or mID < 0 Then
                gMsgErr("Invalid Unicase(Addr)[0-63]", "Message")
                Exit Sub
            End If
            mAddr = cboUniAddr.Text
        ElseIf rdbBroadcast.Checked Then
            mAddr = &HFF
        ElseIf rdbMultcast.Checked Then
            If cboGrpNo.SelectedIndex = -1 Then
                gMsgErr("Select the 'Multcast(Group No.)' please!", "Message")
                Exit Sub
            End If
            If Not IsNumeric(cboGrpNo.Text) Then
                gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message")
                Exit Sub
            End If
            mID = cboGrpNo.Text
            If mID > 15 Or mID < 0 Then
                gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message")
                Exit Sub
            End If
            ' Group byte is &H80 plus twice the group plus 1, e.g. group 3 gives &H80 + 6 + 1 =
            ' &H87; broadcast and group bytes are already in final form and DaLiCommandExe sends
            ' them unchanged when they are not below cst_ScanMax.
            mAddr = &H80 + CByte(cboGrpNo.Text) * 2 + 1
        End If
        Dim btn As Button
        btn = sender
        Select Case btn.Name
            Case btnCtrlUp.Name
                DaLiCommandExe(mAddr, eDaLiCmd.Up_dimming, eDaLiCmdType.DaLi_Command)
            Case btnCtrlDown.Name
                DaLiCommandExe(mAddr, eDaLiCmd.Down_dimming, eDaLiCmdType.DaLi_Command)
            Case btnCtrlOff.Name
                DaLiCommandExe(mAddr, eDaLiCmd.Off_dimming, eDaLiCmdType.DaLi_Command)
            Case btnCtrlMax.Name
                DaLiCommandExe(mAddr, eDaLiCmd.Max_dimming, eDaLiCmdType.DaLi_Command)
            Case btnCtrlMin.Name
                DaLiCommandExe(mAddr, eDaLiCmd.Min_dimming, eDaLiCmdType.DaLi_Command)
            Case btnCtrlStepUp.Name
                DaLiCommandExe(mAddr, eDaLiCmd.StepUp_dimming, eDaLiCmdType.DaLi_Command)
            Case btnCtrlStepDn.Name
                DaLiCommandExe(mAddr, eDaLiCmd.StepDown_dimming, eDaLiCmdType.DaLi_Command)
            Case btnReset.Name
                ' Reset needs confirmation, and clears ExeCount and stores the target in
                ' CurStu.addr_ before the frame goes out.
                If MsgBox("Reset?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm") = vbNo Then Exit Sub
                CurStu.ExeCount = 0
                CurStu.addr_ = mAddr
                DaLiCommandExe(mAddr, eDaLiCmd.Reset_dimming, eDaLiCmdType.DaLi_Command)
            Case btnTwinkle.Name
                ' TimTwinkle runs only while the modal message box is open, so twinkling stops as
                ' soon as the user closes it.
                CurStu.addr_ = mAddr
                twinklePro(True)
                gMsgOK("Twinkling...", "Message")
                twinklePro(False)
                Exit Sub
            Case Else
        End Select
    End Sub
    Public Sub twinklePro(ByVal tFlag As Boolean)
        TimTwinkle.Enabled = tFlag
    End Sub
    ''' <summary>
    ''' Resends the last frame saved in pOldBit, counts the repeat and restarts the 3000 wait; it
    ''' relies on one of the send methods having filled pOldBit first.
    ''' </summary>
    Private Sub sendRepeat()
        pSendCountRepeat += 1
        USBHID.WriteReport(pOldBit)
        WaitBegin(3000)
    End Sub

    '结构命令
    Private Function OtherCommandExe(ByVal mCmd As Byte) As Boolean
        ' Sends a bare command: the code goes in byte 0 and CRC8_Pro fills the frame; the copy
        ' into pOldBit allows sendRepeat to resend it, and CurStu is marked Busy with this command
        ' after the write.
        Dim bReturn As Boolean
        Dim mByteSend(3) As Byte
        Dim i As Int32
        Dim mstr1 As String = ""

        mByteSend(0) = mCmd
        CRC8_Pro(mByteSend)
        For i = 0 To 3
            pOldBit(i) = mByteSend(i)
        Next
        pSendCountRepeat = 0
        bReturn = USBHID.WriteReport(mByteSend)
        WaitBegin(3000)
        With CurStu
            .CmdStaus = eCmdStatus.Busy
            .CurrCmd = mCmd
        End With
        Return bReturn
    End Function

    ''' <summary>
    ''' Builds the frame &amp;HAA, address byte, command byte, check byte. For an address below
    ''' cst_ScanMax the address byte is mAddr*2 plus the command-type value, e.g. address 5 gives 10
    ''' plus the type. GroupSenceNo is added to the command byte for numbered group or scene
    ''' commands; a sum above 255 overflows the Byte.
    ''' </summary>
    Private Function DaLiCommandExe(ByVal mAddr As Byte, _
                                    ByVal mCmd As eDaLiCmd, _
                                    ByVal mCmdType As eDaLiCmdType, _
                                    Optional ByVal DaLiReturn As Boolean = False, _
                                    Optional ByVal mIsScan As Boolean = False, _
                                    Optional ByVal GroupSenceNo As Byte = 0) As Boolean
        Dim bReturn As Boolean
        Dim mByteSend(3) As Byte
        Dim i As Int32
        Dim mstr1 As String = ""

        mByteSend(0) = &HAA
        If mAddr < cst_ScanMax Then
            mByteSend(1) = mAddr * 2 + mCmdType
        Else
            mByteSend(1) = mAddr
        End If

        ' Brightness values need an even address byte, so an odd byte is lowered by one; for raw
        ' group bytes such as &H87 this yields &H86.
        If mCmdType = eDaLiCmdType.Brightness_value Then
            If mByteSend(1) Mod 2 = 1 Then
                mByteSend(1) = mByteSend(1) - 1
            End If
        End If

        mByteSend(2) = mCmd + GroupSenceNo
        CRC8_Pro(mByteSend)
        For i = 0 To 3
            pOldBit(i) = mByteSend(i)
        Next
        pSendCountRepeat = 0
        bReturn = USBHID.WriteReport(mByteSend)
        If bReturn Then
            mstr1 = ""
        Else
            mstr1 = ""
        End If
        WaitBegin(3000)
        ' When a DALI answer is expected, the answer slot is cleared and the 100 ms TimOverDaLi
        ' window opened before CurStu records the outstanding command.
        If DaLiReturn Then
            CurStu.DaliReturn = 0
            WaitBeginDali(100)
        End If
        ' These flags tell later code which command is outstanding, whether it belongs to a scan,
        ' and that it is a normal rather than special command.
        With CurStu
            .CmdStaus = eCmdStatus.Busy
            .CmdDaliStaus = eCmdStatus.Busy
            .CurrCmd = mCmd
            .isScan = mIsScan
            .isSpecialCmd = False
            .DaliIsReturn = False
        End With
        Return bReturn
    End Function
    ''' <summary>
    ''' The special-command enum goes in the address byte and mValue in the data byte. A
    ''' DaLi_Command value below cst_ScanMax is encoded like an address (value*2 plus type); other
    ''' values, including every Brightness_value call, go out raw. CurrCmd records the special
    ''' command, not the value.
    ''' </summary>
    Private Function DaLiCommandSpecialExe(ByVal mAddr As eDaLiSpecialCmdAddr, _
                                           ByVal mValue As Byte, _
                                    ByVal mCmdType As eDaLiCmdType, _
                                    Optional ByVal DaLiReturn As Boolean = False, _
                                    Optional ByVal mIsScan As Boolean = False) As Boolean
        Dim bReturn As Boolean
        Dim mByteSend(3) As Byte
        Dim i As Int32
        Dim mstr1 As String = ""

        mByteSend(0) = &HAA
        mByteSend(1) = mAddr
        If mCmdType = eDaLiCmdType.DaLi_Command And mValue < cst_ScanMax Then
            mByteSend(2) = mValue * 2 + mCmdType
        Else
            mByteSend(2) = mValue
        End If

        CRC8_Pro(mByteSend)
        For i = 0 To 3
            pOldBit(i) = mByteSend(i)
        Next
        pSendCountRepeat = 0
        bReturn = USBHID.WriteReport(mByteSend)
        If bReturn Then
            mstr1 = ""
        Else
            mstr1 = ""
        End If
        WaitBegin(3000)
        If DaLiReturn Then
            CurStu.DaliReturn = 0
            WaitBeginDali(100)
        End If
        With CurStu
            .CmdStaus = eCmdStatus.Busy
            .CurrCmd = mAddr
            .isScan = mIsScan
            .isSpecialCmd = True
            .DaliIsReturn = False
        End With
        Return bReturn
    End Function

    ''' <summary>
    ''' Queries the status of the device in the selected grid row, taking its address from column 0
    ''' and asking for a DALI answer.
    ''' </summary>
    Private Sub btnRefreshStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshStatus.Click
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
            Exit Sub
        End If
        Dim mAddr As Byte
        If dgDevice.CurrentRow Is Nothing Then
            gMsgErr("Please select the record in the device list box on the left", "Message")
            Exit Sub
        Else
            mAddr = dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value
            DaLiCommandExe(mAddr, eDaLiCmd.GetStatus, eDaLiCmdType.DaLi_Command, True)
        End If
    End Sub
    ''' <summary>
    ''' Tries to open the HID device. On failure the state becomes disconnected, and an error shows
    ''' only when TimContent.Tag is "msg", so the silent timer retries raise no pop-ups. On success
    ''' a version query goes to address 0.
    ''' </summary>
    Private Sub LookupDaLiPro()
        If Not USBHID.FindTheHid() Then
            refreshStatus(False)
            If TimContent.Tag = "msg" Then
                gMsgErr("Failed to connect USB device!", "Message")
            End If
            Return
        End If

        CurStu.cmdFinal = 32769  '提取版本号
        Dim bReturn As Boolean = DaLiCommandExe(&H0, eDaLiCmd.GetVersionNumber, eDaLiCmdType.DaLi_Command, False, False)
        If Not bReturn Then Return
    End Sub

    ''' <summary>
    ''' 检查Dali命令的完整性
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isCmdDaliIntegrity(ByRef mByte() As Byte) As Boolean
        ' mByte(1) selects how many bytes from index 1 onward are covered; the check byte follows
        ' them. For &HAA, bytes 1 to 3 are copied and mByte(4) must match. An unknown type or a
        ' frame too short for its type gives False, the latter through the error handler.
        On Error GoTo ht
        Dim i As Int32
        Dim mt1 As Int32 '检查和的位置
        Dim mb1() As Byte
        isCmdDaliIntegrity = True

        Select Case mByte(1)
            Case &HAA
                mt1 = 3
            Case &HDD
                mt1 = 2
            Case &HCC
                mt1 = 3
            Case &HE1
                mt1 = 9
            Case &HE2
                mt1 = 3
            Case Else
                isCmdDaliIntegrity = False
        End Select

        If isCmdDaliIntegrity Then
            ReDim mb1(mt1)
            For i = 0 To mt1 - 1
                mb1(i) = mByte(i + 1)
            Next
            ' The comparison below relies on CRC8_Pro leaving the check byte in the extra last
            ' slot of mb1, just as the send methods use a four-byte frame with three data bytes.
            CRC8_Pro(mb1)
            If mb1(mt1) <> mByte(mt1 + 1) Then
                isCmdDaliIntegrity = False
            End If
        End If

        Exit Function
ht:
        Return False
    End Function

    ''' <summary>
    ''' Clearing the device list also resets both receive counters.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        dgDevice.Rows.Clear()
        pReceiveCountAA = 0
        pReceiveCountBB = 0
    End Sub

    Private Sub btnClear2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear2.Click
        clearPro()
    End Sub
    ''' <summary>
    ''' Resets the monitor grid, the received-data collection and the packet and repeat counters,
    ''' and refreshes both labels.
    ''' </summary>
    Private Sub clearPro()
        dgMonitor.Rows.Clear()
        pUsbDataRecCllt.Clear()
        pSendRepeatTotl = 0
        lblRepeatCount.Text = pSendRepeatTotl
        lblCount.Text = "0"
        pCountPacket = 0
    End Sub

    ''' <summary>
    ''' Each tick is a silent reconnect attempt. refreshStatus(True) turns this timer off, and a
    ''' failed attempt leaves it running.
    ''' </summary>
    Private Sub TimContent_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimContent.Tick
        CurStu.DevStatus = eDevStatus.disConnected
        TimContent.Tag = ""
        LookupDaLiPro()
    End Sub
    ''' <summary>
    ''' Keeps CurStu.DevStatus, the status label and the toolbar icon in step; only a successful
    ''' connect stops the retry timer.
    ''' </summary>
    Private Sub refreshStatus(ByVal mValue As Boolean)
        If mValue Then
            CurStu.DevStatus = eDevStatus.Connected
            stl1.Text = "--Connected--"
            TimContent.Enabled = False
            tbConnect.Image = ImageList1.Images.Item(17) 'connected
            tbConnect.ToolTipText = "Connected"
        Else
            CurStu.DevStatus = eDevStatus.disConnected
            stl1.Text = "-..Disconnected..-"
            tbConnect.Image = ImageList1.Images.Item(16) 'disconnected
            tbConnect.ToolTipText = "Disconnected"
        End If
    End Sub

    ''' <summary>
    ''' Runs one step of the address scan: it sends VerifyShortAddr for the address pCurAddrIndex,
    ''' expecting an answer and flagged as a scan step. It does not advance the index itself. Once
    ''' the index reaches cst_ScanMax it ends the scan and moves on to the status scan or to address
    ''' assignment, depending on AssignAddressType.
    ''' </summary>
    Private Sub scanDeviceAddr()

        If pCurAddrIndex >= cst_ScanMax Then   '64 6BIT
            CurStu.CurrCmd = 0
            Me.Cursor = Cursors.Default
            TSPB1.Visible = False
            If CurStu.AssignAddressType = 0 Then
                beginScanStatus()
            Else
                AssignAddressPro(CurStu.AssignAddr)
            End If
            refreshDeviceCount()
            Exit Sub
        End If
        TSPB1.Value = pCurAddrIndex

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.VerifyShortAddr, pCurAddrIndex, eDaLiCmdType.DaLi_Command, True, True)
    End Sub
    Private Sub refreshDeviceCount()

    End Sub
    ''' <summary>
    ''' Runs one step of the status scan: it queries the device in row pCurRowIndex. Past the last
    ''' row it restores the UI and starts the device-type scan.
    ''' </summary>
    Private Sub scanDeviceStatus()

        If pCurRowIndex >= dgDevice.Rows.Count Then
            CurStu.CurrCmd = 0
            Me.Cursor = Cursors.Default
            TSPB1.Visible = False
            beginScanType()
            Exit Sub
        End If
        TSPB1.Value = pCurRowIndex
        Dim mAddr As Byte = dgDevice.Rows(pCurRowIndex).Cells(0).Value
        DaLiCommandExe(mAddr, eDaLiCmd.GetStatus, eDaLiCmdType.DaLi_Command, True, True)

    End Sub

    ''' <summary>
    ''' TimOverDaLi serves as a one-shot timeout: its tick handler disables it, so it fires at most
    ''' once per WaitBeginDali call.
    ''' </summary>
    Private Sub WaitBeginDali(Optional ByVal mItv As Int32 = 100)
        TimOverDaLi.Interval = mItv
        TimOverDaLi.Enabled = True
    End Sub
    Private Sub WaitEndDali()
        TimOverDaLi.Enabled = False
    End Sub

    Private Sub TimOverDaLi_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimOverDaLi.Tick
        TimOverDaLi.Enabled = False

    End Sub

    ''' <summary>
    ''' Toggles the connection. Connecting sets Tag to "msg" so that LookupDaLiPro reports a
    ''' failure; disconnecting only changes local state and sends nothing.
    ''' </summary>
    Private Sub tbConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbConnect.Click
        If CurStu.DevStatus = eDevStatus.disConnected Then
            TimContent.Tag = "msg"
            LookupDaLiPro()
        Else
            CurStu.DevStatus = eDevStatus.disConnected
            refreshStatus(False)
        End If

    End Sub

    Private Sub dgDevice_CellErrorTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellErrorTextNeededEventArgs) Handles dgDevice.CellErrorTextNeeded

    End Sub

    Private Sub dgDevice_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDevice.DoubleClick
        changeShortAddr()
    End Sub
    ''' <summary>
    ''' Asks for a new short address for the selected device and re-prompts until the entry is
    ''' valid. An empty entry (including Cancel) aborts. Entries longer than two characters,
    ''' non-numeric entries, entries outside 0-63 and the unchanged address all loop back.
    ''' </summary>
    Private Sub changeShortAddr()
        Dim mb As Byte
        Dim mtxt As String
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
            Exit Sub
        End If
        If dgDevice.CurrentRow Is Nothing Then
            Exit Sub
        End If
        mb = dgDevice.CurrentRow.Cells(0).Value
without_enter_num:
        mtxt = InputBox("Please enter the new short address:", "Modify short address", mb)
        If mtxt.Length > 2 Then
            gMsgErr("Invalid address", "Message")
            GoTo without_enter_num
        End If
        If mtxt = "" Then
            Exit Sub
        End If
        If Not IsNumeric(mtxt) Then
            gMsgErr("Invalid address", "Message")
            GoTo without_enter_num
        End If
        If CLng(mtxt) > 63 Or CLng(mtxt) < 0 Then
            gMsgErr("Invalid address,valid range is 0 to 63.", "Message")
            GoTo without_enter_num
        End If
        If CDbl(mtxt) = mb Then
            GoTo without_enter_num
        End If

        ' The old address goes into addr_ and the new one into DTR_; VerifyShortAddr then goes out
        ' with the new value, encoded as value*2 plus type because it is below cst_ScanMax, e.g.
        ' moving row 5 to address 7 sends 7 encoded.
        CurStu.cmdTop = 0

        txtDeviceShortAddr.Tag = mb
        If MsgBox("Change address " & txtDeviceShortAddr.Tag & "  to address " & mtxt, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm") = vbNo Then Exit Sub

        CurStu.isScan = False
        CurStu.cmdFinal = 128
        CurStu.addr_ = txtDeviceShortAddr.Tag
        CurStu.DTR_ = mtxt
        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.VerifyShortAddr, mtxt, eDaLiCmdType.DaLi_Command, False, False)
    End Sub

    ''' <summary>
    ''' Mirrors the selected row's address into the unicast combo and the short-address box; Tag
    ''' keeps the original, so an edit of Text can later be compared against it.
    ''' </summary>
    Private Sub dgDevice_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDevice.SelectionChanged
        If dgDevice.CurrentRow IsNot Nothing Then
            If dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value IsNot Nothing Then
                cboUniAddr.Text = dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value
                txtDeviceShortAddr.Text = cboUniAddr.Text
                txtDeviceShortAddr.Tag = cboUniAddr.Text
            End If
        End If
    End Sub
   
    ''' <summary>
    ''' Runs one step of the type scan, the last stage of the chain; past the last row it only
    ''' restores the cursor and the progress bar.
    ''' </summary>
    Private Sub scanDeviceType()

        If pCurRowIndex >= dgDevice.Rows.Count Then
            CurStu.CurrCmd = 0
            Me.Cursor = Cursors.Default
            TSPB1.Visible = False
            Exit Sub
        End If
        TSPB1.Value = pCurRowIndex
        Dim mAddr As Byte = dgDevice.Rows(pCurRowIndex).Cells(0).Value
        DaLiCommandExe(mAddr, eDaLiCmd.GetDeviceType, eDaLiCmdType.DaLi_Command, True, True)

    End Sub
    
    ''' <summary>
    ''' Starts a row-by-row scan only when the grid has rows. The progress bar counts rows, and the
    ''' row index is reset to 0 before the first step.
    ''' </summary>
    Private Sub beginScanType()
        If dgDevice.Rows.Count <= 0 Then
        Else
            TSPB1.Maximum = dgDevice.Rows.Count
            TSPB1.Minimum = 0
            TSPB1.Value = 0
            TSPB1.Visible = True
            pCurRowIndex = 0
            pCurFindIndex = 0

            Me.Cursor = Cursors.WaitCursor
            scanDeviceType()
        End If
    End Sub
    Private Sub beginScanStatus()
        If dgDevice.Rows.Count <= 0 Then
        Else
            TSPB1.Maximum = dgDevice.Rows.Count
            TSPB1.Minimum = 0
            TSPB1.Value = 0
            TSPB1.Visible = True
            pCurRowIndex = 0
            pCurFindIndex = 0

            Me.Cursor = Cursors.WaitCursor
            scanDeviceStatus()
        End If
    End Sub

    ''' <summary>
    ''' The common part checks the connection, the selected row and the 0-63 range of the text box,
    ''' then branches on the sender's Name between changing and deleting a short address.
    ''' </summary>
    Private Sub btnDelDeviceAddr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelDeviceAddr.Click
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
            Exit Sub
        End If
        Dim mAddr As Byte
        If dgDevice.CurrentRow Is Nothing Then
            gMsgErr("Please select the record in the device list box on the left", "Message")
            Exit Sub
        Else
            mAddr = dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value
            txtDeviceShortAddr.Tag = mAddr
        End If

        If txtDeviceShortAddr.Tag.ToString = "" Then
            gMsgErr("Select device first.", "Message")
            Exit Sub
        End If

        If Not IsNumeric(txtDeviceShortAddr.Text) Then
            gMsgErr("Invalid Short Addr)", "Message")
            Exit Sub
        End If
        Dim mAddrTemp1 As Integer
        mAddrTemp1 = CInt(txtDeviceShortAddr.Text)
        If mAddrTemp1 > 63 Or mAddrTemp1 < 0 Then
            gMsgErr("Invalid Short Addr[0-63]", "Message")
            Exit Sub
        End If
        'end common---------------
        Dim btn As Button
        btn = sender
        CurStu.cmdTop = 0
        Select Case btn.Name
            Case btnUpdateDeviceAddr.Name
                ' An update needs a new address in the text box that differs from the row's
                ' address held in Tag.
                If txtDeviceShortAddr.Text = txtDeviceShortAddr.Tag Then
                    gMsgErr("Short Addr unchanged", "Message")
                    Exit Sub
                End If
                If MsgBox("Change address " & txtDeviceShortAddr.Tag & "  to address " & txtDeviceShortAddr.Text, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm") = vbNo Then Exit Sub

                CurStu.isScan = False
                CurStu.cmdFinal = 128
                CurStu.addr_ = txtDeviceShortAddr.Tag
                CurStu.DTR_ = mAddrTemp1

                DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.VerifyShortAddr, mAddrTemp1, eDaLiCmdType.DaLi_Command, False, False)
            Case btnDelDeviceAddr.Name
                If MsgBox("Delete address " & txtDeviceShortAddr.Text, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm") = vbNo Then Exit Sub
                ' Delete stores &HFF as the new DTR_ value and sends SaveToDTR_Addr with &HFF raw.
                CurStu.isScan = False
                CurStu.cmdFinal = 128

                CurStu.addr_ = txtDeviceShortAddr.Text
                CurStu.DTR_ = &HFF
                DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, &HFF, eDaLiCmdType.DaLi_Command, False, False)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the same change-address state as the update button without any dialog, and sends the
    ''' target address through SaveToDTR_Addr; it returns True whatever the write result.
    ''' </summary>
    Private Function Dali_UpdateAddrPro(ByVal AddrSource As Byte, ByVal AddrPurpose As Byte) As Boolean
        CurStu.isScan = False
        CurStu.cmdTop = 0
        CurStu.cmdFinal = 128
        CurStu.addr_ = AddrSource
        CurStu.DTR_ = AddrPurpose

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, AddrPurpose, eDaLiCmdType.DaLi_Command, False, False)

        Return True
    End Function

    ''' <summary>
    ''' These wrappers each send one special command. Those using Brightness_value send their value
    ''' byte raw, as DaLiCommandSpecialExe encodes values only for DaLi_Command.
    ''' </summary>
    Private Sub Dali_Initialise(ByVal mAddr As Byte)

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.Initialise_, mAddr, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    Private Sub Dali_Terminate()

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.Terminate_Addr, 0, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    Private Sub Dali_Random()

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.Randomise_, 0, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    Private Sub Dali_Compare()

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.Compare_, 0, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    Private Sub Dali_WithDraw()

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.WithDraw_, 0, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    ''' <summary>
    ''' SearchAddrH, M and L split a 24-bit search address into bytes, e.g. &amp;H123456 (1193046)
    ''' gives 1193046 \ 65536 = 18 (&amp;H12), then 13398 \ 256 = 52 (&amp;H34), then 86 (&amp;H56).
    ''' A value outside 0 to &amp;HFFFFFF overflows the high byte.
    ''' </summary>
    Private Sub Dali_SearchAddrH(ByVal mAddr As Int32)
        Dim mAddr1 As Byte
        mAddr1 = mAddr \ 65536
        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SearchAddrH, mAddr1, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    Private Sub Dali_SearchAddrM(ByVal mAddr As Int32)
        Dim mAddr1 As Byte
        mAddr1 = (mAddr Mod 65536) \ 256
        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SearchAddrM, mAddr1, eDaLiCmdType.Brightness_value, False, False)
    End Sub
    Private Sub Dali_SearchAddrL(ByVal mAddr As Int32)
        Dim mAddr1 As Byte
        mAddr1 = mAddr Mod 256
        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SearchAddrL, mAddr1, eDaLiCmdType.Brightness_value, False, False)
    End Sub

    ''' <summary>
    ''' Uses DaLi_Command, so an address below cst_ScanMax goes out as address*2 plus type.
    ''' </summary>
    Private Sub Dali_ProgramAddr(ByVal mAddr As Byte)
        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.ProgramAddr_, mAddr, eDaLiCmdType.DaLi_Command, False, False)
    End Sub

    ''' <summary>
    ''' Bisects the search range between pCurSearchAddr1 and pCurSearchAddr3: -1 moves the upper
    ''' bound to the last midpoint, 1 moves the lower bound, and 0 keeps both. Starting from 0 and
    ''' 16777215 the midpoint is 8388607; after a 1 it is 12582911. Returns False once the bounds
    ''' are adjacent, e.g. 10 and 11 give midpoint 10, which is not strictly inside.
    ''' </summary>
    Private Function CaclSearchRandom(ByVal mType As Int32) As Boolean
        CaclSearchRandom = False
        Select Case mType
            Case -1
                pCurSearchAddr3 = pCurSearchAddr2
            Case 0
            Case 1
                pCurSearchAddr1 = pCurSearchAddr2
        End Select
        pCurSearchAddr2 = (pCurSearchAddr3 - pCurSearchAddr1) \ 2 + pCurSearchAddr1
        If pCurSearchAddr1 > TSPB1.Value Then
            TSPB1.Value = pCurSearchAddr1
        End If
        If pCurSearchAddr2 > pCurSearchAddr1 And pCurSearchAddr2 < pCurSearchAddr3 Then
            CaclSearchRandom = True
        End If
    End Function
    
    ''' <summary>
    ''' Only raises CurStu.Cancel_; nothing here stops a sequence already running.
    ''' </summary>
    Public Sub AssignAddressCancelPro()
        CurStu.Cancel_ = True
    End Sub
    ''' <summary>
    ''' Clears every short address by broadcast: addr_ and DTR_ are &amp;HFF, cmdTop is &amp;HA9
    ''' (the same value AssignAddressPro puts into cmdFinal) and SaveToDTR_Addr is sent with
    ''' &amp;HFF.
    ''' </summary>
    Public Sub AssignAddressBeforeDelAllAddrPro()
        CurStu.isScan = False
        CurStu.cmdTop = &HA9
        CurStu.cmdFinal = 128
        CurStu.addr_ = &HFF
        CurStu.DTR_ = &HFF

        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, &HFF, eDaLiCmdType.DaLi_Command, False, False)
    End Sub

    ''' <summary>
    ''' Starts random-address assignment. Starting at address 0 clears the device list; the search
    ''' bounds cover the full 24-bit range and the first midpoint is computed; the progress bar
    ''' spans that range; and a Terminate frame is sent to begin.
    ''' </summary>
    Public Sub AssignAddressPro(ByVal mAddr As Byte)
        If mAddr = 0 Then
            dgDevice.Rows.Clear()
        End If

        CurStu.addr_ = mAddr

        CurStu.Cancel_ = False
        pCurSearchAddr1 = 0
        pCurSearchAddr3 = 16777215
        CaclSearchRandom(0)

        'Initialization progress bar
        TSPB1.Minimum = 0
        TSPB1.Maximum = &HFFFFFF
        TSPB1.Value = 0
        TSPB1.Visible = True

        Me.Cursor = Cursors.WaitCursor
        CurStu.cmdFinal = 0
        CurStu.ExeCount = 0

        CurStu.BeginAssign = True
        CurStu.cmdFinal = &HA9

        Dali_Terminate()

    End Sub
    ''' <summary>
    ''' With AllAddr_ assignment it returns True and leaves mAddr unchanged. Otherwise it moves
    ''' mAddr by reference to the first address from mAddr up to 63 that no grid row holds, e.g.
    ''' rows 0, 1 and 3 with mAddr 0 give 2. It returns False when none is free or when mAddr is
    ''' above 63.
    ''' </summary>
    Private Function getFreeAddr(ByRef mAddr As Byte) As Boolean
        getFreeAddr = False
        If CurStu.AssignAddressType = eAssignType.AllAddr_ Then
            Return True
        End If
        Dim isIn As Boolean
        For i As Byte = mAddr To 63
            isIn = False
            For j As Int32 = 0 To dgDevice.Rows.Count - 1
                If i = dgDevice.Rows(j).Cells(0).Value Then
                    isIn = True
                    Exit For
                End If
            Next
            If Not isIn Then
                mAddr = i
                getFreeAddr = True
                Exit For
            End If
        Next

    End Function
   
End Class
