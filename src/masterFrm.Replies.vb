' Decodes each reply frame from the USB adapter and moves forward whichever multi-step command
' sequence is in progress. ReceivByteArray drops short or incomplete frames and passes plain
' read/write status replies to DaLiReturn. For the other frame kinds it sets CurStu.CmdStaus to
' Free, calls WaitEnd and dispatches on CurStu.CurrCmd. All sequencing state lives on the form:
' CurStu holds the current command, the ExeCount repeat counter, the cmdFinal and cmdTop goals,
' the reply flag and value, Index, and the scan and cancel flags, alongside the p-prefixed search,
' program and row counters. Each branch answers one reply by sending the next command, so the
' address search, the parameter read chain and the write chain only advance when their next reply
' frame arrives here.
Imports System.IO.Ports
Imports System.Threading

Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for one received frame. mByte(1) selects the frame kind. For kinds &amp;HCC,
    ''' &amp;HE1 and &amp;HE2, the reply is matched against CurStu.CurrCmd, and each branch either
    ''' sends the next command of its sequence or finishes it with a message. The array is passed
    ''' ByRef but only read here.
    ''' </summary>
    Private Sub ReceivByteArray(ByRef mByte() As Byte)
        Dim retStr As String = ""
        Dim i As Integer
        Dim tmpAddrLen As Byte
        Err.Clear()
        retStr = ""
        tmpAddrLen = 3

        ' UBound below 2 means fewer than three bytes (a two-byte frame has UBound 1). Such frames
        ' go to the error display without the integrity check, so every frame reaching the checks
        ' below has at least three bytes.
        If UBound(mByte) < 2 Then
            '该长度下，无需判定内容的完整性
            showUsbErrData(mByte)
            Exit Sub
        End If
        If mByte(1) = &HDD Then tmpAddrLen = 2
        ' A frame that fails isCmdDaliIntegrity is shown as error data and dropped, so CurStu and
        ' all search counters stay as they were.
        If Not (isCmdDaliIntegrity(mByte)) Then
            '接收到的完整性不够
            showUsbErrData(mByte)
            Exit Sub
        End If

        ' Any second byte other than &HCC, &HE1 or &HE2 is handed to DaLiReturn, and CurStu is not
        ' touched in this method for that frame, so the pending command keeps its status.
        If (mByte(1) <> &HCC) And (mByte(1) <> &HE1) And (mByte(1) <> &HE2) Then
            '读写返回状态
            DaLiReturn(mByte)
            Exit Sub
        End If
        '未返回的写入状态，走到下一步
        CurStu.CmdStaus = eCmdStatus.Free
        '命令原本的读写状态清除，开始判定建链状态
        WaitEnd()
        ' An &HE1 frame carries two 32-bit big-endian counters in bytes 2–5 and 6–9. They are
        ' shown to the user, and the sequence dispatch below is skipped entirely, as it is for
        ' &HE2.
        If mByte(1) = &HE1 Then
            '建链反馈
            Dim tmpPackSize As Long, tmpPackCount As Long

            ' Bytes are assembled most significant first. For example, 00 01 02 03 gives 1*&H10000
            ' + 2*&H100 + 3 = 66051. CLng on each byte keeps the products in Long; without it, a
            ' high byte of 128 or more times &H1000000 would overflow Integer.
            tmpPackSize = CLng(mByte(2)) * &H1000000 + CLng(mByte(3)) * &H10000 + CLng(mByte(4)) * &H100 + mByte(5)
            tmpPackCount = CLng(mByte(6)) * &H1000000 + CLng(mByte(7)) * &H10000 + CLng(mByte(8)) * &H100 + mByte(9)

            gMsgOK("Package:" & CStr(tmpPackSize) & ",Frame:" & CStr(tmpPackCount), "Message")
            Exit Sub
        ElseIf mByte(1) = &HE2 Then
            '擦写
            gMsgOK("clear OK", "Message")
            Exit Sub
        End If

        ' Special addressing commands are handled in this block, and the method exits after it, so
        ' the ordinary-command Select further down never sees them.
        If CurStu.isSpecialCmd Then
            '特殊的命令
            Select Case CurStu.CurrCmd
                ' Terminate is answered twice. On the first reply, ExeCount goes from 0 to 1 and
                ' Terminate is resent. On the second reply, ExeCount returns to 0, and one of two
                ' things happens. If BeginAssign is set, it is cleared and a pending assignment
                ' starts with Initialise. Otherwise the progress UI is hidden, and unless the run
                ' was cancelled, the assign form is notified and a status scan of all addresses
                ' begins.
                Case eDaLiSpecialCmdAddr.Terminate_Addr
                    If CurStu.ExeCount = 0 Then
                        '本指令可能会重复发送多次,这时需判定!
                        CurStu.ExeCount = 1
                        Dali_Terminate()
                        '结束,整个过程结束!
                    Else
                        CurStu.ExeCount = 0
                        If (CurStu.BeginAssign = True) Then
                            CurStu.BeginAssign = False
                            Dali_Initialise(CurStu.addr_)
                        Else
                            Me.Cursor = Cursors.Default
                            TSPB1.Visible = False
                            lblAssignCount.Visible = False
                            If Not (CurStu.Cancel_) Then
                                '不是取消指令，才开始弹出
                                AssignAddressFrm.completePro()
                                CurStu.AssignAddressType = eAssignType.AllAddr_
                                beginScanStatus()
                            End If
                        End If
                    End If
                ' Every branch reads the DTR back with GetDTR_value, so the GetDTR_value case
                ' below can compare it with CurStu.DTR_. The &H80 goal reads from the short
                ' address held in txtDeviceShortAddr.Tag, which must convert with CByte; the other
                ' goals use CurStu.addr_.
                Case eDaLiSpecialCmdAddr.SaveToDTR_Addr
                    If CurStu.cmdFinal = &H80 Then
                        '读ShortAddr
                        DaLiCommandExe(CByte(txtDeviceShortAddr.Tag), eDaLiCmd.GetDTR_value, eDaLiCmdType.DaLi_Command, True, False, 0)
                    ElseIf CurStu.cmdFinal = eDaLiCmd.AddScene_ Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.GetDTR_value, eDaLiCmdType.DaLi_Command, True, False, 0)
                    Else
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.GetDTR_value, eDaLiCmdType.DaLi_Command, True, False, 0)
                    End If
                ' Initialise is sent twice, as Terminate is. After the second reply, an &HB9 goal
                ' leads into ScanDeviceAddrPro, and any other goal continues the assignment with
                ' Randomise.
                Case eDaLiSpecialCmdAddr.Initialise_
                    If CurStu.ExeCount = 0 Then
                        CurStu.ExeCount += 1
                        Dali_Initialise(CurStu.addr_)
                    Else
                        CurStu.ExeCount = 0
                        If CurStu.cmdFinal = &HB9 Then
                            ScanDeviceAddrPro()
                        Else
                            Dali_Random()
                        End If
                    End If
                ' Randomise is repeated once as well. After that, the search starts by sending the
                ' high byte of pCurSearchAddr2.
                Case eDaLiSpecialCmdAddr.Randomise_
                    If CurStu.ExeCount = 0 Then
                        CurStu.ExeCount += 1
                        Dali_Random()
                    Else
                        CurStu.ExeCount = 0
                        Dali_SearchAddrH(pCurSearchAddr2)
                    End If
                ' Compare decides the search step, and Cancel_ aborts with Terminate. Without a
                ' reply, Compare is resent while ExeCount is below 2, so up to three Compares go
                ' out (ExeCount 0, 1, 2) before silence is taken as the final answer.
                Case eDaLiSpecialCmdAddr.Compare_
                    If CurStu.Cancel_ Then
                        CurStu.ExeCount = 0
                        Dali_Terminate()
                        Exit Sub
                    ElseIf Not (CurStu.DaliIsReturn) Then
                        If CurStu.ExeCount < 2 Then
                            CurStu.ExeCount += 1
                            Dali_Compare()
                            Exit Sub
                        End If
                    End If
                    '收到返回值，或者尝试2次没有收到返回值
                    CurStu.ExeCount = 0
                    ' A 255 reply means a device answered. pCurSearchAddr1 serves as the lower
                    ' bound, pCurSearchAddr2 as the address being tried, and pCurSearchAddr3 as
                    ' the upper bound of the current round.
                    If (CurStu.DaliIsReturn) And (CurStu.DaliReturn = 255) Then
                        '搜索地址比自己小，搜索地址上限需要右移
                        If pCurSearchAddr1 >= pCurSearchAddr2 Then
                            '最大值 已经是最小地址了，最大值已经确认无重复了,直接赋值
                            If getFreeAddr(pProgramAddr) Then
                                CurStu.ExeCount = 0
                                Dali_ProgramAddr(CByte(pProgramAddr))
                            Else
                                CurStu.ExeCount = 0
                                Dali_Terminate()
                            End If
                        Else
                            '搜索范围还可以再缩小
                            CaclSearchRandom(-1) ':取二个随机值中的最大的那个
                            ' CaclSearchRandom(-1) is applied before the next try. Each new try
                            ' repeats the SearchAddrH → SearchAddrM → SearchAddrL → Compare chain
                            ' through the cases below.
                            Dali_SearchAddrH(pCurSearchAddr2)
                        End If
                    ElseIf (pCurSearchAddr1 >= pCurSearchAddr3) Then
                        '最大值已经是本轮扫描时的最大值,最小地址已经返回过255
                        If pCurSearchAddr3 >= 16777215 Then
                            CurStu.ExeCount = 0
                            Dali_Terminate()
                        Else
                            pCurSearchAddr1 = pCurSearchAddr3 + 1
                            pCurSearchAddr3 = 16777215
                            CaclSearchRandom(0) ':0表示正常的查找过程
                            Dali_SearchAddrH(pCurSearchAddr2)
                        End If
                    Else
                        '无返回值的情况下,右移到下一个地址上
                        '移动1 个位置
                        pCurSearchAddr1 = pCurSearchAddr2 + 1
                        ' Silence moves the lower bound just past the tried address before
                        ' recomputing. For example, trying 5000 with no answer makes the range
                        ' start at 5001.
                        CaclSearchRandom(0) ':表示正常的查找过程
                        Dali_SearchAddrH(pCurSearchAddr2)
                    End If
                ' WithDraw is sent twice. Afterwards, if the lower bound is under &HFFFFFF and
                ' pProgramAddr is still below cst_ScanMax, the bounds reset to the full range
                ' 0..&HFFFFFF and a new search starts; otherwise Terminate ends the procedure.
                ' Each pass of this loop handles one device.
                Case eDaLiSpecialCmdAddr.WithDraw_
                    If CurStu.ExeCount = 0 Then
                        CurStu.ExeCount += 1
                        Dali_WithDraw()
                    Else
                        CurStu.ExeCount = 0
                        If (pCurSearchAddr1 < &HFFFFFF) And (pProgramAddr < cst_ScanMax) Then
                            '移动 1 个位置，预备搜索下一个
                            pCurSearchAddr1 = 0
                            pCurSearchAddr3 = &HFFFFFF
                            CaclSearchRandom(0) ':正常的查找过程
                            Dali_SearchAddrH(pCurSearchAddr2)
                        Else
                            Dali_Terminate()
                        End If
                    End If
                ' The search replies chain H → M → L → Compare. The resend branch runs only while
                ' ExeCount is negative, adding one resend per step (−2 gives two resends), so at
                ' ExeCount 0 each byte goes out once. Only the SearchAddrH step checks Cancel_.
                Case eDaLiSpecialCmdAddr.SearchAddrH
                    If CurStu.Cancel_ Then
                        CurStu.ExeCount = 0
                        Dali_Terminate()
                        Exit Sub
                    End If
                    If CurStu.ExeCount < 0 Then
                        CurStu.ExeCount += 1
                        Dali_SearchAddrH(pCurSearchAddr2)
                        Exit Sub
                    Else
                        CurStu.ExeCount = 0
                        Dali_SearchAddrM(pCurSearchAddr2)
                    End If
                Case eDaLiSpecialCmdAddr.SearchAddrM
                    If CurStu.ExeCount < 0 Then
                        CurStu.ExeCount += 1
                        Dali_SearchAddrM(pCurSearchAddr2)
                        Exit Sub
                    Else
                        CurStu.ExeCount = 0
                        Dali_SearchAddrL(pCurSearchAddr2)
                    End If
                Case eDaLiSpecialCmdAddr.SearchAddrL
                    If CurStu.ExeCount < 0 Then
                        CurStu.ExeCount += 1
                        Dali_SearchAddrL(pCurSearchAddr2)
                        Exit Sub
                    Else
                        CurStu.ExeCount = 0
                        CurStu.ExeCount = 0
                        Dali_Compare()

                    End If
                ' ProgramAddr is sent twice using CByte(pProgramAddr), so pProgramAddr must be
                ' within 0..255 here. Then VerifyShortAddr is issued for that same address.
                Case eDaLiSpecialCmdAddr.ProgramAddr_
                    '需要加入写入的限制,说明:写入时有二个状态,一个是发送特定的指令,另一个是发送写入值addr=255
                    If CurStu.ExeCount = 0 Then
                        CurStu.ExeCount += 1
                        Dali_ProgramAddr(CByte(pProgramAddr))
                    Else
                        CurStu.ExeCount = 0
                        DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.VerifyShortAddr, CByte(pProgramAddr), eDaLiCmdType.DaLi_Command, True, False)
                    End If
                ' Three flows share VerifyShortAddr and are told apart by cmdFinal and isScan: an
                ' &HA9 goal is the assignment loop, isScan is the address scan, and an &H80 goal
                ' checks whether a target short address is already taken.
                Case eDaLiSpecialCmdAddr.VerifyShortAddr
                    '命令返回了数据?
                    If CurStu.cmdFinal = &HA9 Then
                        ' Only a 255 reply lists the device, updates the visible count and
                        ' advances pProgramAddr. If there is no such reply, pProgramAddr stays
                        ' unchanged. WithDraw follows in both cases.
                        If (CurStu.DaliIsReturn) And (CurStu.DaliReturn = 255) Then
                            pAssignCount += 1
                            lblAssignCount.Text = "Assigned:" & CStr(pAssignCount)
                            addDevice(CByte(pProgramAddr), "", "", "", False)
                            If Not (lblAssignCount.Visible) Then lblAssignCount.Visible = True
                            pProgramAddr += 1

                        End If
                        CurStu.ExeCount = 0
                        Dali_WithDraw()
                        Exit Sub
                    End If
                    ' In the address scan, a reply adds the device at pCurAddrIndex and moves on.
                    ' Silence is retried through pCurFindIndex going 0 → 1 → 2, so each address
                    ' gets three attempts before it is skipped. scanDeviceAddr then sends the next
                    ' query.
                    If CurStu.isScan Then
                        If CurStu.DaliIsReturn Then
                            addDevice(pCurAddrIndex, "", "", "", False)
                            pCurAddrIndex += 1
                            pCurFindIndex = 0
                        Else
                            If pCurFindIndex < 2 Then
                                pCurFindIndex += 1
                            Else
                                pCurAddrIndex += 1
                                pCurFindIndex = 0
                            End If
                        End If
                        scanDeviceAddr()
                    Else
                        ' Under the &H80 goal, a reply means some device already answers at
                        ' CurStu.DTR_, so the change is refused. Silence lets Dali_UpdateAddrPro
                        ' move CurStu.addr_ to that address.
                        If (CurStu.cmdFinal = &H80) Then
                            If CurStu.DaliIsReturn Then
                                gMsgErr("The address '" & CStr(CurStu.DTR_) & "' already exists", "Message")
                            Else
                                Dali_UpdateAddrPro(CurStu.addr_, CurStu.DTR_)
                            End If
                        End If
                    End If
            End Select
            Exit Sub '说明,当前的命令为特殊命令时,不调用下面的几个动作!
        End If

        ' For ordinary commands, most writes are sent twice: the first reply resends with ExeCount
        ' 1, and the second reply completes the step. Reads use cmdFinal to tell which chain step
        ' they belong to.
        Select Case CurStu.CurrCmd
            ' The first reply resends the reset, and the second reply reports OK.
            Case eDaLiCmd.Reset_dimming
                If CurStu.ExeCount = 0 Then
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.Reset_dimming, eDaLiCmdType.DaLi_Command, False, False, 0)
                Else
                    gMsgOK("OK", "Message")
                End If
            ' The DTR_as_ stores form a write chain. Each is sent twice, then the next update
            ' routine is started: PowerOn leads to updateInitFailedDimValuePro, Failure to
            ' updateInitFadeTimeValuePro, FadeTime to updateInitFadeRateValuePro, FadeRate to
            ' updateInitMinDimValuePro, and Min to updateInitMaxDimValuePro. Max closes the chain
            ' with OK, so the order of these calls fixes the order of the writes.
            Case eDaLiCmd.DTR_as_MaxValue_
                If CurStu.ExeCount > 0 Then
                    CurStu.ExeCount = 0
                    Me.Cursor = Cursors.Default
                    gMsgOK("OK", "Message")
                Else
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_MaxValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                End If
            Case eDaLiCmd.DTR_as_MinValue_
                If CurStu.ExeCount > 0 Then
                    CurStu.ExeCount = 0
                    updateInitMaxDimValuePro()
                Else
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_MinValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                End If
            Case eDaLiCmd.DTR_as_FailureValue_
                If CurStu.ExeCount > 0 Then
                    CurStu.ExeCount = 0
                    updateInitFadeTimeValuePro()
                Else
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_FailureValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                End If
            Case eDaLiCmd.DTR_as_PowerOnValue_
                If CurStu.ExeCount > 0 Then
                    CurStu.ExeCount = 0
                    updateInitFailedDimValuePro()
                Else
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_PowerOnValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                End If
            Case eDaLiCmd.DTR_as_FadeTime_
                If CurStu.ExeCount > 0 Then
                    CurStu.ExeCount = 0
                    updateInitFadeRateValuePro()
                Else
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_FadeTime_, eDaLiCmdType.DaLi_Command, False, True, 0)
                End If
            Case eDaLiCmd.DTR_as_FadeRate_
                If CurStu.ExeCount > 0 Then
                    CurStu.ExeCount = 0
                    updateInitMinDimValuePro()
                Else
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_FadeRate_, eDaLiCmdType.DaLi_Command, False, True, 0)
                End If
            ' Scene add and delete only act during a scene scan. Each scene command goes out
            ' twice, then CurStu.Index advances and scanSceneUpdate handles the next scene.
            ' CByte(Index) needs Index within 0..255.
            Case eDaLiCmd.AddScene_
                If CurStu.isScan Then
                    If CurStu.ExeCount = 0 Then
                        CurStu.ExeCount += 1
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.AddScene_, eDaLiCmdType.DaLi_Command, False, True, CByte(CurStu.Index))
                    Else
                        CurStu.ExeCount = 0
                        CurStu.Index += 1
                        scanSceneUpdate()
                    End If
                End If
            Case eDaLiCmd.DelScene_
                If CurStu.isScan Then
                    If CurStu.ExeCount = 0 Then
                        CurStu.ExeCount += 1
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.DelScene_, eDaLiCmdType.DaLi_Command, False, True, CByte(CurStu.Index))
                    Else
                        CurStu.ExeCount = 0
                        CurStu.Index += 1
                        scanSceneUpdate()
                    End If
                End If
            ' Each group index is sent twice, once from each branch. With ExeCount 0, it becomes 1
            ' and AddGroupPro resends the current index. The next reply resets ExeCount,
            ' increments Index and sends the next group. The loop stops after the second send for
            ' Index 15, so groups 0 to 15 are covered.
            Case eDaLiCmd.AddGroup_, eDaLiCmd.DelGroup_
                If CurStu.ExeCount > 0 Then
                    CurStu.ExeCount = 0
                    If CurStu.Index >= 15 Then
                        Me.Cursor = Cursors.Default
                        gMsgOK("OK", "Message")
                    Else
                        CurStu.Index += 1
                        AddGroupPro()
                    End If
                Else
                    CurStu.ExeCount += 1
                    AddGroupPro()
                End If
            ' The address update is sent twice. A cmdTop of &HA9 continues the assignment with
            ' AssignAddressPro(0); otherwise the user is told to rescan.
            Case eDaLiCmd.UpdateDTR_asAddr
                If CurStu.ExeCount = 1 Then
                    CurStu.ExeCount = 0
                    If CurStu.cmdTop = &HA9 Then
                        AssignAddressPro(0)
                    Else
                        gMsgOK("The device short address has be changed. Please re-scan the devices.", "Message")
                    End If
                Else
                    CurStu.ExeCount += 1
                    DaLiCommandExe(CurStu.addr_, eDaLiCmd.UpdateDTR_asAddr, eDaLiCmdType.DaLi_Command, False, False, 0)
                End If
            ' During a status scan, pCurRowIndex advances whether or not a reply came, so each
            ' query consumes one row. Outside a scan, the reply goes to the selected row and to
            ' showStatus, and silence changes nothing.
            Case eDaLiCmd.GetStatus
                If CurStu.isScan Then
                    If CurStu.DaliIsReturn Then
                        If dgDevice.Rows.Count > 0 Then
                            dgDevice.Rows(pCurRowIndex).Cells(1).Value = statusSimple(CurStu.DaliReturn)
                        End If
                    End If
                    pCurRowIndex += 1
                    pCurFindIndex = 0
                    scanDeviceStatus()
                Else
                    If CurStu.DaliIsReturn Then
                        If dgDevice.CurrentRow IsNot Nothing Then
                            dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(1).Value = statusSimple(CurStu.DaliReturn)
                        End If
                        showStatus(CurStu.DaliReturn)
                    End If
                End If
            Case eDaLiCmd.GetVersionNumber
                ' Under the &H8001 goal, the version reply marks the device Connected, refreshes
                ' the controls, sets readUsbData and starts both read timers, so polling starts
                ' only after this reply.
                If CurStu.cmdFinal = &H8001 Then
                    CurStu.CmdStaus = eCmdStatus.Free
                    CurStu.DevStatus = eDevStatus.Connected
                    SetCtlStu()
                    refreshStatus(True)
                    TimerRead.Enabled = True
                    CurStu.readUsbData = True
                    TimerReadCash.Enabled = True
                    TimContent.Tag = ""
                ElseIf CurStu.cmdFinal = eCmdFinal.readPara Then
                    ' readPara starts the parameter read chain: version → current level → power-on
                    ' → failure → fade time/rate → min → max → physical min. Each reply fills its
                    ' box and requests the next value. Only the physical-min reply ends with OK,
                    ' and any missing reply stops the chain with Fail.
                    If CurStu.DaliIsReturn Then
                        ' Clearing and refreshing the box and then sleeping cst_SendSize
                        ' milliseconds makes it visibly blank before the new value appears, so an
                        ' unchanged value still shows as re-read. The sleep blocks the UI thread
                        ' for that time.
                        txtEdition.Text = ""
                        txtEdition.Refresh()
                        Thread.Sleep(cst_SendSize)
                        txtEdition.Text = CStr(CurStu.DaliReturn)
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.ValueCurrent_, eDaLiCmdType.DaLi_Command, True, True, 0)
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.GetDTR_value
                If CurStu.cmdFinal = &H80 Then
                    ' Under the &H80 goal, the readback is accepted when it equals DTR_*2+1 (DTR_
                    ' 5 expects 11), or when both are 255; UpdateDTR_asAddr is then sent. A
                    ' mismatch during assignment (cmdTop &HA9) moves on with AssignAddressPro(0)
                    ' instead of reporting failure.
                    If (CurStu.DTR_ * 2 + 1 = CurStu.DaliReturn) Or (CurStu.DTR_ = 255 And CurStu.DaliReturn = 255) Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.UpdateDTR_asAddr, eDaLiCmdType.DaLi_Command, False, False, 0)
                    ElseIf CurStu.cmdTop = &HA9 Then
                        AssignAddressPro(0)
                    Else
                        gMsgErr("The operation failed.", "Message")
                    End If
                ElseIf CurStu.cmdFinal = eDaLiCmd.AddScene_ Then
                    ' For a scene, the readback may equal DTR_ or be one below it; for example,
                    ' DTR_ 100 accepts 100 or 99.
                    If CurStu.DaliIsReturn And (CurStu.DTR_ = CurStu.DaliReturn Or CurStu.DTR_ = CurStu.DaliReturn + 1) Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.AddScene_, eDaLiCmdType.DaLi_Command, False, True, CByte(CurStu.Index))
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Write DTR Err", "Message")
                    End If
                ElseIf CurStu.cmdFinal = eCmdFinal.UpdatePowerOnLevel_Ok1 Then
                    ' Each parameter goal requires the DTR to hold exactly DTR_ before the
                    ' matching DTR_as_ store is sent. A mismatch restores the cursor and stops the
                    ' write chain.
                    If CurStu.DaliIsReturn And CurStu.DTR_ = CurStu.DaliReturn Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_PowerOnValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Write DTR Err", "Message")
                    End If
                ElseIf CurStu.cmdFinal = eCmdFinal.UpdateFailerLevel_Ok2 Then
                    If CurStu.DaliIsReturn And CurStu.DTR_ = CurStu.DaliReturn Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_FailureValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Write DTR Err", "Message")
                    End If
                ElseIf CurStu.cmdFinal = eCmdFinal.UpdateFadetime_Ok3 Then
                    If CurStu.DaliIsReturn And CurStu.DTR_ = CurStu.DaliReturn Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_FadeTime_, eDaLiCmdType.DaLi_Command, False, True, 0)
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Write DTR Err", "Message")
                    End If
                ElseIf CurStu.cmdFinal = eCmdFinal.UpdateFadeRate_Ok4 Then
                    If CurStu.DaliIsReturn And CurStu.DTR_ = CurStu.DaliReturn Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_FadeRate_, eDaLiCmdType.DaLi_Command, False, True, 0)
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Write DTR Err", "Message")
                    End If
                ElseIf CurStu.cmdFinal = eCmdFinal.UpdateMinLevel_Ok5 Then
                    If CurStu.DaliIsReturn And CurStu.DTR_ = CurStu.DaliReturn Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_MinValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Write DTR Err", "Message")
                    End If
                ElseIf CurStu.cmdFinal = eCmdFinal.UpdatePhMaxLevel_Ok6 Then
                    If CurStu.DaliIsReturn And CurStu.DTR_ = CurStu.DaliReturn Then
                        CurStu.ExeCount = 0
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.DTR_as_MaxValue_, eDaLiCmdType.DaLi_Command, False, True, 0)
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Write DTR Err", "Message")
                    End If
                End If
            Case eDaLiCmd.GetDeviceType
                ' The device-type scan writes column 3 of row pCurRowIndex and then advances. The
                ' write is gated on CurrentRow existing, but the row written is pCurRowIndex.
                If CurStu.isScan Then
                    If CurStu.DaliIsReturn Then
                        If dgDevice.CurrentRow IsNot Nothing Then
                            dgDevice.Rows(pCurRowIndex).Cells(3).Value = getDeviceTypeDesc(CStr(CurStu.DaliReturn))
                        End If
                    End If
                    pCurRowIndex += 1
                    pCurFindIndex = 0
                    scanDeviceType()
                End If
            Case eDaLiCmd.ValuePhyscMin_
                If CurStu.cmdFinal = eCmdFinal.readPara Then
                    If CurStu.DaliIsReturn Then
                        txtMinPhyscDimValue.Text = ""
                        txtMinPhyscDimValue.Refresh()
                        Thread.Sleep(cst_SendSize)
                        ' Levels are shown as a percentage of 254, so 127 shows 50 and 254 shows
                        ' 100. CByte rounds the quotient to a whole number.
                        txtMinPhyscDimValue.Text = CStr(CByte(CurStu.DaliReturn / 254 * 100))
                        Me.Cursor = Cursors.Default
                        gMsgOK("OK", "Message")
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.ValueCurrent_
                If CurStu.cmdFinal = eCmdFinal.readPara Then
                    If CurStu.DaliIsReturn Then
                        txtCurDimValue.Text = ""
                        txtCurDimValue.Refresh()
                        Thread.Sleep(cst_SendSize)
                        txtCurDimValue.Text = CStr(CByte(CurStu.DaliReturn / 254 * 100))
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.ValuePowerUp_, eDaLiCmdType.DaLi_Command, True, True, 0)
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.ValueMax_
                If CurStu.cmdFinal = eCmdFinal.readPara Then
                    If CurStu.DaliIsReturn Then
                        txtMaxDimValue.Text = ""
                        txtMaxDimValue.Refresh()
                        Thread.Sleep(cst_SendSize)
                        txtMaxDimValue.Text = CStr(CByte(CurStu.DaliReturn / 254 * 100))
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.ValuePhyscMin_, eDaLiCmdType.DaLi_Command, True, True, 0)
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.ValueMin_
                If CurStu.cmdFinal = eCmdFinal.readPara Then
                    If CurStu.DaliIsReturn Then
                        txtMinDimValue.Text = ""
                        txtMinDimValue.Refresh()
                        Thread.Sleep(cst_SendSize)
                        txtMinDimValue.Text = CStr(CByte(CurStu.DaliReturn / 254 * 100))
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.ValueMax_, eDaLiCmdType.DaLi_Command, True, True, 0)
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.ValuePowerUp_
                If CurStu.cmdFinal = eCmdFinal.readPara Then
                    If CurStu.DaliIsReturn Then
                        txtPowerOnDimValue.Text = ""
                        txtPowerOnDimValue.Refresh()
                        Thread.Sleep(cst_SendSize)
                        txtPowerOnDimValue.Text = CStr(CByte(CurStu.DaliReturn / 254 * 100))
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.ValueFailuer_, eDaLiCmdType.DaLi_Command, True, True, 0)
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.ValueFailuer_
                If CurStu.cmdFinal = eCmdFinal.readPara Then
                    If CurStu.DaliIsReturn Then
                        txtFailedDimValue.Text = ""
                        txtFailedDimValue.Refresh()
                        Thread.Sleep(cst_SendSize)
                        txtFailedDimValue.Text = CStr(CByte(CurStu.DaliReturn / 254 * 100))
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.FadeTimeRate_, eDaLiCmdType.DaLi_Command, True, True, 0)
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.FadeTimeRate_
                If CurStu.cmdFinal = eCmdFinal.readPara Then
                    If CurStu.DaliIsReturn Then
                        txtFadeTime.Text = ""
                        txtFadeRate.Text = ""
                        txtFadeTime.Refresh()
                        txtFadeRate.Refresh()
                        Thread.Sleep(cst_SendSize)
                        ' One byte holds two 4-bit fields: the high nibble goes to the fade time
                        ' box and the low nibble to the fade rate box, each scaled from 0..15 to
                        ' 0..100. For example, 60 (&H3C) gives 3/15*100 = 20 and 12/15*100 = 80.
                        txtFadeTime.Text = CStr(CByte((CurStu.DaliReturn And 240) / 16 / 15 * 100))
                        txtFadeRate.Text = CStr(CByte((CurStu.DaliReturn And 15) / 15 * 100))
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.ValueMin_, eDaLiCmdType.DaLi_Command, True, True, 0)
                    Else
                        gMsgErr("Fail", "Message")
                    End If
                End If
            Case eDaLiCmd.GetScene_
                If CurStu.isScan Then
                    Dim tmpChk As CheckBox
                    Dim tmpTra As TrackBar
                    Dim tmpTxt As TextBox
                    ' The scene controls are looked up in PanScene by name built from
                    ' CurStu.Index. The checkbox and slider updates are skipped when no control
                    ' with that name exists.
                    tmpChk = getCtrlByName("chkScene" & CStr(CurStu.Index), PanScene)
                    tmpTra = getCtrlByName("traScene" & CStr(CurStu.Index), PanScene)
                    ' A 255 reply is handled like no reply: the scene is unchecked and its slider
                    ' set to 0. Other values map 0..254 onto the 0..15 slider; for example, 127
                    ' gives 7.5, which CInt rounds to 8, and the text box then shows
                    ' CInt(8/15*100) = 53.
                    If CurStu.DaliIsReturn And Not (CurStu.DaliReturn = 255) Then
                        If tmpChk IsNot Nothing Then
                            tmpChk.Checked = True
                        End If
                        If tmpTra IsNot Nothing Then
                            tmpTra.Value = CInt(CurStu.DaliReturn / 254 * 15)
                        End If
                    Else
                        If tmpChk IsNot Nothing Then
                            tmpChk.Checked = False
                        End If
                        If tmpTra IsNot Nothing Then
                            tmpTra.Value = 0
                        End If
                    End If
                    tmpTxt = getCtrlByName("txtScene" & CStr(CurStu.Index), PanScene)
                    If tmpTxt IsNot Nothing Then
                        tmpTxt.Text = CStr(CInt(tmpTra.Value / 15 * 100))
                    End If
                    CurStu.Index += 1
                    scanSceneRead()
                End If
            ' Group membership arrives in two bytes, groups 0–7 and then 8–15. In a scan, the
            ' first byte waits in CurStu.Group0_7 until the second arrives. A device that gives no
            ' first reply is skipped, and the scan ends with showGroupList once Index reaches
            ' cst_ScanMax.
            Case eDaLiCmd.GetGroup0_7
                If CurStu.DaliIsReturn Then
                    If CurStu.isScan Then
                        CurStu.Group0_7 = CurStu.DaliReturn
                        ScanGroup8_15()
                    Else
                        showGroupMsg(CurStu.DaliReturn, True)
                        DaLiCommandExe(CurStu.addr_, eDaLiCmd.GetGroup8_15, eDaLiCmdType.DaLi_Command, True, False, 0)
                    End If
                Else
                    If CurStu.isScan Then
                        CurStu.Index += 1
                        If CurStu.Index >= cst_ScanMax Then
                            showGroupList()
                            Me.Cursor = Cursors.Default
                        Else
                            ScanGroup0_7()
                        End If
                    Else
                        Me.Cursor = Cursors.Default
                        gMsgErr("Err", "Message")
                    End If
                End If
            Case eDaLiCmd.GetGroup8_15
                If CurStu.DaliIsReturn Then
                    If CurStu.isScan Then
                        ' Both bytes are recorded together for device Index, which CByte limits to
                        ' 0..255, and the scan moves on. A missing second reply stops with Err
                        ' rather than skipping the device.
                        AddDeviceRec(CByte(CurStu.Index), CurStu.Group0_7, CurStu.DaliReturn)
                        CurStu.Index += 1
                        If CurStu.Index >= cst_ScanMax Then
                            showGroupList()
                            Me.Cursor = Cursors.Default
                        Else
                            ScanGroup0_7()
                        End If
                    Else
                        showGroupMsg(CurStu.DaliReturn, False)
                        Me.Cursor = Cursors.Default
                        gMsgOK("OK", "Message")
                    End If
                Else
                    Me.Cursor = Cursors.Default
                    gMsgErr("Err", "Message")
                End If
        End Select
    End Sub
End Class
