''' <summary>
''' Lets the user choose how device addresses are assigned and validates any typed address against
''' the range 0 to 63 before asking for confirmation. It then disables the choices and passes the
''' chosen mode and numbers to masterFrm to start the work. While btnOK is disabled the assignment
''' counts as running: closing the form asks whether to cancel, and completePro re-enables the
''' controls and closes the form without that prompt.
''' </summary>
Public Class AssignAddressFrm

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim mAddr As Integer

        If RadAddressless.Checked = True Then  '无地址
            ' Text that is not numeric becomes -1, so it fails the same range check as an
            ' out-of-range number.
            If IsNumeric(cboAddrStart.Text) Then mAddr = CInt(cboAddrStart.Text) Else mAddr = -1
            If mAddr > 63 Or mAddr < 0 Then
                gMsgErr("Invalid address!", "Message")
                cboAddrStart.Focus()
                Exit Sub
            End If

        ElseIf radSpeAddr.Checked = True Then
            If IsNumeric(cboSpeAddr.Text) Then mAddr = CInt(cboSpeAddr.Text) Else mAddr = -1
            If mAddr > 63 Or mAddr < 0 Then
                gMsgErr("Invalid address!", "Message")
                cboSpeAddr.Focus()
                Exit Sub
            End If
        End If

        If MsgBox("Assign address,continue?", MsgBoxStyle.Question + vbYesNo, "Confirm") = vbNo Then
            Exit Sub
        End If

        ' btnOK being disabled is the running flag that btnCancel_Click and FormClosing test, so
        ' it must be set before work is handed to masterFrm.
        Me.btnOK.Enabled = False
        Me.RadAddressless.Enabled = False
        Me.RadAll.Enabled = False
        radSpeAddr.Enabled = False

        If RadAddressless.Checked = True Then     '无地址
            ' The typed start address is passed as the first value, with 255 as the third.
            masterFrm.SetStartAddr(CInt(cboAddrStart.Text), eAssignType.AssignLess_, 255)
            masterFrm.scanDeviceBeforeAssign()
        ElseIf RadAll.Checked = True Then
            ' The all-addresses mode takes no typed address, so it was not range-checked above.
            masterFrm.SetStartAddr(0, eAssignType.AllAddr_, 0)
            masterFrm.AssignAddressBeforeDelAllAddrPro()
        Else
            mAddr = CInt(cboSpeAddr.Text)
            ' The third value is twice the address plus one, for example 5 gives 11; the largest
            ' valid address, 63, gives 127, so it fits in a byte.
            masterFrm.SetStartAddr(CByte(mAddr), eAssignType.Someone_, CByte(mAddr * 2 + 1))
            masterFrm.scanDeviceBeforeAssign()
        End If
    End Sub

    ''' <summary>
    ''' Controls are re-enabled before Close, so FormClosing sees btnOK enabled and closes without
    ''' the cancel prompt.
    ''' </summary>
    Public Sub completePro()
        Me.btnOK.Enabled = True
        Me.RadAddressless.Enabled = True
        Me.RadAll.Enabled = True
        radSpeAddr.Enabled = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        If Me.btnOK.Enabled = False Then     '关闭
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub AssignAddressFrm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Only while an assignment is running: Yes cancels it in masterFrm and lets the form close,
    ''' and No sets e.Cancel so the form stays open.
    ''' </summary>
    Private Sub AssignAddressFrm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.btnOK.Enabled = False Then     '关闭
            If MsgBox("Cancel?", MsgBoxStyle.Question + vbYesNo, "Confirm") = vbYes Then
                masterFrm.AssignAddressCancelPro()
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both lists hold exactly 0 to 63, matching the range accepted in btnOK_Click, and start at 0.
    ''' </summary>
    Private Sub AssignAddressFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        cboAddrStart.Items.Clear()
        cboSpeAddr.Items.Clear()
        Dim i As Byte
        For i = 0 To CByte(63)
            cboAddrStart.Items.Add(i)
            cboSpeAddr.Items.Add(i)
        Next
        cboAddrStart.SelectedIndex = 0
        cboSpeAddr.SelectedIndex = 0
    End Sub
End Class
