<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectPicFrm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picIco = New System.Windows.Forms.PictureBox()
        Me.picNote = New System.Windows.Forms.PictureBox()
        Me.cmdIco = New System.Windows.Forms.Button()
        Me.cmdNote = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ofdPic = New System.Windows.Forms.OpenFileDialog()
        CType(Me.picIco, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picIco
        '
        Me.picIco.Location = New System.Drawing.Point(20, 20)
        Me.picIco.Name = "picIco"
        Me.picIco.Size = New System.Drawing.Size(48, 34)
        Me.picIco.TabStop = False
        '
        'picNote
        '
        Me.picNote.Location = New System.Drawing.Point(20, 80)
        Me.picNote.Name = "picNote"
        Me.picNote.Size = New System.Drawing.Size(48, 34)
        Me.picNote.TabStop = False
        '
        'cmdIco
        '
        Me.cmdIco.Location = New System.Drawing.Point(180, 20)
        Me.cmdIco.Name = "cmdIco"
        Me.cmdIco.Size = New System.Drawing.Size(90, 28)
        Me.cmdIco.TabIndex = 0
        Me.cmdIco.Text = "Icon..."
        Me.cmdIco.UseVisualStyleBackColor = True
        '
        'cmdNote
        '
        Me.cmdNote.Location = New System.Drawing.Point(180, 80)
        Me.cmdNote.Name = "cmdNote"
        Me.cmdNote.Size = New System.Drawing.Size(90, 28)
        Me.cmdNote.TabIndex = 1
        Me.cmdNote.Text = "Note..."
        Me.cmdNote.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(90, 140)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 28)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(190, 140)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 28)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'SelectPicFrm
        '
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(290, 186)
        Me.Controls.Add(Me.picIco)
        Me.Controls.Add(Me.picNote)
        Me.Controls.Add(Me.cmdIco)
        Me.Controls.Add(Me.cmdNote)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectPicFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select picture"
        CType(Me.picIco, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picIco As System.Windows.Forms.PictureBox
    Friend WithEvents picNote As System.Windows.Forms.PictureBox
    Friend WithEvents cmdIco As System.Windows.Forms.Button
    Friend WithEvents cmdNote As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ofdPic As System.Windows.Forms.OpenFileDialog
End Class
