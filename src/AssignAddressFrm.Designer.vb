<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AssignAddressFrm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AssignAddressFrm))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.RadAll = New System.Windows.Forms.RadioButton()
        Me.RadAddressless = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cboAddrStart = New System.Windows.Forms.ComboBox()
        Me.cboSpeAddr = New System.Windows.Forms.ComboBox()
        Me.radSpeAddr = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(114, 160)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 28)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Start"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'RadAll
        '
        Me.RadAll.AutoSize = True
        Me.RadAll.Checked = True
        Me.RadAll.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadAll.Location = New System.Drawing.Point(60, 27)
        Me.RadAll.Name = "RadAll"
        Me.RadAll.Size = New System.Drawing.Size(102, 18)
        Me.RadAll.TabIndex = 1
        Me.RadAll.TabStop = True
        Me.RadAll.Text = "All Devices"
        Me.RadAll.UseVisualStyleBackColor = True
        '
        'RadAddressless
        '
        Me.RadAddressless.AutoSize = True
        Me.RadAddressless.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadAddressless.Location = New System.Drawing.Point(60, 67)
        Me.RadAddressless.Name = "RadAddressless"
        Me.RadAddressless.Size = New System.Drawing.Size(242, 18)
        Me.RadAddressless.TabIndex = 2
        Me.RadAddressless.Text = "Addressless Devices, start from"
        Me.RadAddressless.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(216, 160)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 28)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cboAddrStart
        '
        Me.cboAddrStart.FormattingEnabled = True
        Me.cboAddrStart.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboAddrStart.Location = New System.Drawing.Point(306, 65)
        Me.cboAddrStart.MaxLength = 2
        Me.cboAddrStart.Name = "cboAddrStart"
        Me.cboAddrStart.Size = New System.Drawing.Size(53, 20)
        Me.cboAddrStart.TabIndex = 5
        '
        'cboSpeAddr
        '
        Me.cboSpeAddr.FormattingEnabled = True
        Me.cboSpeAddr.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboSpeAddr.Location = New System.Drawing.Point(264, 105)
        Me.cboSpeAddr.MaxLength = 2
        Me.cboSpeAddr.Name = "cboSpeAddr"
        Me.cboSpeAddr.Size = New System.Drawing.Size(53, 20)
        Me.cboSpeAddr.TabIndex = 7
        '
        'radSpeAddr
        '
        Me.radSpeAddr.AutoSize = True
        Me.radSpeAddr.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.radSpeAddr.Location = New System.Drawing.Point(61, 107)
        Me.radSpeAddr.Name = "radSpeAddr"
        Me.radSpeAddr.Size = New System.Drawing.Size(200, 18)
        Me.radSpeAddr.TabIndex = 6
        Me.radSpeAddr.Text = "For the specified address"
        Me.radSpeAddr.UseVisualStyleBackColor = True
        '
        'AssignAddressFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 214)
        Me.Controls.Add(Me.cboSpeAddr)
        Me.Controls.Add(Me.radSpeAddr)
        Me.Controls.Add(Me.cboAddrStart)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.RadAddressless)
        Me.Controls.Add(Me.RadAll)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AssignAddressFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Assign Address"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents RadAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadAddressless As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboAddrStart As System.Windows.Forms.ComboBox
    Friend WithEvents cboSpeAddr As System.Windows.Forms.ComboBox
    Friend WithEvents radSpeAddr As System.Windows.Forms.RadioButton
End Class
