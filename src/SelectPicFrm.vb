''' <summary>
''' Picks an image file for a section's icon and one for its note picture. Each is scaled into a
''' bitmap of its box's size; OK puts both into the boxes, Cancel leaves them as they were.
''' </summary>
Public Class SelectPicFrm

    Private pPicNote As PictureBox
    Private pPicIco As PictureBox

    Sub Init_(ByRef mPicNote As PictureBox, ByRef mPicIco As PictureBox)
        pPicNote = mPicNote
        pPicIco = mPicIco
        picNote.Size = mPicNote.Size
        picIco.Size = mPicIco.Size
        picNote.Image = mPicNote.Image
        picIco.Image = mPicIco.Image
    End Sub

    Private Sub loadPic(ByVal mPic As PictureBox)
        ofdPic.Filter = "Image Files(*.bmp;*.png;*.jpg;*.gif)|*.bmp;*.png;*.jpg;*.gif"
        ofdPic.Title = "Select picture"
        If ofdPic.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Using mImg As Image = Image.FromFile(ofdPic.FileName)
            mPic.Image = New Bitmap(mImg, mPic.Width, mPic.Height)
        End Using
    End Sub

    Private Sub cmdIco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIco.Click
        loadPic(picIco)
    End Sub

    Private Sub cmdNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNote.Click
        loadPic(picNote)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        pPicIco.Image = picIco.Image
        pPicNote.Image = picNote.Image
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
