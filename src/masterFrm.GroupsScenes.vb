' Drives the form's address-assignment, brightness, group, scene and status panels for DALI
' lighting devices. Button handlers check the connection and a target address, then pass commands
' to DaLiCommandExe, DaLiCommandSpecialExe or Dali_Initialise. Multi-step jobs (group download,
' group refresh, scene update, scene read) share state through CurStu: the handler resets Index,
' ExeCount and addr_, then calls a per-step routine that acts on the item numbered CurStu.Index.
' Group query results are stored in pRecCllt and turned into per-group device lists for dgGroup.
' Track bars and text boxes are kept in step through control lookups by name, which convert slider
' positions to percentages and back.
Imports System.IO.Ports

Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

    Private Sub tsbtnAssignAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnAssignAddress.Click


        ' The assignment counter is reset before the dialog opens, so each assignment session
        ' starts counting from zero.
        pAssignCount = 0
        ' Any runtime error raised while the dialog is open jumps to Handle and ends the handler
        ' silently, so no exception reaches the form.
        On Error GoTo Handle
        AssignAddressFrm.ShowDialog()
Handle:

    End Sub

    Private Sub btnSrc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrc.Click

        With CurStu
            ' Nothing is sent while the device link is down; the user only sees a message.
            If .DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub

            ' The assignment type is set to all addresses before the scan, and scanDeviceList
            ' reads it through CurStu.
            .AssignAddressType = eAssignType.AllAddr_
            scanDeviceList()
        End With
    End Sub
    ''' <summary>
    ''' Prepares the same 0xB9 query as scanDeviceList but leaves CurStu.addr_ unchanged and always
    ''' passes 0 to Dali_Initialise.
    ''' </summary>
    Sub scanDeviceBeforeAssign()
        With CurStu
            .cmdTop = &HB9
            .cmdFinal = &HB9


            ' ExeCount and BeginAssign are cleared so the scan starts from a fresh step count with
            ' assignment not yet begun.
            .ExeCount = 0
            .BeginAssign = False


            '0xB9  查询所有负载的存在、丢失或地址冲突状态

            Dali_Initialise(0)

        End With


    End Sub
    ''' <summary>
    ''' Starts a full device scan from short address 0; addr_ is reset here so Dali_Initialise and
    ''' any later steps begin from the first address.
    ''' </summary>
    Private Sub scanDeviceList()
        With CurStu
            .cmdTop = &HB9
            .cmdFinal = &HB9

            .ExeCount = 0
            .addr_ = 0
            .BeginAssign = False


            '0xB9  查询所有负载的存在、丢失或地址冲突状态

            Dali_Initialise(.addr_)

        End With
    End Sub

    Private Sub AssignAddressToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AssignAddressToolStripMenuItem.Click
        pAssignCount = 0
        AssignAddressFrm.ShowDialog()
    End Sub

    Private Sub txtDeviceShortAddr_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDeviceShortAddr.TextChanged

    End Sub

    Private Sub tbBrightness_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBrightness.Scroll
        ' The slider runs in tenths, so the label shows Value × 10 percent; e.g. Value 7 gives
        ' 70%. The label is updated before the connection check, so it follows the slider even
        ' when nothing is sent.
        lblBrightness.Text = CByte(tbBrightness.Value / (10 - 0) * 100) & "%"

        If CurStu.DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub
        Dim tTargetAddr As Byte

        If CheckAddr(tTargetAddr) = False Then Exit Sub

        ' Scales the tenths position onto the 0–254 level range; e.g. Value 7 gives 7/10×254 =
        ' 177.8, which Math.Round turns into 178.
        DaLiCommandExe(tTargetAddr, Math.Round(tbBrightness.Value / 10 * 254), eDaLiCmdType.Brightness_value, False, False, 0)
    End Sub
    ''' <summary>
    ''' Works out the target address from the unicast, broadcast or multicast radio buttons and
    ''' returns it through tAddr. It returns False after showing a message when the input is
    ''' invalid. If no radio button is checked, tAddr keeps its incoming value and the result is
    ''' True.
    ''' </summary>
    Private Function CheckAddr(ByRef tAddr As Byte) As Boolean
        CheckAddr = False
        Dim tTmp As Integer
        If rdbUnicast.Checked Then
            ' Checks run in order: something must be selected, the text must be numeric, and the
            ' number must be a short address from 0 to 63.
            If cboUniAddr.SelectedIndex = -1 Then gMsgErr("Select the 'Unicast(Addr)' please!", "Message") : Exit Function
            If Not IsNumeric(cboUniAddr.Text) Then gMsgErr("Invalid Unicase(Addr)", "Message") : Exit Function
            tTmp = CType(cboUniAddr.Text, Integer)
            If tTmp > 63 Or tTmp < 0 Then gMsgErr("Invalid Unicase(Addr)[0-63]", "Message") : Exit Function
            tAddr = CByte(cboUniAddr.Text)

        ElseIf rdbBroadcast.Checked Then
            ' Broadcast uses the all-ones address byte.
            tAddr = &HFFS
        ElseIf rdbMultcast.Checked Then
            If cboGrpNo.SelectedIndex = -1 Then gMsgErr("Select the 'Multcast(Group No.)' please!", "Message") : Exit Function
            If Not IsNumeric(cboGrpNo.Text) Then gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message") : Exit Function
            tTmp = CType(cboGrpNo.Text, Integer)
            If tTmp > 15 Or tTmp < 0 Then gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message") : Exit Function

            ' Puts the group number in bits 1–4 above a leading 1 bit and sets the lowest bit;
            ' e.g. group 5 gives &H80 + 10 + 1 = &H8B (139).
            tAddr = &H80 + (CByte(cboGrpNo.Text) * 2) + 1
        End If
        CheckAddr = True
    End Function

    Private Sub btnBrightnessAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrightnessAdd.Click
        ' Steps up one tenth but never past Maximum, then sends the new level the same way the
        ' Scroll handler does.
        If tbBrightness.Value < tbBrightness.Maximum Then tbBrightness.Value += 1
        lblBrightness.Text = CByte(tbBrightness.Value / (10 - 0) * 100) & "%"

        If CurStu.DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub
        Dim tTargetAddr As Byte

        If CheckAddr(tTargetAddr) = False Then Exit Sub

        DaLiCommandExe(tTargetAddr, Math.Round(tbBrightness.Value / 10 * 254), eDaLiCmdType.Brightness_value, False, False, 0)
    End Sub

    Private Sub btnBrightnessReduce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrightnessReduce.Click
        ' Steps down one tenth but never below Minimum.
        If tbBrightness.Value > tbBrightness.Minimum Then tbBrightness.Value -= 1
        lblBrightness.Text = CByte(tbBrightness.Value / (10 - 0) * 100) & "%"
        If CurStu.DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub
        Dim tTargetAddr As Byte

        If CheckAddr(tTargetAddr) = False Then Exit Sub

        DaLiCommandExe(tTargetAddr, Math.Round(tbBrightness.Value / 10 * 254), eDaLiCmdType.Brightness_value, False, False, 0)

    End Sub

    Private Sub btnDownloadGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadGroup.Click

        With CurStu
            If .DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub

            If dgDevice.CurrentRow Is Nothing Then gMsgErr("Please select the record in the device list box on the left.", "Message") : Exit Sub

            Me.Cursor = Cursors.WaitCursor
            ' The download starts at group 0; Index names the group that AddGroupPro handles next.
            .Index = 0
            .ExeCount = 0

            ' The target device's short address comes from the first cell of the selected row in
            ' dgDevice.
            .addr_ = CByte(dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value)
            AddGroupPro()
        End With
    End Sub
    ''' <summary>
    ''' Searches only the direct children of panGroup and ignores case; it returns the first match,
    ''' or Nothing if no control matches.
    ''' </summary>
    Private Function getGroupCtlByName(ByVal mName As String) As Control
        getGroupCtlByName = Nothing
        Dim ctl As Control
        For Each ctl In panGroup.Controls
            If ctl.Name.ToLower = mName.ToLower Then
                getGroupCtlByName = ctl
                Exit Function
            End If
        Next ctl
    End Function
    ''' <summary>
    ''' Handles one group, CurStu.Index. A ticked box sends an add-to-group command and an unticked
    ''' box sends a remove command, each with the group number as the last argument. If no ckbGroupN
    ''' control exists for that index, nothing is sent.
    ''' </summary>
    Private Sub AddGroupPro()
        Dim tCkbGroup As CheckBox = getGroupCtlByName("ckbGroup" & CurStu.Index)
        If tCkbGroup IsNot Nothing Then
            If tCkbGroup.Checked Then
                DaLiCommandExe(CurStu.addr_, eDaLiCmd.AddGroup_, eDaLiCmdType.DaLi_Command, False, True, CurStu.Index)
            Else
                DaLiCommandExe(CurStu.addr_, eDaLiCmd.DelGroup_, eDaLiCmdType.DaLi_Command, False, True, CurStu.Index)
            End If
        End If
    End Sub
    Private Sub btnReadGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadGroup.Click
        With CurStu
            If .DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub
            If dgDevice.CurrentRow Is Nothing Then gMsgErr("Please select the record in the device list box on the left.", "Message") : Exit Sub
            ' The boxes are cleared first so ticks left from an earlier device do not stay on
            ' screen while the new answer is awaited.
            ClearGroupValue()
            Me.Cursor = Cursors.WaitCursor
            .Index = 0
            .addr_ = CByte(dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value)


            ' Only the query for groups 0–7 is sent here; the other half is requested through
            ' GetGroup8_15.
            DaLiCommandExe(.addr_, eDaLiCmd.GetGroup0_7, eDaLiCmdType.DaLi_Command, True, False, 0)

        End With

    End Sub
    ''' <summary>
    ''' Uses CurStu.Index as the device address being queried, not addr_, because the refresh walks
    ''' device addresses starting from Index 0.
    ''' </summary>
    Private Sub ScanGroup0_7()
        DaLiCommandExe(CByte(CurStu.Index), eDaLiCmd.GetGroup0_7, eDaLiCmdType.DaLi_Command, True, True, 0)
    End Sub
    Private Sub ScanGroup8_15()
        DaLiCommandExe(CByte(CurStu.Index), eDaLiCmd.GetGroup8_15, eDaLiCmdType.DaLi_Command, True, True, 0)
    End Sub
    ''' <summary>
    ''' Maps each bit of the byte onto one checkbox, with bit 0 as the lowest group of the half;
    ''' e.g. &amp;H05 with mType0to7 True ticks groups 0 and 2 and clears the rest. The integer
    ''' division by the same power of two only turns the masked bit into 0 or 1.
    ''' </summary>
    Private Sub showGroupMsg(ByVal mGroupNo As Byte, ByVal mType0to7 As Boolean)
        If mType0to7 Then
            ckbGroup0.Checked = ((mGroupNo And CInt(2 ^ 0)) \ CInt(2 ^ 0)) <> 0
            ckbGroup1.Checked = ((mGroupNo And CInt(2 ^ 1)) \ CInt(2 ^ 1)) <> 0
            ckbGroup2.Checked = ((mGroupNo And CInt(2 ^ 2)) \ CInt(2 ^ 2)) <> 0
            ckbGroup3.Checked = ((mGroupNo And CInt(2 ^ 3)) \ CInt(2 ^ 3)) <> 0
            ckbGroup4.Checked = ((mGroupNo And CInt(2 ^ 4)) \ CInt(2 ^ 4)) <> 0
            ckbGroup5.Checked = ((mGroupNo And CInt(2 ^ 5)) \ CInt(2 ^ 5)) <> 0
            ckbGroup6.Checked = ((mGroupNo And CInt(2 ^ 6)) \ CInt(2 ^ 6)) <> 0
            ckbGroup7.Checked = ((mGroupNo And CInt(2 ^ 7)) \ CInt(2 ^ 7)) <> 0
        Else
            ckbGroup8.Checked = ((mGroupNo And CInt(2 ^ 0)) \ CInt(2 ^ 0)) <> 0
            ckbGroup9.Checked = ((mGroupNo And CInt(2 ^ 1)) \ CInt(2 ^ 1)) <> 0
            ckbGroup10.Checked = ((mGroupNo And CInt(2 ^ 2)) \ CInt(2 ^ 2)) <> 0
            ckbGroup11.Checked = ((mGroupNo And CInt(2 ^ 3)) \ CInt(2 ^ 3)) <> 0
            ckbGroup12.Checked = ((mGroupNo And CInt(2 ^ 4)) \ CInt(2 ^ 4)) <> 0
            ckbGroup13.Checked = ((mGroupNo And CInt(2 ^ 5)) \ CInt(2 ^ 5)) <> 0
            ckbGroup14.Checked = ((mGroupNo And CInt(2 ^ 6)) \ CInt(2 ^ 6)) <> 0
            ckbGroup15.Checked = ((mGroupNo And CInt(2 ^ 7)) \ CInt(2 ^ 7)) <> 0

        End If
    End Sub
    ''' <summary>
    ''' Unticks all 16 group boxes; btnReadGroup calls it before it sends a query.
    ''' </summary>
    Private Sub ClearGroupValue()
        ckbGroup0.Checked = False
        ckbGroup1.Checked = False
        ckbGroup2.Checked = False
        ckbGroup3.Checked = False
        ckbGroup4.Checked = False
        ckbGroup5.Checked = False
        ckbGroup6.Checked = False
        ckbGroup7.Checked = False

        ckbGroup8.Checked = False
        ckbGroup9.Checked = False
        ckbGroup10.Checked = False
        ckbGroup11.Checked = False
        ckbGroup12.Checked = False
        ckbGroup13.Checked = False
        ckbGroup14.Checked = False
        ckbGroup15.Checked = False
    End Sub
    Private Sub btnRefreshGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshGroup.Click
        With CurStu
            If .DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub


            ' Both the grid and the stored records are cleared so the new scan does not mix with
            ' old results.
            dgGroup.Rows.Clear()

            Me.Cursor = Cursors.WaitCursor
            .Index = 0
            .addr_ = 0
            If pRecCllt IsNot Nothing Then
                pRecCllt.Clear()
            End If
            ScanGroup0_7()

        End With
    End Sub
    ''' <summary>
    ''' Both overloads create pRecCllt on first use, so callers need not set it up first.
    ''' </summary>
    Private Sub AddDeviceRec(ByRef mRec As DeviceRecCls)
        If pRecCllt Is Nothing Then pRecCllt = New Collection
        pRecCllt.Add(mRec)
    End Sub
    Private Sub AddDeviceRec(ByVal mAddr As Byte, ByVal mGroup0_7 As Byte, ByVal mgroup8_15 As Byte)
        If pRecCllt Is Nothing Then pRecCllt = New Collection
        Dim tRec As New DeviceRecCls

        tRec.Addr_ = mAddr
        tRec.Group_0_7 = mGroup0_7
        tRec.Group_8_15 = mgroup8_15
        pRecCllt.Add(tRec)
    End Sub
    ''' <summary>
    ''' Returns a comma-separated list of addresses of the stored devices that belong to the group.
    ''' The two group bytes are joined into one 16-bit mask; e.g. group 10 gives target 1024, and a
    ''' device with Group_8_15 = 4 gives 4 × 256 = 1024, so it matches. Group numbers above 15, or
    ''' no stored records, give an empty string.
    ''' </summary>
    Private Function getDeviceListByGroup(ByVal mGroupNo As Byte) As String
        getDeviceListByGroup = ""
        Dim tStr As String = ""
        Dim tGroup As Integer = 0

        If mGroupNo > 15 Then Exit Function

        Dim tTarget As Integer = CInt(Math.Pow(2, mGroupNo))

        If pRecCllt Is Nothing Then Exit Function
        Dim tRec As DeviceRecCls

        For Each tRec In pRecCllt
            tGroup = tRec.Group_0_7 + tRec.Group_8_15 * 256
            If (tGroup And tTarget) > 0 Then
                ' The comma goes in only between entries, giving text such as "3,7,12".
                tStr = IIf(tStr = "", "", tStr & ",") & tRec.Addr_
            End If
        Next tRec
        getDeviceListByGroup = tStr
    End Function
    Private Sub showGroupList()
        dgGroup.Rows.Clear()

        Dim tStr As String = ""
        Dim tCount As Byte = 0
        ' Turning off the new-row placeholder makes the row just added the last one, so Rows.Count
        ' - 1 points at it.
        dgGroup.AllowUserToAddRows = False

        ' Always builds 16 rows, one per group, including groups with no devices, which show an
        ' empty list.
        For i As Byte = 0 To 15
            tStr = getDeviceListByGroup(i)
            dgGroup.Rows.Add()
            tCount = dgGroup.Rows.Count
            dgGroup.Rows(tCount - 1).Cells(0).Value = "Group " & CStr(i)
            dgGroup.Rows(tCount - 1).Cells(1).Value = tStr
        Next i

    End Sub
    ''' <summary>
    ''' Shared by all 16 scene sliders. The scene number comes from the slider's name, e.g.
    ''' traScene12 gives "12" and pairs it with txtScene12. A position out of 15 is shown as a
    ''' percentage; e.g. 9 gives 60.
    ''' </summary>
    Private Sub traScene0_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traScene0.Scroll, traScene1.Scroll, traScene2.Scroll, traScene3.Scroll, traScene4.Scroll, traScene5.Scroll, traScene6.Scroll, traScene7.Scroll, traScene8.Scroll, traScene9.Scroll, traScene10.Scroll, traScene11.Scroll, traScene12.Scroll, traScene13.Scroll, traScene14.Scroll, traScene15.Scroll
        Dim tTraScene As TrackBar = sender
        Dim tSceneNo As String = tTraScene.Name.Replace("traScene", "")
        Dim tTxtSceneName As String = "txtScene" & tSceneNo

        Dim tTxtScene As TextBox = getCtrlByName(tTxtSceneName, PanScene)
        If tTxtScene IsNot Nothing Then
            tTxtScene.Text = CInt(tTraScene.Value / 15 * 100)
        End If
    End Sub
    ''' <summary>
    ''' Same search as getGroupCtlByName but on any parent: direct children only, case-insensitive,
    ''' first match wins, Nothing if none matches.
    ''' </summary>
    Private Function getCtrlByName(ByVal mName As String, ByRef mParent As Control) As Control
        getCtrlByName = Nothing
        Dim ctl As Control
        For Each ctl In mParent.Controls
            If ctl.Name.ToLower = mName.ToLower Then
                getCtrlByName = ctl
                Exit For
            End If
        Next ctl
    End Function
    ''' <summary>
    ''' Keeps the paired slider in step with a typed percentage. Setting TrackBar.Value from code
    ''' does not raise Scroll, so there is no loop back into the text. The Double result is rounded
    ''' on assignment; e.g. 60 gives 9, and 50 gives 7.5, which rounds to 8.
    ''' </summary>
    Private Sub txtScene0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScene0.TextChanged, txtScene1.TextChanged, txtScene2.TextChanged, txtScene3.TextChanged, txtScene4.TextChanged, txtScene5.TextChanged, txtScene6.TextChanged, txtScene7.TextChanged, txtScene8.TextChanged, txtScene9.TextChanged, txtScene10.TextChanged, txtScene11.TextChanged, txtScene12.TextChanged, txtScene13.TextChanged, txtScene14.TextChanged, txtScene15.TextChanged
        Dim tTxt As TextBox = sender
        ' An emptied box is rewritten to "0". That fires this handler again with a valid value.
        If tTxt.Text = "" Then tTxt.Text = "0"
        If Not IsNumeric(tTxt.Text) Then gMsgErr("Invalid Number!", "Message") : tTxt.Focus() : Exit Sub
        Dim tTmp As Integer = tTxt.Text

        ' Values outside 0–100 are refused, and focus goes back to the box so the user can correct
        ' it.
        If tTmp > 100 Or tTmp < 0 Then gMsgErr("Invalid Number!", "Message") : tTxt.Focus() : Exit Sub

        Dim tSceneNo As String = tTxt.Name.Replace("txtScene", "")
        Dim tTraName As String = "traScene" & tSceneNo
        Dim tTxtScene As TrackBar = getCtrlByName(tTraName, PanScene)
        If tTxtScene IsNot Nothing Then
            tTxtScene.Value = (CDbl(tTxt.Text) / 100) * 15
        End If
    End Sub
    ''' <summary>
    ''' Attached only to txtScene0. It cancels leaving the box while the text is non-numeric or
    ''' outside 0–100, but lets an empty box pass.
    ''' </summary>
    Private Sub txtScene0_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtScene0.Validating
        Dim tTxt As TextBox = sender
        If tTxt.Text = "" Then Exit Sub
        If Not IsNumeric(tTxt.Text) Then gMsgErr("Invalid Number!", "Message") : e.Cancel = True : Exit Sub
        Dim tTmp As Integer = tTxt.Text

        If tTmp > 100 Or tTmp < 0 Then gMsgErr("Invalid Number!", "Message") : e.Cancel = True : Exit Sub
    End Sub
    ''' <summary>
    ''' Copies the master box's state to chkScene0 through chkScene15; any missing box is skipped.
    ''' </summary>
    Private Sub chkSelAllScene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelAllScene.CheckedChanged
        For i As Byte = 0 To 15

            Dim tChk As CheckBox = getCtrlByName("chkScene" & i, PanScene)
            If tChk IsNot Nothing Then
                tChk.Checked = chkSelAllScene.Checked
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Unicast needs only the address combo, so the group combo is disabled.
    ''' </summary>
    Private Sub rdbUnicastScene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbUnicastScene.CheckedChanged
        If rdbUnicastScene.Checked Then
            cboGroupScene.Enabled = False
            cboUnicastAddrScene.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Multicast needs only the group combo, so the address combo is disabled.
    ''' </summary>
    Private Sub rdbMultcastScene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbMultcastScene.CheckedChanged
        If rdbMultcastScene.Checked Then
            cboGroupScene.Enabled = True
            cboUnicastAddrScene.Enabled = False
        End If
    End Sub

    Private Sub radBroadcastScene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBroadcastScene.CheckedChanged
        If radBroadcastScene.Enabled Then
            cboGroupScene.Enabled = False
            cboUnicastAddrScene.Enabled = False
        End If
    End Sub
    Private Sub btnSceneUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSceneUpdate.Click
        With CurStu


            If .DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub
            If dgDevice.CurrentRow Is Nothing Then gMsgErr("Please select the record in the device list box on the left", "Message") : Exit Sub

            Me.Cursor = Cursors.WaitCursor
            ' The update walks scenes from 0. cmdFinal records that the sequence is an add-scene
            ' job, and addr_ holds the device chosen in dgDevice.
            .ExeCount = 0
            .Index = 0
            .cmdFinal = eDaLiCmd.AddScene_
            .addr_ = CByte(dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value)

            scanSceneUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Handles the single scene numbered CurStu.Index. A ticked scene sends its level to DTR
    ''' through DaLiCommandSpecialExe, and an unticked scene gets a delete-scene command. An index
    ''' above 15 ends the sequence: the cursor is restored and OK is shown.
    ''' </summary>
    Private Sub scanSceneUpdate()
        Dim tCkbScene As CheckBox
        Dim tFoundFlag As Boolean = False
        Dim tTargetAddr As Byte

        With CurStu
            Dim tSceneVal As Byte = 0
            tTargetAddr = CByte(.Index)
            tCkbScene = getCtrlByName("chkScene" & tTargetAddr, PanScene)
            .cmdTop = 0
            If .Index <= 15 Then
                If tCkbScene.Checked Then
                    Dim tTraScene As TrackBar = getCtrlByName("traScene" & CStr(tTargetAddr), PanScene)
                    ' Scales the 0–15 slider to 0–254 and then clears the lowest bit so the value
                    ' is even; e.g. position 1 gives 16.93, which rounds to 17 and becomes 16.
                    ' Position 9 gives 152, and 15 gives 254.
                    tSceneVal = CByte(tTraScene.Value / 15 * 254)
                    If tSceneVal Mod 2 = 1 Then
                        tSceneVal = tSceneVal - 1
                    End If
                    ' The level is also kept in CurStu.DTR_ so later steps can read the value that
                    ' was just sent.
                    .DTR_ = tSceneVal
                    DaLiCommandSpecialExe(eDaLiSpecialCmdAddr.SaveToDTR_Addr, tSceneVal, eDaLiCmdType.Brightness_value, False, False)

                Else
                    ' ExeCount is reset so the delete command starts with a fresh step count.
                    .ExeCount = 0
                    DaLiCommandExe(.addr_, eDaLiCmd.DelScene_, eDaLiCmdType.DaLi_Command, False, True, .Index)

                End If
            Else
                Me.Cursor = Cursors.Default
                gMsgOK("OK", "Message")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sends a get-scene query for scene CurStu.Index to the device in addr_. An index above 15
    ''' ends the read with the OK message.
    ''' </summary>
    Private Sub scanSceneRead()
        Dim tCkbScene As CheckBox
        Dim tFoundFlag As Boolean = False
        Dim tTargetAddr As Byte

        tCkbScene = getCtrlByName("chkScene" & tTargetAddr, PanScene)
        With CurStu
            If .Index <= 15 Then
                .ExeCount = 0
                DaLiCommandExe(.addr_, eDaLiCmd.GetScene_, eDaLiCmdType.DaLi_Command, True, True, .Index)
            Else
                Me.Cursor = Cursors.Default
                gMsgOK("OK", "Message")
            End If
        End With
    End Sub
    Private Sub btnSceneRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSceneRead.Click
        With CurStu


            If .DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub
            If dgDevice.CurrentRow Is Nothing Then gMsgErr("Please select the record in the device list box on the left", "Message") : Exit Sub

            Me.Cursor = Cursors.WaitCursor
            .ExeCount = 0
            .Index = 0
            ' The S suffix makes the literal a Short.
            .cmdFinal = &HB0S
            .addr_ = CByte(dgDevice.Rows(dgDevice.CurrentRow.Index).Cells(0).Value)


            scanSceneRead()
        End With
    End Sub

    ''' <summary>
    ''' Shared by all 16 test buttons. The target address is worked out with the same rules as
    ''' CheckAddr, but from the scene panel's radio buttons and combos.
    ''' </summary>
    Private Sub btnSceneTest0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSceneTest0.Click, btnSceneTest1.Click, btnSceneTest2.Click, btnSceneTest3.Click, btnSceneTest4.Click, btnSceneTest5.Click, btnSceneTest6.Click, btnSceneTest7.Click, btnSceneTest8.Click, btnSceneTest9.Click, btnSceneTest10.Click, btnSceneTest11.Click, btnSceneTest12.Click, btnSceneTest13.Click, btnSceneTest14.Click, btnSceneTest15.Click
        If CurStu.DevStatus = eDevStatus.disConnected Then gMsgErr("Connection disconnected", "Message") : Exit Sub
        Dim tTargetAddr As Byte
        Dim tTmp As Integer
        If rdbUnicastScene.Checked Then
            If cboUnicastAddrScene.SelectedIndex = -1 Then gMsgErr("Select the 'Unicast(Addr)' please!", "Message") : Exit Sub
            If Not IsNumeric(cboUnicastAddrScene.Text) Then gMsgErr("Invalid Unicase(Addr)", "Message") : Exit Sub
            tTmp = CType(cboUnicastAddrScene.Text, Integer)
            If tTmp > 63 Or tTmp < 0 Then gMsgErr("Invalid Unicase(Addr)[0-63]", "Message") : Exit Sub
            tTargetAddr = CByte(cboUnicastAddrScene.Text)

        ElseIf radBroadcastScene.Checked Then
            tTargetAddr = &HFFS
        ElseIf rdbMultcastScene.Checked Then
            If cboGroupScene.SelectedIndex = -1 Then gMsgErr("Select the 'Multcast(Group No.)' please!", "Message") : Exit Sub
            If Not IsNumeric(cboGroupScene.Text) Then gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message") : Exit Sub
            tTmp = CType(cboGroupScene.Text, Integer)
            If tTmp > 15 Or tTmp < 0 Then gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message") : Exit Sub

            tTargetAddr = &H80 + (CByte(cboGroupScene.Text) * 2) + 1
        End If

        Dim tButton As Button = sender
        ' The scene number is read from the button caption by removing "Scene"; e.g. "Scene3"
        ' gives 3.
        Dim tSceneNo As Byte = tButton.Text.Replace("Scene", "")


        ' Recalls the scene on the chosen target, passing the scene number as the last argument.
        DaLiCommandExe(tTargetAddr, eDaLiCmd.useScene_, eDaLiCmdType.DaLi_Command, False, False, tSceneNo)
    End Sub

    ''' <summary>
    ''' Returns "Yes" or "No" for one bit of the status byte; mYesNo False swaps the answers. Index
    ''' values above 7 give an empty string. E.g. status 1, index 0, mYesNo False gives "No".
    ''' </summary>
    Private Function getStatusUniDesc(ByVal mStatus As Byte, ByVal index As Byte, ByVal mYesNo As Boolean) As String
        getStatusUniDesc = ""


        If index > 7 Then Exit Function

        If (mStatus And 2 ^ index) > 0 Then
            Return IIf(mYesNo, "Yes", "No")
        Else
            Return IIf(mYesNo, "No", "Yes")
        End If


    End Function
    ''' <summary>
    ''' Bit 1 takes priority and gives "Lamp Fault"; otherwise bit 2 chooses "On" or "Off". E.g. 6
    ''' gives "Lamp Fault" and 4 gives "On".
    ''' </summary>
    Private Function statusSimple(ByVal mStatus As Byte) As String
        Dim tStr As String = ""

        If (mStatus And 2) > 0 Then
            tStr = "Lamp Fault"
            Return tStr
        End If

        If (mStatus And 4) > 0 Then
            tStr = "On"
        Else
            tStr = "Off"
        End If

        Return tStr
    End Function
    ''' <summary>
    ''' Fills one label per status bit. Bits 0 and 4 use inverted wording, so a set bit shows "No".
    ''' </summary>
    Private Sub showStatus(ByVal mVal As Byte)


        lblStatus0.Text = getStatusUniDesc(mVal, 0, False)
        lblStatus1.Text = getStatusUniDesc(mVal, 1, True)
        lblStatus2.Text = getStatusUniDesc(mVal, 2, True)
        lblStatus3.Text = getStatusUniDesc(mVal, 3, True)
        lblStatus4.Text = getStatusUniDesc(mVal, 4, False)
        lblStatus5.Text = getStatusUniDesc(mVal, 5, True)
        lblStatus6.Text = getStatusUniDesc(mVal, 6, True)
        lblStatus7.Text = getStatusUniDesc(mVal, 7, True)
    End Sub
    ''' <summary>
    ''' Builds an 8-character binary string, most significant bit first, by adding each higher bit
    ''' on the left; e.g. 5 gives "00000101".
    ''' </summary>
    Private Function getStatusDesc(ByVal mStatus As Byte) As String
        Dim tStr As String = ""

        If (mStatus And CInt(2 ^ 0)) > 0 Then tStr = "1" Else tStr = "0"
        If (mStatus And CInt(2 ^ 1)) > 0 Then tStr = "1" & tStr Else tStr = "0" & tStr
        If (mStatus And CInt(2 ^ 2)) > 0 Then tStr = "1" & tStr Else tStr = "0" & tStr
        If (mStatus And CInt(2 ^ 3)) > 0 Then tStr = "1" & tStr Else tStr = "0" & tStr

        If (mStatus And CInt(2 ^ 4)) > 0 Then tStr = "1" & tStr Else tStr = "0" & tStr
        If (mStatus And CInt(2 ^ 5)) > 0 Then tStr = "1" & tStr Else tStr = "0" & tStr
        If (mStatus And CInt(2 ^ 6)) > 0 Then tStr = "1" & tStr Else tStr = "0" & tStr
        If (mStatus And CInt(2 ^ 7)) > 0 Then tStr = "1" & tStr Else tStr = "0" & tStr

        Return tStr
    End Function

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutFrm.ShowDialog()

    End Sub

    Private Sub traFadeRate_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traFadeRate.Scroll
        ' The fade sliders have 16 steps (0–15) shown as a percentage; e.g. 6 gives 40.
        txtFadeRate.Text = CInt(traFadeRate.Value / (15 - 0) * 100)
    End Sub

    Private Sub traFadeTime_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traFadeTime.Scroll
        txtFadeTime.Text = CInt(traFadeTime.Value / (15 - 0) * 100)
    End Sub

    Private Sub TraPowerOnDimValue_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraPowerOnDimValue.Scroll
        ' The dim-value sliders have 31 steps (0–30); e.g. 12 gives 40.
        txtPowerOnDimValue.Text = CInt(TraPowerOnDimValue.Value / (30 - 0) * 100)
    End Sub

    Private Sub traFailedDimValue_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traFailedDimValue.Scroll
        txtFailedDimValue.Text = CInt(traFailedDimValue.Value / (30 - 0) * 100)
    End Sub

    Private Sub traMinDimValue_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traMinDimValue.Scroll
        txtMinDimValue.Text = CInt(traMinDimValue.Value / (30 - 0) * 100)
    End Sub

    Private Sub traMaxDimValue_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traMaxDimValue.Scroll
        txtMaxDimValue.Text = CInt(traMaxDimValue.Value / (30 - 0) * 100)
    End Sub

    Private Sub txtPowerOnDimValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPowerOnDimValue.TextChanged
        ' Invalid or out-of-range text is ignored without a message. The slider simply keeps its
        ' last position.
        If Not IsNumeric(txtPowerOnDimValue.Text) Then Exit Sub
        If CInt(txtPowerOnDimValue.Text) > 100 Or CInt(txtPowerOnDimValue.Text) < 0 Then Exit Sub
        ' Percent text converts back to a slider step with rounding; e.g. "12.5" gives 3.75, which
        ' becomes 4.
        TraPowerOnDimValue.Value = txtPowerOnDimValue.Text / 100 * 30
    End Sub

    Private Sub txtFailedDimValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFailedDimValue.TextChanged
        If Not IsNumeric(txtFailedDimValue.Text) Then Exit Sub
        If CInt(txtFailedDimValue.Text) > 100 Or CInt(txtFailedDimValue.Text) < 0 Then Exit Sub
        ' Uses the same conversion and range check as the power-on value, on the failure-level
        ' pair.
        traFailedDimValue.Value = txtFailedDimValue.Text / 100 * 30
    End Sub
End Class
