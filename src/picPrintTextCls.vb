' Draws text onto the image of a PictureBox, and converts that image to and from raw 16-bit pixel
' buffers. Drawing works through a Graphics object made from the box's image; the Picturebox
' setter creates it, so it has to run before the one-argument Print, while the four-argument Print
' sets it itself. Every print builds a new font from the stored name, size and style, clears the
' whole image, draws at the current position and refreshes the box. The one-argument Print moves X
' forward by the measured text width, and NewLine moves Y down by the last measured height. The
' pixel routines copy the bitmap, lock it, and exchange rows padded to a 4-byte multiple.
Option Explicit On
Imports System.Drawing

Public Class picPrintTextCls

    ''' <summary>
    ''' Uses backColor, the stored font size and the current position; after drawing, the X position
    ''' moves right by the measured width of sText.
    ''' </summary>
    Public Sub Print(ByVal sText As String)
        Dim frmSourceFormName As String
        Dim sErrProcedure As String

        On Error GoTo Print_Err

        ' The whole image is cleared first, so only this call's text stays visible; the X advance
        ' only changes where the next call draws.
        mgfxGraphics.Clear(backColor)
        If mftFont IsNot Nothing Then mftFont.Dispose()
        mftFont = New Font(msFontName, msFontSize, mfntFontStyle, GraphicsUnit.Pixel)
        mgfxGraphics.DrawString(sText, mftFont, mbrsColor, msngCurPosX, msngCurPosY, StringFormat.GenericDefault)
        mpicPictureBox.Refresh()
        ' The measured size is kept in StringSize, where NewLine later reads its height.
        StringSize = mgfxGraphics.MeasureString(sText, mftFont)
        msngCurPosX += StringSize.Width

        Exit Sub

Print_Err:
        frmSourceFormName = "modWord4Word"
        sErrProcedure = "GetDeviceByName"
        CriticalError(frmSourceFormName, sErrProcedure)
    End Sub

    ''' <summary>
    ''' Reset the cursor, then show the current error's number, description and line together with
    ''' the given caption and procedure name. Errors 482 and 32755 are skipped without a message.
    ''' </summary>
    Private Sub CriticalError(ByRef sCaption As String, ByRef sErrProcedure As String)
        Dim sMessageText As String
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Dim Err As ErrObject = Information.Err
        ' Setting the local Err to Nothing below does not clear the error, because the message
        ' reads Information.Err directly.
        If Information.Err.Number = 482 Or Information.Err.Number = 32755 Then
            'don't print this error.
        Else
            Err = Nothing
            sMessageText = "Error:       " & Information.Err.Number & vbCrLf & "Description: " & Information.Err.Description & vbCrLf & "Line #:      " & Information.Err.Erl & vbCrLf & "Caption:     " & sCaption & vbCrLf & "Procedure:   " & sErrProcedure & vbCrLf
            MsgBox(sMessageText, vbCritical, "ODS Print to Picturebox")
        End If
    End Sub

    ''' <summary>
    ''' Before any Print, StringSize is zero, so Y stays the same.
    ''' </summary>
    Public Sub NewLine()

        On Error Resume Next

        msngCurPosY += StringSize.Height
        msngCurPosX = 0

    End Sub

    Public Property FontName() As String
        Get
            On Error Resume Next

            FontName = msFontName
            Exit Property
        End Get
        Set(ByVal Value As String)
            On Error Resume Next

            msFontName = Value
        End Set
    End Property

    ''' <summary>
    ''' Binds the box first, so this overload does not need the setter to have been called. It draws
    ''' at the current X without moving it, and stores the text in the box's Tag.
    ''' </summary>
    Public Sub Print(ByVal sText As String, ByRef pic As PictureBox, ByVal mFontSize As Byte, ByVal mBackColor As Color)

        Dim frmSourceFormName As String
        Dim sErrProcedure As String

        On Error GoTo Print_Err
        Picturebox = pic
        ' Empty text is drawn as "(Label)".
        If sText = "" Then sText = "(Label)"
        ' Text containing a line break starts at the top; single-line text starts 9 pixels down.
        If sText.Contains(vbCrLf) = True Then
            msngCurPosY = 0
        Else
            msngCurPosY = 9
        End If

        ' Sizes outside 6 to 26 fall back to 15; e.g. 30 or 5 becomes 15, while 6 and 26 are kept.
        If mFontSize < 6 Or mFontSize > 26 Then mFontSize = 15
        mgfxGraphics.Clear(mBackColor)
        If mftFont IsNot Nothing Then mftFont.Dispose()
        mftFont = New Font(msFontName, mFontSize, mfntFontStyle, GraphicsUnit.Pixel)
        mgfxGraphics.DrawString(sText, mftFont, mbrsColor, msngCurPosX, msngCurPosY, StringFormat.GenericDefault)
        mpicPictureBox.Refresh()
        mpicPictureBox.Tag = sText

        Exit Sub

Print_Err:
        frmSourceFormName = "modWord4Word"
        sErrProcedure = "GetDeviceByName"
        CriticalError(frmSourceFormName, sErrProcedure)
    End Sub

    ''' <summary>
    ''' Setting the box stores it, gives it a background image from the application folder if it has
    ''' none, and makes a new Graphics on that image after disposing the previous one. Drawing
    ''' therefore changes the box's own Image.
    ''' </summary>
    Public Property Picturebox() As PictureBox
        Get
            On Error Resume Next
            Picturebox = mpicPictureBox
            Exit Property
        End Get
        Set(ByVal Value As PictureBox)
            Dim frmSourceFormName As String
            Dim sErrProcedure As String

            On Error GoTo Picturebox_set_Err
            mpicPictureBox = Value
            If Value.Image Is Nothing Then
                Value.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\BlankBackground.bmp")
            End If
            If mgfxGraphics IsNot Nothing Then mgfxGraphics.Dispose()
            ' Graphics.FromImage fails for indexed-pixel images, and a Nothing box fails one line
            ' earlier; both go to the error handler.
            mgfxGraphics = Graphics.FromImage(Value.Image)
            Exit Property

Picturebox_set_Err:
            frmSourceFormName = "modWord4Word"
            sErrProcedure = "GetDeviceByName"
            CriticalError(frmSourceFormName, sErrProcedure)

        End Set
    End Property

    Public Property FontSize() As Single
        Get
            On Error Resume Next
            FontSize = msFontSize
            Exit Property
        End Get
        Set(ByVal Value As Single)
            On Error Resume Next
            msFontSize = Value
        End Set
    End Property

    Public Property FontStyle() As Drawing.FontStyle
        Get
            On Error Resume Next
            FontStyle = mfntFontStyle
            Exit Property
        End Get
        Set(ByVal Value As Drawing.FontStyle)
            On Error Resume Next
            mfntFontStyle = Value
        End Set
    End Property

    Public Property ForeColor() As Brush
        Get
            On Error Resume Next
            ForeColor = mbrsColor
            Exit Property
        End Get
        Set(ByVal Value As Brush)
            On Error Resume Next
            mbrsColor = Value
        End Set
    End Property

    Private mfntFontStyle As Drawing.FontStyle
    Private mftFont As Font
    ''' <summary>
    ''' The default text brush is a near-white solid colour.
    ''' </summary>
    Private mbrsColor As Brush = New SolidBrush(Color.FromArgb(248, 248, 248))
    Private mgfxGraphics As Graphics
    Private mpicPictureBox As PictureBox
    Public msngCurPosY As Single = 0
    Public msngCurPosX As Single = 0
    Private msFontSize As Single = 10
    ''' <summary>
    ''' Size of the last text measured by the one-argument Print; NewLine uses its height.
    ''' </summary>
    Private StringSize As New SizeF
    ''' <summary>
    ''' Background for the one-argument Print; the four-argument overload takes its colour as a
    ''' parameter.
    ''' </summary>
    Public backColor As Color
    Private msFontName As String = "Arial"

    ''' <summary>
    ''' Copies the image as two bytes per pixel with a 1-bit alpha and 5 bits per colour. mPic.Width
    ''' must not exceed the image width, or LockBits throws. libgdiplus locks no 16-bit format, so
    ''' the pixels are locked as 32-bit and packed here, low byte first.
    ''' </summary>
    Public Sub ReadBitmapData_16Bit555(ByRef mPic As PictureBox, ByRef bmpData As Byte())
        ' Works on a copy, so the box's own image is never locked.
        Dim bitmap As Bitmap = New Bitmap(mPic.Image)

        Dim bmd As Imaging.BitmapData = bitmap.LockBits(New Rectangle(0, 0, mPic.Width, bitmap.Height), System.Drawing.Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' Rows are width*2 bytes rounded up to a multiple of 4; e.g. width 3 gives (6 + 3) And Not
        ' 3 = 8, leaving 2 zero padding bytes.
        Dim scanline As Integer = (mPic.Width * 2 + 3) And Not 3
        ' One Integer per 32-bit pixel across the whole locked area, row padding included; a row
        ' starts at y*Stride/4.
        Dim argb(bmd.Stride * bitmap.Height \ 4 - 1) As Integer
        System.Runtime.InteropServices.Marshal.Copy(bmd.Scan0, argb, 0, argb.Length)
        bitmap.UnlockBits(bmd)

        ReDim bmpData(bitmap.Height * scanline - 1)
        Dim c, v As Integer
        For y As Integer = 0 To bitmap.Height - 1
            For x As Integer = 0 To mPic.Width - 1
                c = argb(y * bmd.Stride \ 4 + x)
                ' Alpha of 128 or more sets bit 15, and the top 5 bits of red, green and blue fill
                ' bits 10-14, 5-9 and 0-4. E.g. A=FF, R=FF, G=80, B=00 gives 8000 Or 7C00 Or (10
                ' << 5 = 200) = FE00.
                v = If((c >> 24 And &HFF) >= &H80, &H8000, 0) Or ((c >> 19 And &H1F) << 10) Or ((c >> 11 And &H1F) << 5) Or (c >> 3 And &H1F)
                ' Stored low byte first: FE00 becomes the bytes 00, FE.
                bmpData(y * scanline + x * 2) = v And &HFF
                bmpData(y * scanline + x * 2 + 1) = v >> 8
            Next
        Next
        bitmap.Dispose()
    End Sub

    ''' <summary>
    ''' Leaves bmpData unchanged when there is no box or image. The pixels are locked as 16-bit 565,
    ''' and Stride*Height bytes are copied as they are, so the rows in bmpData keep the locked
    ''' stride.
    ''' </summary>
    Public Sub ReadBitmapData_16Bit565(ByRef mPic As PictureBox, ByRef bmpData As Byte())
        If mPic Is Nothing Then Exit Sub
        If mPic.Image Is Nothing Then Exit Sub
        Dim bitmap As Bitmap = New Bitmap(mPic.Image)

        Dim bmd As Imaging.BitmapData = bitmap.LockBits(New Rectangle(0, 0, mPic.Width, bitmap.Height), System.Drawing.Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format16bppRgb565)
        Dim scanline As Integer = bmd.Stride

        Dim bit As System.IntPtr = bmd.Scan0
        ' dataLength is the last index, so the array holds Height*Stride bytes.
        Dim dataLength As Integer = bitmap.Height * scanline - 1

        ReDim bmpData(dataLength)

        System.Runtime.InteropServices.Marshal.Copy(bit, bmpData, 0, dataLength + 1)

        bitmap.UnlockBits(bmd)
        bitmap.Dispose()
    End Sub

    ''' <summary>
    ''' Copies Height*Stride bytes from BmpData into the locked pixels, so BmpData must be at least
    ''' that long or Marshal.Copy throws.
    ''' </summary>
    Public Sub WriteBitmapData_16Bit565(ByVal BmpData As Byte(), ByRef mPic As PictureBox)
        If mPic Is Nothing Then Exit Sub
        Dim bitmap As Bitmap = New Bitmap(mPic.Image)
        Dim bmd As Imaging.BitmapData = bitmap.LockBits(New Rectangle(0, 0, mPic.Width, bitmap.Height), System.Drawing.Imaging.ImageLockMode.WriteOnly, System.Drawing.Imaging.PixelFormat.Format16bppRgb565)
        Dim scanline As Integer = bmd.Stride

        Dim bit As System.IntPtr = bmd.Scan0
        Dim dataLength As Integer = bitmap.Height * scanline - 1

        System.Runtime.InteropServices.Marshal.Copy(BmpData, 0, bit, dataLength + 1)
        bitmap.UnlockBits(bmd)

        ' The box gets the written bitmap as its new image, replacing the one it had.
        mPic.Image = bitmap
        mPic.Refresh()
    End Sub
    ''' <summary>
    ''' Unpacks 5 bits per colour, low byte first, into the 32-bit pixels, which libgdiplus can lock.
    ''' </summary>
    Public Sub WriteBitmapData_16Bit555(ByVal BmpData As Byte(), ByRef mPic As PictureBox)
        If mPic Is Nothing Then Exit Sub
        Dim bitmap As Bitmap = New Bitmap(mPic.Image)
        ' Locked ReadWrite and read in first, so pixels the buffer does not reach keep their
        ' current colours.
        Dim bmd As Imaging.BitmapData = bitmap.LockBits(New Rectangle(0, 0, mPic.Width, bitmap.Height), System.Drawing.Imaging.ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' Uses the same padded row size as ReadBitmapData_16Bit555, so a buffer from that routine
        ' maps back pixel for pixel.
        Dim scanline As Integer = (mPic.Width * 2 + 3) And Not 3
        Dim argb(bmd.Stride * bitmap.Height \ 4 - 1) As Integer
        System.Runtime.InteropServices.Marshal.Copy(bmd.Scan0, argb, 0, argb.Length)

        ' The caller's buffer size decides how much is written. It is meant to equal
        ' Height*Stride.
        Dim i, v As Integer
        For y As Integer = 0 To bitmap.Height - 1
            For x As Integer = 0 To mPic.Width - 1
                i = y * scanline + x * 2
                ' Exit For only leaves the row loop, but every later row starts further into the
                ' buffer, so writing in effect stops where the buffer ends.
                If i + 1 >= BmpData.Length Then Exit For
                v = BmpData(i) Or (CInt(BmpData(i + 1)) << 8)
                ' Alpha is always set to FF whatever bit 15 holds; each 5-bit colour is widened to
                ' 8 bits by Expand5.
                argb(y * bmd.Stride \ 4 + x) = &HFF000000 Or (Expand5(v >> 10) << 16) Or (Expand5(v >> 5) << 8) Or Expand5(v)
            Next
        Next
        System.Runtime.InteropServices.Marshal.Copy(argb, 0, bmd.Scan0, argb.Length)
        bitmap.UnlockBits(bmd)

        mPic.Image = bitmap
        mPic.Refresh()
    End Sub

    ''' <summary>
    ''' Widens 5 bits to 8 by repeating the top bits in the low ones: 1F gives F8 Or 07 = FF, 10
    ''' gives 80 Or 04 = 84, and 0 stays 0.
    ''' </summary>
    Private Function Expand5(ByVal v As Integer) As Integer
        v = v And &H1F
        Return (v << 3) Or (v >> 2)
    End Function

End Class
