''' <summary>
''' Dialog for adding or editing one command, with its addressing mode, address, command, brightness
''' and delay, which it validates and passes to masterFrm.AddCommand. Init_ fills the choice lists
''' and puts the dialog in add mode. showData calls Init_, switches to edit mode and fills the
''' fields from an existing entry. btnOK_Click checks the input, works out an address byte and a
''' command byte, and sends both the display strings and the raw bytes to the master form. In add
''' mode the dialog stays open after OK; in edit mode it closes.
''' </summary>
Public Class AddCommandFrm
    ''' <summary>
    ''' True in add mode and False in edit mode; the value is passed to AddCommand and decides
    ''' whether OK closes the dialog.
    ''' </summary>
    Dim pFlag As Boolean

    Private Sub AddCommandFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Once closed, the form is disposed, so showing it again needs a new instance.
        Me.Dispose()
    End Sub

    Private Sub AddCommandFrm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Clears and refills the lists and resets their selections, so it must run before any field
    ''' values are set. Unicast offers addresses 0-63 and groups offer 0-15.
    ''' </summary>
    Public Sub Init_()
        pFlag = True
        Dim i As Integer

        cboUnicastAddr.Items.Clear()
        cboGroup.Items.Clear()

        For i = 0 To 63
            cboUnicastAddr.Items.Add(i)
            If (i < 16) Then
                cboGroup.Items.Add(i)
            End If
        Next i
        cboUnicastAddr.SelectedIndex = 0
        ' Only enables the list for the checked option; disabling the other one is left to the
        ' CheckedChanged handlers.
        If (rdbUnicast.Checked = True) Then
            cboUnicastAddr.Enabled = True
        ElseIf (rdbMultcast.Checked = True) Then
            cboGroup.Enabled = True
        End If

        cboGroup.SelectedIndex = 0

        Call loadcmd()
    End Sub

    Private Sub rdbUnicast_CheckedChanged(sender As Object, e As EventArgs) Handles rdbUnicast.CheckedChanged
        If (rdbUnicast.Checked = True) Then
            cboGroup.Enabled = False
            cboUnicastAddr.Enabled = True
        End If
    End Sub

    Private Sub rdbMultcast_CheckedChanged(sender As Object, e As EventArgs) Handles rdbMultcast.CheckedChanged
        If (rdbMultcast.Checked = True) Then
            cboGroup.Enabled = True
            cboUnicastAddr.Enabled = False
        End If
    End Sub

    Private Sub radBroadcast_CheckedChanged(sender As Object, e As EventArgs) Handles radBroadcast.CheckedChanged
        If (radBroadcast.Enabled = True) Then
            cboGroup.Enabled = False
            cboUnicastAddr.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The list order is relied on by index elsewhere: 0 is brightness, 1-7 are fixed commands and
    ''' 8-23 are scenes 0-15.
    ''' </summary>
    Private Sub loadcmd()
        Dim i As Byte
        cboCmd.Items.Clear()
        cboCmd.Items.Add("Brightness control")
        cboCmd.Items.Add("Off")
        cboCmd.Items.Add("Down")
        cboCmd.Items.Add("Up")
        cboCmd.Items.Add("Max")
        cboCmd.Items.Add("Min")
        cboCmd.Items.Add("Step down")
        cboCmd.Items.Add("Step up")
        For i = 0 To 15
            cboCmd.Items.Add("Go to scene " & i)
        Next i
        cboCmd.SelectedIndex = 0
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Only the brightness command (index 0) uses the brightness value.
    ''' </summary>
    Private Sub cboCmd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCmd.SelectedIndexChanged
        If cboCmd.SelectedIndex = 0 Then
            txtBrightness.Enabled = True
        Else
            txtBrightness.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim mAddr_byte As Byte
        Dim mType As String
        Dim mValue As Long
        Dim mAddr_output As Byte
        If (rdbUnicast.Checked = True) Then
            If (cboUnicastAddr.SelectedIndex = -1) Then
                Call gMsgErr("Select the 'Unicast(Addr)' please!", "Message")
                Exit Sub
            ElseIf (Not (IsNumeric(cboUnicastAddr.Text))) Then
                Call gMsgErr("Invalid Unicase(Addr)", "Message")
                Exit Sub
            Else
                mValue = CInt(cboUnicastAddr.Text)
                ' The range is checked again because the combo text can be typed, not only picked.
                If (((mValue > 63) Or (mValue < 0))) Then
                    Call gMsgErr("Invalid Unicase(Addr)[0-63]", "Message")
                    Exit Sub
                End If
            End If
            mAddr_byte = CByte(cboUnicastAddr.Text)
            mAddr_output = mAddr_byte
            mType = "Unicast"
        ElseIf (radBroadcast.Checked = True) Then
            ' Broadcast uses 255 as both the address byte and the displayed address.
            mAddr_byte = 255
            mType = "Broadcast"
            mAddr_output = mAddr_byte
        ElseIf (rdbMultcast.Checked = True) Then
            If (cboGroup.SelectedIndex = -1) Then
                Call gMsgErr("Select the 'Multcast(Group No.)' please!", "Message")
                Exit Sub
            ElseIf (Not (IsNumeric(cboGroup.Text))) Then
                Call gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message")
                Exit Sub
            Else
                mValue = CInt(cboGroup.Text)
                If (((mValue > 15) Or (mValue < 0))) Then
                    Call gMsgErr("Invalid Multcast(Group No.)[0-15]", "Message")
                    Exit Sub
                End If
            End If
            ' A group address is encoded as 128 + 2×group + 1, so group 3 gives 135 and group 15
            ' gives 159, which still fits in a Byte. The displayed address stays the plain group
            ' number.
            mAddr_byte = 128 + CByte(cboGroup.Text) * 2 + 1
            mType = "GroupNo."
            mAddr_output = CByte(cboGroup.Text)
        End If

        ' A blank field counts as 0 before validation.
        If txtBrightness.Text = "" Then txtBrightness.Text = "0"
        If Not IsNumeric(txtBrightness.Text) Then
            Call gMsgErr("Invalid 'Brightness'.", "Message")
            Exit Sub
        End If
        mValue = CLng(txtBrightness.Text)
        If (mValue > 100) Or (mValue < 0) Then
            Call gMsgErr("Invalid 'Brightness'[0-100]", "Message")
            Exit Sub
        End If

        ' Delay is only checked for being numeric; there is no range check before CLng.
        If txtDelay.Text = "" Then txtDelay.Text = "0"
        If Not IsNumeric(txtDelay.Text) Then
            Call gMsgErr("Invalid 'Delay(ms)'.", "Message")
            Exit Sub
        End If
        Dim mValueStr As String
        Dim mCmdByte As Byte
        If cboCmd.SelectedIndex = 0 Then
            ' Scales a percentage to 0-254, so 50 gives 127 and 33 gives 83.82, which CByte rounds
            ' to 84.
            mValueStr = CStr(CByte(CByte(txtBrightness.Text) / 100 * 254))
            mCmdByte = CByte(cboCmd.SelectedIndex)
        Else
            mValueStr = "-"
            mCmdByte = getCmd(cboCmd.SelectedIndex)
        End If
        ' Sends the display text (type, address, value, command name) together with the raw index,
        ' address byte and command byte.
        masterFrm.AddCommand(mType, CStr(mAddr_output), mValueStr, cboCmd.Text, CLng(txtDelay.Text), cboCmd.SelectedIndex, mAddr_byte, mCmdByte, pFlag)
        ' In add mode the dialog stays open so more commands can be entered.
        If Not pFlag Then Me.Close()
    End Sub

    ''' <summary>
    ''' Maps a list index to a command code. All scenes share code 16 (Up → 1, Down → 2). Index 0
    ''' falls to Case Else and gives 0.
    ''' </summary>
    Private Function getCmd(ByVal mCmd_index As Integer) As Byte
        If (((mCmd_index >= 8) And (mCmd_index <= 23))) Then
            getCmd = 16
        Else
            Select Case mCmd_index
                Case 1
                    getCmd = 0
                Case 2
                    getCmd = 2
                Case 3
                    getCmd = 1
                Case 4
                    getCmd = 5
                Case 5
                    getCmd = 6
                Case 6
                    getCmd = 4
                Case 7
                    getCmd = 3
                Case Else
                    getCmd = (mCmd_index Mod 256)
            End Select
        End If
    End Function

    ''' <summary>
    ''' Reverses btnOK's scaling, so a stored 127 gives 127/254×100 = 50. The type is matched
    ''' case-insensitively, and any other text selects broadcast.
    ''' </summary>
    Public Sub showData(ByVal mType As String, ByVal mDelay As Long, ByVal mCmd_index As Integer, ByVal mAddr_in As Byte, ByVal mValue As String)
        Init_()
        pFlag = False
        Me.Text = "Edit command"
        txtDelay.Text = CStr(mDelay)
        ' Setting the index raises SelectedIndexChanged, which enables or disables the brightness
        ' box to match the command.
        cboCmd.SelectedIndex = mCmd_index
        If mValue = "-" Then
            txtBrightness.Text = ""
        Else
            txtBrightness.Text = CStr(CByte(CDbl(mValue) / 254 * 100))
        End If
        Select Case mType.ToLower
            Case "unicast"
                rdbUnicast.Checked = True
                ' Sets the combo Text, not the index; for 0-63 this matches an item's text.
                cboUnicastAddr.Text = CStr(mAddr_in)
            Case "groupno."
                rdbMultcast.Checked = True
                cboGroup.Text = CStr(mAddr_in)
            Case Else
                radBroadcast.Checked = True
        End Select
    End Sub
End Class
