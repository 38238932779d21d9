' Edits the text and font size of a label drawn on a picture box. Load reads the text from the
' picture's Tag, size changes redraw it as a preview, OK keeps both values, and closing redraws
' whatever was kept.
Option Strict On
Public Class EditLabelFrm

    Private pLabelPic As PictureBox
    Private pBackColor As System.Drawing.Color
    Private pFontsize As Byte
    Private pLabelText As String
    ''' <summary>
    ''' Must run before the form loads, which reads the Tag of the picture stored here.
    ''' </summary>
    Sub Init_(ByRef mPic As PictureBox, ByVal mBackcolor As System.Drawing.Color, ByRef fontSize As Byte)

        pLabelPic = mPic
        pBackColor = mBackcolor
        pFontsize = fontSize

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim prnText As New picPrintTextCls
        prnText.Print(txtLabel.Text, pLabelPic, CByte(udFontSize.Value), pBackColor)

        ' The size is also left in the shared gTmpByte, and pFontsize is updated so the redraw on
        ' close keeps the new size.
        gTmpByte = CByte(udFontSize.Value)
        pLabelText = txtLabel.Text
        pFontsize = gTmpByte

        Me.Close()

    End Sub

    Private Sub EditLabelFrm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing draws the label as OK last took it, so a preview that was not taken is undone.
        Dim prnText As New picPrintTextCls
        prnText.Print(pLabelText, pLabelPic, pFontsize, pBackColor)
        pLabelPic = Nothing

    End Sub

    Private Sub EditLabelFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pLabelText = CStr(pLabelPic.Tag)
        txtLabel.Text = pLabelText
        ' A size outside 6 to 26, such as 0 or 30, falls back to 15.
        If pFontsize < 6 Or pFontsize > 26 Then
            pFontsize = 15
        End If
        udFontSize.Value = CByte(pFontsize)

    End Sub

    Private Sub udFontSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udFontSize.ValueChanged
        ' Skips drawing when no picture is held, such as after closing has cleared it.
        If pLabelPic Is Nothing Then Exit Sub
        Dim mPrint As New picPrintTextCls

        mPrint.Print(txtLabel.Text, pLabelPic, CByte(udFontSize.Value), pBackColor)
    End Sub
End Class
