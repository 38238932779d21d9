''' <summary>
''' Edits ten display pages in pTPCllt, each a clsTFTpage whose pSetnCllt holds clsTFTsection items;
''' three sections are shown on screen, each with an A half and an optional split B half carrying a
''' caption, an icon and a note image. showTFT_Info copies a page from the model into the controls
''' and UpdateTFTinfo copies the controls back, so page changes, saving and downloading all store
''' the page on screen first. Pages are saved to and loaded from XML, with images kept as run-length
''' hex strings. A download over USBHID is a chain driven by replies: GetDownloadIndex, then the
''' page frames from page 1 on, then the captions and pictures the device is not taken to hold, each
''' in 50-byte blocks. TimerRead polls for replies, ReceivByteArray picks the next step, and
''' TimerOver ends a step that gets no answer. PB.Visible doubles as the busy flag that the handlers
''' check before acting.
''' </summary>
Public Class TFT26Frm

#Region "const define"
	''' <summary>
	''' The first icon of a row sits at cstIcoLeft1 when the row is split and at cstIcoLeft2 when it
	''' is not; see the chkEnabled and chkSplit handlers.
	''' </summary>
	Const cstIcoLeft1 As Integer = 212
	Const cstIcoLeft2 As Integer = 336
	''' <summary>
	''' Largest number of image bytes SendNextBlock puts into one data frame; the last block of an
	''' image carries whatever remains.
	''' </summary>
	Const cst_SendSize As Integer = 50

#End Region

    ''' <summary>
    ''' Renders caption text into PictureBoxes and moves 16-bit pixel data between PictureBoxes and
    ''' byte arrays, for display, editing and download alike.
    ''' </summary>
    Private pp As New picPrintTextCls
    ''' <summary>
    ''' The ten pages, 1-based; newFile fills it and OpenXmlFile overwrites sections in place, and
    ''' page lookups clamp or check the index to 1..10.
    ''' </summary>
    Private pTPCllt As Collection
    ''' <summary>
    ''' A caption font size per on-screen row, index i - 1 for row i; filled by showTFT_Info,
    ''' changed through EditLabelFrm and written back by UpdateTFTinfo.
    ''' </summary>
    Private fontSize1(4) As Byte
    ''' <summary>
    ''' B caption font sizes, kept the same way as fontSize1.
    ''' </summary>
    Private fontSize2(4) As Byte
    ''' <summary>
    ''' Path of the open XML file; an empty value makes saveFile ask for a name and FileChanged show
    ''' (New file).
    ''' </summary>
    Private pFileName As String = ""
    ''' <summary>
    ''' 1-based position in pPicByt of the next byte SendNextBlock sends; StartPicTran and
    ''' StartCapTran reset it to 1 for each image.
    ''' </summary>
    Private CurPst As Integer
    ''' <summary>
    ''' Number of data frames sent for the current image; sent as the block number in each data
    ''' frame and as the total in completeTran.
    ''' </summary>
    Private SendCount As Integer
    Private pFiltType As Byte
    ''' <summary>
    ''' Pixel bytes of the image being transferred, already byte-swapped, converted to 565 and
    ''' mirrored per row; SendNextBlock slices it.
    ''' </summary>
    Private pPicByt() As Byte
    Private pFiltAllowOrNot As Byte
    ''' <summary>
    ''' 1-based position of the item being transferred, in pDownloadCapCllt while pDlTftWithCap is 1
    ''' and in pDownloadPicCllt while it is 2.
    ''' </summary>
    Private pCurPicIndex As Integer
    Private pClltDownload As Collection
	''' <summary>
	''' Rebuilds the model as ten pages: page 1 a sample Dimming_pageType page with three enabled
	''' sections, pages 2 to 10 Null_pageType. pSetnCllt is read right after New, so each clsTFTpage
	''' comes with its sections already in place. The document then counts as unnamed and unchanged.
	''' </summary>
	Private Sub newFile()
		' Page 1 is shown first, so that the page on screen is stored into the old pages, not the new.
		txtPageIndex.Value = 1
		' pTPCllt must already exist here; TFT26Frm_Load creates it before the first call.
		pTPCllt.Clear()
		Dim aPage As clsTFTpage
		Dim aSection As clsTFTsection
		Dim X As Integer
		For X = 1 To 10
			aPage = New clsTFTpage
			pTPCllt.Add(aPage)
			aPage.pPageIndex = X
			If X = 1 Then
				aPage.pPageType = ePageType.Dimming_pageType
				aSection = aPage.pSetnCllt(1)
				aSection.pSecMainType = 3
				aSection.pSectionAType = 1
				aSection.pCaptionAText = "Living Room" & vbCrLf & "Lamp"
				aSection.pCaptionAType = 1
				aSection.pSectionBType = 1

				aSection = aPage.pSetnCllt(2)
				aSection.pSecMainType = 3
				aSection.pSectionAType = 1
				aSection.pSectionBType = 1

				aSection.pCaptionAText = "Bathroom" & vbCrLf & "Lamp"
				aSection.pCaptionBText = "Kitchen"
				aSection.pCaptionAType = 1
				aSection.pCaptionBType = 1
				aSection.pSecAFontSize = 15
				aSection.pSecBFontSize = 15
				' Only the second sample section starts split.
				aSection.pSplit = 1

				aSection = aPage.pSetnCllt(3)
				aSection.pSecMainType = 3
				aSection.pSectionAType = 1
				aSection.pSplit = 0
				aSection.pSectionBType = 1
				aSection.pCaptionAText = "Master Room" & vbCrLf & "Lamp"
				aSection.pCaptionAType = 1
				aSection.pCaptionBType = 1

			Else
				aPage.pPageType = ePageType.Null_pageType
			End If
		Next
		' Setting the spinner above either drew the old page 1 or, if it was already 1, drew
		' nothing, so the new page 1 is drawn here.
		showTFT_Info(1)
		pFileName = ""
		FileChanged(False)
	End Sub
    ''' <summary>
    ''' Closing is refused while a download runs. Cancel in the save prompt, or in the save dialog
    ''' that Yes opens, keeps the form open.
    ''' </summary>
    Private Sub TFT26Frm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If isBusy() Then
            e.Cancel = True
            Exit Sub
        End If

		If pChanged Then
			Select Case isSaveFile()
				Case MsgBoxResult.Yes
					saveFile()
					' saveFile leaves pChanged set when its dialog is cancelled, so pChanged tells
					' here whether the file was written.
					e.Cancel = pChanged
				Case MsgBoxResult.No
				Case MsgBoxResult.Cancel
					e.Cancel = True
			End Select
		End If
    End Sub

    Private Sub TFT26Frm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
		gUsbWaitMs = 1000
		'------------
		CreateByteAry()
		' A hidden PB is what isBusy reports as not busy.
		PB.Visible = False

		' All section parts start hidden; the CheckedChanged handlers show them again when
		' showTFT_Info sets the check boxes.
		chkSplit0.Enabled = False
		chkSplit1.Enabled = False
		chkSplit2.Enabled = False
		picSplit0.Visible = False
		picSplit1.Visible = False
		picSplit2.Visible = False
		PicIco10.Visible = False
		PicIco11.Visible = False
		PicIco12.Visible = False
		PicIco20.Visible = False
		PicIco21.Visible = False
		PicIco22.Visible = False
		PicIcoCap10.Visible = False
		PicIcoCap11.Visible = False
		PicIcoCap12.Visible = False
		PicIcoCap20.Visible = False
		PicIcoCap21.Visible = False
		PicIcoCap22.Visible = False

		' Placeholder captions, replaced when showTFT_Info prints the model's texts.
		pp.Print("(Label11)", PicIcoCap10, 15, PictureBox1.BackColor)
		pp.Print("(Label12)", PicIcoCap11, 15, PictureBox1.BackColor)
		pp.Print("(Label13)", PicIcoCap12, 15, PictureBox1.BackColor)
		pp.Print("(Label21)", PicIcoCap20, 15, PictureBox1.BackColor)
		pp.Print("(Label22)", PicIcoCap21, 15, PictureBox1.BackColor)
		pp.Print("(Label23)", PicIcoCap22, 15, PictureBox1.BackColor)

		' Created before newFile, which clears it and adds the ten pages.
		pTPCllt = New Collection
		newFile()
		showTFT_Info(1)
	End Sub

	''' <summary>
	''' 256 four-digit hex strings built by CreateByteAry; handed to gCRC_IpsConfig for each
	''' outgoing frame and indexed by a byte value in isCommandCheckOut.
	''' </summary>
	Private pStrByte() As String
	''' <summary>
	''' Builds pStrByte by removing spaces and the 0x prefixes and splitting on commas. The last
	''' group has no trailing comma, so Split yields exactly 256 entries, indexes 0 to 255, with no
	''' empty tail.
	''' </summary>
	Private Sub CreateByteAry()
		Dim tmpStr As String = ""
		tmpStr += "0x0000, 0x1021, 0x2042, 0x3063, 0x4084, 0x50a5, 0x60c6, 0x70e7,"
		tmpStr += "0x8108, 0x9129, 0xa14a, 0xb16b, 0xc18c, 0xd1ad, 0xe1ce, 0xf1ef,"
		tmpStr += "0x1231, 0x0210, 0x3273, 0x2252, 0x52b5, 0x4294, 0x72f7, 0x62d6,"
		tmpStr += "0x9339, 0x8318, 0xb37b, 0xa35a, 0xd3bd, 0xc39c, 0xf3ff, 0xe3de,"
		tmpStr += "0x2462, 0x3443, 0x0420, 0x1401, 0x64e6, 0x74c7, 0x44a4, 0x5485,"
		tmpStr += "0xa56a, 0xb54b, 0x8528, 0x9509, 0xe5ee, 0xf5cf, 0xc5ac, 0xd58d,"
		tmpStr += "0x3653, 0x2672, 0x1611, 0x0630, 0x76d7, 0x66f6, 0x5695, 0x46b4,"
		tmpStr += "0xb75b, 0xa77a, 0x9719, 0x8738, 0xf7df, 0xe7fe, 0xd79d, 0xc7bc,"
		tmpStr += "0x48c4, 0x58e5, 0x6886, 0x78a7, 0x0840, 0x1861, 0x2802, 0x3823,"
		tmpStr += "0xc9cc, 0xd9ed, 0xe98e, 0xf9af, 0x8948, 0x9969, 0xa90a, 0xb92b,"
		tmpStr += "0x5af5, 0x4ad4, 0x7ab7, 0x6a96, 0x1a71, 0x0a50, 0x3a33, 0x2a12,"
		tmpStr += "0xdbfd, 0xcbdc, 0xfbbf, 0xeb9e, 0x9b79, 0x8b58, 0xbb3b, 0xab1a,"
		tmpStr += "0x6ca6, 0x7c87, 0x4ce4, 0x5cc5, 0x2c22, 0x3c03, 0x0c60, 0x1c41,"
		tmpStr += "0xedae, 0xfd8f, 0xcdec, 0xddcd, 0xad2a, 0xbd0b, 0x8d68, 0x9d49,"
		tmpStr += "0x7e97, 0x6eb6, 0x5ed5, 0x4ef4, 0x3e13, 0x2e32, 0x1e51, 0x0e70,"
		tmpStr += "0xff9f, 0xefbe, 0xdfdd, 0xcffc, 0xbf1b, 0xaf3a, 0x9f59, 0x8f78,"
		tmpStr += "0x9188, 0x81a9, 0xb1ca, 0xa1eb, 0xd10c, 0xc12d, 0xf14e, 0xe16f,"
		tmpStr += "0x1080, 0x00a1, 0x30c2, 0x20e3, 0x5004, 0x4025, 0x7046, 0x6067,"
		tmpStr += "0x83b9, 0x9398, 0xa3fb, 0xb3da, 0xc33d, 0xd31c, 0xe37f, 0xf35e,"
		tmpStr += "0x02b1, 0x1290, 0x22f3, 0x32d2, 0x4235, 0x5214, 0x6277, 0x7256,"
		tmpStr += "0xb5ea, 0xa5cb, 0x95a8, 0x8589, 0xf56e, 0xe54f, 0xd52c, 0xc50d,"
		tmpStr += "0x34e2, 0x24c3, 0x14a0, 0x0481, 0x7466, 0x6447, 0x5424, 0x4405,"
		tmpStr += "0xa7db, 0xb7fa, 0x8799, 0x97b8, 0xe75f, 0xf77e, 0xc71d, 0xd73c,"
		tmpStr += "0x26d3, 0x36f2, 0x0691, 0x16b0, 0x6657, 0x7676, 0x4615, 0x5634,"
		tmpStr += "0xd94c, 0xc96d, 0xf90e, 0xe92f, 0x99c8, 0x89e9, 0xb98a, 0xa9ab,"
		tmpStr += "0x5844, 0x4865, 0x7806, 0x6827, 0x18c0, 0x08e1, 0x3882, 0x28a3,"
		tmpStr += "0xcb7d, 0xdb5c, 0xeb3f, 0xfb1e, 0x8bf9, 0x9bd8, 0xabbb, 0xbb9a,"
		tmpStr += "0x4a75, 0x5a54, 0x6a37, 0x7a16, 0x0af1, 0x1ad0, 0x2ab3, 0x3a92,"
		tmpStr += "0xfd2e, 0xed0f, 0xdd6c, 0xcd4d, 0xbdaa, 0xad8b, 0x9de8, 0x8dc9,"
		tmpStr += "0x7c26, 0x6c07, 0x5c64, 0x4c45, 0x3ca2, 0x2c83, 0x1ce0, 0x0cc1,"
		tmpStr += "0xef1f, 0xff3e, 0xcf5d, 0xdf7c, 0xaf9b, 0xbfba, 0x8fd9, 0x9ff8,"
		tmpStr += "0x6e17, 0x7e36, 0x4e55, 0x5e74, 0x2e93, 0x3eb2, 0x0ed1, 0x1ef0"
		tmpStr = Replace(tmpStr, " ", "")
		tmpStr = Replace(tmpStr, "0x", "")
		pStrByte = Split(tmpStr, ",")
	End Sub

    ''' <summary>
    ''' Shows the first icon and caption of row 0 whenever the row is enabled, and the split bar
    ''' with the second icon and caption only when the row is both enabled and split. The first icon
    ''' moves to cstIcoLeft1 when split and to cstIcoLeft2 otherwise. UpdateTFTinfo later uses these
    ''' Visible values to decide which images to keep.
    ''' </summary>
    Private Sub chkEnabled0_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEnabled0.CheckedChanged
        chkSplit0.Enabled = chkEnabled0.Checked
        PicIco10.Visible = chkEnabled0.Checked
        PicIcoCap10.Visible = chkEnabled0.Checked
        If chkEnabled0.Checked Then
            picSplit0.Visible = chkSplit0.Checked
            PicIco20.Visible = chkSplit0.Checked
            PicIcoCap20.Visible = chkSplit0.Checked
        Else
            picSplit0.Visible = False
            PicIco20.Visible = False
            PicIcoCap20.Visible = False
        End If
        If chkSplit0.Checked Then
            PicIco10.Left = cstIcoLeft1
        Else
            PicIco10.Left = cstIcoLeft2
        End If
    End Sub

    ''' <summary>
    ''' Same as chkEnabled0_CheckedChanged, for row 1.
    ''' </summary>
    Private Sub chkEnabled1_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEnabled1.CheckedChanged
        chkSplit1.Enabled = chkEnabled1.Checked
        PicIco11.Visible = chkEnabled1.Checked
        PicIcoCap11.Visible = chkEnabled1.Checked
        If chkEnabled1.Checked Then
            picSplit1.Visible = chkSplit1.Checked
            PicIco21.Visible = chkSplit1.Checked
            PicIcoCap21.Visible = chkSplit1.Checked
        Else
            picSplit1.Visible = False
            PicIco21.Visible = False
            PicIcoCap21.Visible = False
        End If
        If chkSplit1.Checked Then
            PicIco11.Left = cstIcoLeft1
        Else
            PicIco11.Left = cstIcoLeft2
        End If
    End Sub

    ''' <summary>
    ''' Same as chkEnabled0_CheckedChanged, for row 2.
    ''' </summary>
    Private Sub chkEnabled2_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEnabled2.CheckedChanged
        chkSplit2.Enabled = chkEnabled2.Checked
        PicIco12.Visible = chkEnabled2.Checked
        PicIcoCap12.Visible = chkEnabled2.Checked
        If chkEnabled2.Checked Then
            picSplit2.Visible = chkSplit2.Checked
            PicIco22.Visible = chkSplit2.Checked
            PicIcoCap22.Visible = chkSplit2.Checked
        Else
            picSplit2.Visible = False
            PicIco22.Visible = False
            PicIcoCap22.Visible = False
        End If
        If chkSplit2.Checked Then
            PicIco12.Left = cstIcoLeft1
        Else
            PicIco12.Left = cstIcoLeft2
        End If
    End Sub

    ''' <summary>
    ''' Split toggling for row 0; it does not look at chkEnabled0, since chkEnabled0_CheckedChanged
    ''' disables chkSplit0 while the row is off.
    ''' </summary>
    Private Sub chkSplit0_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSplit0.CheckedChanged
        picSplit0.Visible = chkSplit0.Checked
        PicIco20.Visible = chkSplit0.Checked
        PicIcoCap20.Visible = chkSplit0.Checked
        If chkSplit0.Checked Then
            PicIco10.Left = cstIcoLeft1
        Else
            PicIco10.Left = cstIcoLeft2
        End If
    End Sub

    ''' <summary>
    ''' Same as chkSplit0_CheckedChanged, for row 1.
    ''' </summary>
    Private Sub chkSplit1_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSplit1.CheckedChanged
        picSplit1.Visible = chkSplit1.Checked
        PicIco21.Visible = chkSplit1.Checked
        PicIcoCap21.Visible = chkSplit1.Checked
        If chkSplit1.Checked Then
            PicIco11.Left = cstIcoLeft1
        Else
            PicIco11.Left = cstIcoLeft2
        End If
    End Sub

    ''' <summary>
    ''' Same as chkSplit0_CheckedChanged, for row 2.
    ''' </summary>
    Private Sub chkSplit2_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSplit2.CheckedChanged
        picSplit2.Visible = chkSplit2.Checked
        PicIco22.Visible = chkSplit2.Checked
        PicIcoCap22.Visible = chkSplit2.Checked
        If chkSplit2.Checked Then
            PicIco12.Left = cstIcoLeft1
        Else
            PicIco12.Left = cstIcoLeft2
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        pp.Print(TextBox1.Text, PicIcoCap10, 15, PictureBox1.BackColor)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim mCapByt(2) As Byte
        pp.ReadBitmapData_16Bit565(PicIcoCap10, mCapByt)
        pp.WriteBitmapData_16Bit565(mCapByt, PicIcoCap20)
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim mCapByt(2) As Byte
        pp.ReadBitmapData_16Bit565(PicIcoCap11, mCapByt)
        pp.WriteBitmapData_16Bit565(mCapByt, PicIcoCap20)
    End Sub

    ''' <summary>
    ''' PB is shown while a download's image phase runs (DownUserDefineCap, UPDATA_RESP_RESET) and
    ''' hidden by CtlVarStatusOver and OverTime, so its visibility serves as the busy state.
    ''' </summary>
    Private Function isBusy() As Boolean
        Return PB.Visible
    End Function

    ''' <summary>
    ''' Opens SelectPicFrm on the clicked icon together with its note picture, found by name:
    ''' characters 7 and 8 of PicIco21 are 21, giving picIcoNote21. The document is marked changed
    ''' after the dialog closes, whatever the user chose there. A run-time error ends in a message
    ''' box.
    ''' </summary>
    Private Sub SelectPicBmp_Click(sender As System.Object, e As System.EventArgs) Handles PicIco10.Click, PicIco11.Click, PicIco12.Click, PicIco20.Click, PicIco21.Click, PicIco22.Click
        If isBusy() Then
            Exit Sub
        End If

        On Error GoTo Err
        Dim aPicBmp As PictureBox = sender
        Dim aPicNote As PictureBox = getControlByName("picIcoNote" & Mid(aPicBmp.Name, 7, 2), Me)
		SelectPicFrm.Init_(aPicNote, aPicBmp)

        SelectPicFrm.ShowDialog()
		FileChanged(True)

		Exit Sub
Err:    MsgBox(Err.Description, , "Err")
    End Sub

    ''' <summary>
    ''' Closing goes through TFT26Frm_FormClosing, which asks about saving.
    ''' </summary>
    Private Sub cmdExit_Click(sender As System.Object, e As System.EventArgs) Handles cmdExit.Click
        If isBusy() Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Characters 10 and 11 of the caption box name pick the font array and its slot: PicIcoCap21
    ''' uses fontSize2(1), PicIcoCap10 uses fontSize1(0). gTmpByte carries the size into
    ''' EditLabelFrm and back, so it is set before Init_ and read after ShowDialog returns.
    ''' </summary>
    Private Sub PicIcoCap10_Click(sender As System.Object, e As System.EventArgs) Handles PicIcoCap10.Click, PicIcoCap11.Click, PicIcoCap12.Click, PicIcoCap20.Click, PicIcoCap21.Click, PicIcoCap22.Click
        If isBusy() Then Exit Sub

        Dim aLabel As PictureBox = sender
        Dim mI As Byte = Val(Mid(aLabel.Name, 11, 1))
        If Mid(aLabel.Name, 10, 1) = "1" Then
			gTmpByte = fontSize1(mI)
			EditLabelFrm.Init_(aLabel, PictureBox1.BackColor, gTmpByte)
			EditLabelFrm.ShowDialog()
			fontSize1(mI) = gTmpByte
		Else
			gTmpByte = fontSize2(mI)
			EditLabelFrm.Init_(aLabel, PictureBox1.BackColor, gTmpByte)
			EditLabelFrm.ShowDialog()
			fontSize2(mI) = gTmpByte
        End If
		FileChanged(True)
	End Sub

#Region "<显示TFT信息>"
	''' <summary>
	''' Copies page mIdx, clamped to 1..10, into the three rows on screen, finding each row's
	''' controls by name with the suffix i - 1. Setting Checked raises the CheckedChanged handlers,
	''' which set visibility. Caption text goes into each caption box's Tag, where UpdateTFTinfo
	''' reads it back.
	''' </summary>
	Private Sub showTFT_Info(ByVal mIdx As Integer)
		If mIdx > 10 Then mIdx = 10
		If mIdx < 1 Then mIdx = 1
		'------------
		If pTPCllt Is Nothing Then Exit Sub
		Dim aPage As clsTFTpage = pTPCllt(mIdx)
		Dim i As Integer
		Dim chkEnabled As CheckBox
		Dim chkSplit As CheckBox
		Dim picIcoNote1 As PictureBox
		Dim picIcoNote2 As PictureBox
		Dim picCap1 As PictureBox
		Dim picCap2 As PictureBox
		Dim picIco1 As PictureBox
		Dim picIco2 As PictureBox
		For i = 1 To 3
			chkEnabled = getControlByName("chkEnabled" & i - 1, Me)
			chkSplit = getControlByName("chkSplit" & i - 1, Me)
			picCap1 = getControlByName("PicIcoCap1" & i - 1, Me)
			picCap2 = getControlByName("PicIcoCap2" & i - 1, Me)
			picIco1 = getControlByName("PicIco1" & i - 1, Me)
			picIco2 = getControlByName("PicIco2" & i - 1, Me)
			picIcoNote1 = getControlByName("PicIcoNote1" & i - 1, Me)
			picIcoNote2 = getControlByName("PicIcoNote2" & i - 1, Me)
			Dim aSection As clsTFTsection = aPage.pSetnCllt(i)
			' Caption type 0 is written back into the model as 1, the same default UpdateTFTinfo
			' and StartPageSectionTran apply.
			If aSection.pCaptionAType = 0 Then aSection.pCaptionAType = 1
			If aSection.pCaptionBType = 0 Then aSection.pCaptionBType = 1
			picCap1.Tag = aSection.pCaptionAText
			picCap2.Tag = aSection.pCaptionBText
			If aSection.pSecMainType > 0 Then
				chkEnabled.Checked = True
				' A nonzero pSplit checks the box. A disabled section leaves chkSplit as it was.
				chkSplit.Checked = aSection.pSplit
			Else
				chkEnabled.Checked = False
			End If

			' The font arrays are refreshed here so UpdateTFTinfo later writes back this page's
			' sizes rather than those of the page shown before.
			fontSize1(i - 1) = aSection.pSecAFontSize
			fontSize2(i - 1) = aSection.pSecBFontSize
			pp.Print(aSection.pCaptionAText, picCap1, aSection.pSecAFontSize, PictureBox1.BackColor)
			pp.Print(aSection.pCaptionBText, picCap2, aSection.pSecBFontSize, PictureBox1.BackColor)
			' An empty A1 string means no stored image: both A pictures then get the picOld and
			' picOldNote images, and A2 is decoded only when A1 is present. The B half follows the
			' same rule below.
			If aSection.pSecA1ImgDataStr = "" Then
				picIco1.Image = picOld.Image
				picIcoNote1.Image = picOldNote.Image
			Else
				displayImgFromCompactStr(aSection.pSecA1ImgDataStr, picIco1)
				displayImgFromCompactStr(aSection.pSecA2ImgDataStr, picIcoNote1)
			End If

			If aSection.pSecB1ImgDataStr = "" Then
				picIco2.Image = picOld.Image
				picIcoNote2.Image = picOldNote.Image
			Else
				displayImgFromCompactStr(aSection.pSecB1ImgDataStr, picIco2)
				displayImgFromCompactStr(aSection.pSecB2ImgDataStr, picIcoNote2)
			End If
		Next
	End Sub

    ''' <summary>
    ''' Expands a run-length string (see imgByteToCompactStr) to plain hex, turns each pair of hex
    ''' digits into a byte and writes the bytes into mPic as 16-bit 555 pixels. For an empty string
    ''' imgStrToByte leaves the two-element starting array as it is, and that array is what gets
    ''' passed on.
    ''' </summary>
    Private Sub displayImgFromCompactStr(ByVal imgStr As String, ByVal mPic As PictureBox)
        Dim mImgByt(1) As Byte
        Dim mDetailStr As String

        mDetailStr = StrCompactToDetail(imgStr)
        imgStrToByte(mDetailStr, mImgByt)
        pp.WriteBitmapData_16Bit555(mImgByt, mPic)
    End Sub
#End Region

    ''' <summary>
    ''' oldPage is Static, so it keeps the page that was on screen between calls; it starts at 0 and
    ''' is treated as 1. The controls are stored into oldPage before the new page is drawn; swapping
    ''' the two calls would copy the new page into the old one. While busy the change is ignored and
    ''' oldPage stays.
    ''' </summary>
    Private Sub txtPageIndex_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtPageIndex.ValueChanged
        Static oldPage As Byte
        If isBusy() Then Exit Sub
        If oldPage = 0 Then oldPage = 1
        UpdateTFTinfo(oldPage)
        showTFT_Info(txtPageIndex.Value)
		oldPage = txtPageIndex.Value
	End Sub
#Region "<更新TFT信息>"
	''' <summary>
	''' Writes the three rows on screen into page mIdx, clamped to 1..10. An enabled row becomes
	''' pSecMainType 3 and pSectionAType 1, a disabled one 0 and 0, and pSectionBType follows the
	''' split box. Caption text comes from the caption boxes' Tag and sizes from fontSize1 and
	''' fontSize2, with 0 replaced by 15.
	''' </summary>
	Private Sub UpdateTFTinfo(ByVal mIdx As Integer)
		If pTPCllt Is Nothing Then Exit Sub
		If mIdx > 10 Then mIdx = 10
		If mIdx < 1 Then mIdx = 1
		'----------------------------
		Dim aPage As clsTFTpage = pTPCllt(mIdx)
		Dim i As Integer
		Dim chkEnabled As CheckBox
		Dim chkSplit As CheckBox
		Dim picIcoNote1 As PictureBox
		Dim picIcoNote2 As PictureBox
		Dim picCap1 As PictureBox
		Dim picCap2 As PictureBox
		Dim picIco1 As PictureBox
		Dim picIco2 As PictureBox
		For i = 1 To 3
			chkEnabled = getControlByName("chkEnabled" & i - 1, Me)
			chkSplit = getControlByName("chkSplit" & i - 1, Me)
			picCap1 = getControlByName("PicIcoCap1" & i - 1, Me)
			picCap2 = getControlByName("PicIcoCap2" & i - 1, Me)
			picIco1 = getControlByName("PicIco1" & i - 1, Me)
			picIco2 = getControlByName("PicIco2" & i - 1, Me)
			picIcoNote1 = getControlByName("PicIcoNote1" & i - 1, Me)
			picIcoNote2 = getControlByName("PicIcoNote2" & i - 1, Me)

			Dim aSection As clsTFTsection = aPage.pSetnCllt(i)
			'--------------------------
			aSection.pSecMainType = IIf(chkEnabled.Checked, 3, 0)
			aSection.pCaptionAText = picCap1.Tag
			aSection.pCaptionBText = picCap2.Tag
			aSection.pSplit = chkSplit.Checked
			aSection.pSectionAType = If(chkEnabled.Checked, 1, 0)
			' pSecDimming is reset to 0 each time a page is written back, so a value loaded from a
			' file does not survive this.
			aSection.pSecDimming = 0
			aSection.pCaptionAType = 1
			aSection.pSecAFontSize = fontSize1(i - 1)
			aSection.pSecBFontSize = fontSize2(i - 1)
			If aSection.pSecAFontSize = 0 Then aSection.pSecAFontSize = 15
			If aSection.pSecBFontSize = 0 Then aSection.pSecBFontSize = 15
			aSection.pSectionBType = If(chkSplit.Checked, 1, 0)
			aSection.pCaptionBType = 1
			If aSection.pSectionAType < 0 Then aSection.pSectionAType = 0
			If aSection.pSectionBType < 0 Then aSection.pSectionBType = 0
			' Stored as a number, a Checked value of True becomes -1 in VB; this turns it into 1,
			' the value newFile uses.
			If aSection.pSplit < 0 Then aSection.pSplit = 1

			' Image strings are kept only for visible pictures, and the CheckedChanged handlers
			' tie visibility to the enabled and split boxes. Turning a row off or unsplitting it
			' therefore clears that half's images when the page is written back.
			If picIco1.Visible Then
				aSection.pSecA1ImgDataStr = getImgCompactStr(picIco1)
				aSection.pSecA2ImgDataStr = getImgCompactStr(picIcoNote1)
			Else
				aSection.pSecA1ImgDataStr = ""
				aSection.pSecA2ImgDataStr = ""
			End If

			If picIco2.Visible Then
				aSection.pSecB1ImgDataStr = getImgCompactStr(picIco2)
				aSection.pSecB2ImgDataStr = getImgCompactStr(picIcoNote2)
			Else
				aSection.pSecB1ImgDataStr = ""
				aSection.pSecB2ImgDataStr = ""
			End If

		Next
	End Sub

    ''' <summary>
    ''' Reads mPic as 16-bit 555 pixel bytes and returns them run-length encoded;
    ''' displayImgFromCompactStr reverses this.
    ''' </summary>
    Public Function getImgCompactStr(ByRef mPic As PictureBox) As String
        Dim mImgByt(1) As Byte
        pp.ReadBitmapData_16Bit555(mPic, mImgByt)
        getImgCompactStr = imgByteToCompactStr(mImgByt)
    End Function

    ''' <summary>
    ''' Run-length encodes pixel bytes, two bytes at a time, as a four-character hex token, first
    ''' byte first. A run of two or more equal tokens is written as (token*count) with a decimal
    ''' count; a lone token is written plainly. The first token is written on its own and never
    ''' starts a run: tokens A A A B encode as A(A*2)B. The array needs an even length, since each
    ''' step reads byt(i + 1).
    ''' </summary>
    Public Function imgByteToCompactStr(ByRef byt() As Byte) As String
        Dim i As Integer

        Dim ll As Integer
        Dim uu As Integer

        Dim mCount As Integer
        Dim StrDetail As String = ""
        Dim mHexStr As String = ""
        Dim mStr As String = ""

        ll = LBound(byt)
        uu = UBound(byt)
        ' ----------------------
        mStr = ""
        mCount = 0
        For i = ll To uu Step 2
            mHexStr = gPreAddZero(Hex(byt(i)), 2) & _
                    gPreAddZero(Hex(byt(i + 1)), 2)
            If i = ll Then
                StrDetail = mHexStr
            Else
                If mHexStr = mStr Then
                    mCount = mCount + 1
                Else
                    ' mStr is empty only at the second token, when no run is pending yet.
                    If mStr = "" Then
                    Else
                        If mCount < 2 Then
                            StrDetail += mStr
                        Else
                            StrDetail = StrDetail & "(" & mStr & "*" & Trim(mCount) & ")"
                        End If
                        mStr = ""
                        mCount = 0
                    End If
                    mStr = mHexStr
                    mCount = 1
                End If
            End If
        Next
        ' Flushes the run still pending after the last token.
        If mStr = "" Then
        Else
            If mCount < 2 Then
                StrDetail += mStr
            Else
                StrDetail = StrDetail & "(" & mStr & "*" & Trim(mCount) & ")"
            End If
        End If
        Return StrDetail
    End Function
    ''' <summary>
    ''' Expands one group: with the brackets removed, a '*' at character 5 means a four-character
    ''' token followed by a decimal count, so (0F0F*3) gives 0F0F0F0F0F0F. Anything else yields only
    ''' its first four characters.
    ''' </summary>
    Private Function createRepeatStr(ByVal mStr As String) As String
        Dim NewStr As String
        Dim k As Integer

        NewStr = Replace(mStr, "(", "")
        NewStr = Replace(NewStr, ")", "")
        If Mid(NewStr, 5, 1) = "*" And Len(mStr) >= 6 Then
            Dim m As Integer
            k = CLng(Mid(NewStr, 6))
            NewStr = Mid(NewStr, 1, 4)
            createRepeatStr = ""
            For m = 1 To k
                createRepeatStr = createRepeatStr & NewStr
            Next
        Else
            createRepeatStr = Mid(NewStr, 1, 4)
        End If
    End Function
    ''' <summary>
    ''' Walks the string from mSt, copying text before each bracketed group unchanged and replacing
    ''' the group with createRepeatStr's expansion, then appends the rest once no complete group
    ''' follows. InStr returns 0 when nothing is found, which fails the aI &gt;= mSt test. Example:
    ''' 1234(ABCD*2)5678 becomes 1234ABCDABCD5678.
    ''' </summary>
    Private Function StrCompactToDetail(ByVal mStr As String) As String
        Dim tmpStr As String
        Dim mSt As Integer
        Dim aI As Integer
        Dim aJ As Integer

        mSt = 1
        StrCompactToDetail = ""
        While True
            aI = InStr(mSt, mStr, "(")
            aJ = InStr(mSt, mStr, ")")
            If aI >= mSt And aJ > aI Then
                tmpStr = Mid(mStr, aI, aJ - aI + 1)
                StrCompactToDetail = StrCompactToDetail & _
                                Mid(mStr, mSt, aI - mSt) & createRepeatStr(tmpStr)
                mSt = aJ + 1
            Else
                StrCompactToDetail = StrCompactToDetail & Mid(mStr, mSt)
                Exit While
            End If
        End While
    End Function

    ''' <summary>
    ''' Turns plain hex text into bytes, two characters per byte, replacing mByte. An empty string
    ''' returns at once and leaves mByte as the caller passed it. Len / 2 is a Double converted to
    ''' Integer, so the text is expected to have an even length.
    ''' </summary>
    Private Sub imgStrToByte(ByVal mStr As String, ByRef mByte() As Byte)
        Dim tmpStr As String = ""
        Dim tmpStr1 As String = ""
        Dim mLen As Integer
        Dim j As Integer

        If mStr = "" Then
            Exit Sub
        End If

        mLen = Len(mStr) / 2

        ReDim mByte(mLen - 1)
        For j = 1 To mLen
            mByte(j - 1) = Val("&H" & Mid(mStr, (j - 1) * 2 + 1, 2))
        Next
    End Sub
#End Region


#Region "<文件操作>"

    ''' <summary>
    ''' A changed document gets the save prompt first. After Yes, a save that did not happen
    ''' (pChanged still True) stops the new file; Cancel also stops it.
    ''' </summary>
    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        If isBusy() Then Exit Sub
		If pChanged Then
			Select Case isSaveFile()
				Case MsgBoxResult.Yes
					saveFile()
					If pChanged Then Exit Sub
				Case MsgBoxResult.No
				Case MsgBoxResult.Cancel
					Exit Sub
			End Select
		End If
		newFile()
	End Sub

	''' <summary>
	''' Writes the model to pFileName, asking for a name when there is none. The page on screen is
	''' stored into the model first, or its edits would be missing from the file. A cancelled dialog
	''' returns with pChanged still set, which is how callers detect it.
	''' </summary>
	Private Sub saveFile()
		If isBusy() Then Exit Sub
		UpdateTFTinfo(txtPageIndex.Value)
		If pFileName = "" Then
			sfdDevice.Filter = "XML Files(*.xml)|*.xml"
			sfdDevice.FilterIndex = 1
			sfdDevice.InitialDirectory = Application.StartupPath
			sfdDevice.FileName = ""
			sfdDevice.Title = "Save file"
			If sfdDevice.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
			pFileName = sfdDevice.FileName
		End If

		Me.Cursor = Cursors.WaitCursor
		saveXmlData(pFileName)
		Me.Cursor = Cursors.Default
		FileChanged(False)
	End Sub

	''' <summary>
	''' Writes root/TFT_page_list with one TFT_page_rec per section of every page, repeating the
	''' page index and type in each record and adding the section number as SecionIndex. Element
	''' names must match those OpenXmlFile reads, spelling and case included (SecionIndex,
	''' pSecBfontSize). Caption texts go through SpaceToASC here and come back through ASCToSpace.
	''' With no pages, an empty root is written.
	''' </summary>
	Private Sub saveXmlData(ByVal mFileName As String)
		'----------
		Dim xmlDoc As New Xml.XmlDocument()
		' create root node
		Dim node_root As Xml.XmlNode = xmlDoc.CreateElement("root")
		'-------------------------------
		Dim recNode As Xml.XmlElement
		Dim fldNode As Xml.XmlElement
		'------------------------
		If pTPCllt IsNot Nothing Then
			If pTPCllt.Count > 0 Then
				'-----------------------------------
				recNode = xmlDoc.CreateElement("TFT_page_list")
				Dim aPage As clsTFTpage
				Dim aSection As clsTFTsection
				Dim i As Integer
				For i = 1 To pTPCllt.Count
					aPage = pTPCllt.Item(i)
					Dim js As Integer
					Dim jm As Integer = aPage.pSetnCllt.Count

					For js = 1 To jm
						aSection = aPage.pSetnCllt.Item(js)

						fldNode = xmlDoc.CreateElement("TFT_page_rec")

						fldNode.AppendChild(CreateField(xmlDoc, "pPageIndex", aPage.pPageIndex))
						fldNode.AppendChild(CreateField(xmlDoc, "pPageType", aPage.pPageType))
						fldNode.AppendChild(CreateField(xmlDoc, "pCaptionAText", SpaceToASC(aSection.pCaptionAText)))
						fldNode.AppendChild(CreateField(xmlDoc, "pCaptionAType", aSection.pCaptionAType))
						fldNode.AppendChild(CreateField(xmlDoc, "pCaptionBText", SpaceToASC(aSection.pCaptionBText)))
						fldNode.AppendChild(CreateField(xmlDoc, "pCaptionBType", aSection.pCaptionBType))
						fldNode.AppendChild(CreateField(xmlDoc, "pSectionAType", aSection.pSectionAType))
						fldNode.AppendChild(CreateField(xmlDoc, "pSectionBType", aSection.pSectionBType))
						fldNode.AppendChild(CreateField(xmlDoc, "pSplit", aSection.pSplit))
						fldNode.AppendChild(CreateField(xmlDoc, "SecionIndex", js))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecMainType", aSection.pSecMainType))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecDimming", aSection.pSecDimming))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecA1ImgDataStr", aSection.pSecA1ImgDataStr))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecA2ImgDataStr", aSection.pSecA2ImgDataStr))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecB1ImgDataStr", aSection.pSecB1ImgDataStr))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecB2ImgDataStr", aSection.pSecB2ImgDataStr))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecAFontSize", aSection.pSecAFontSize))
						fldNode.AppendChild(CreateField(xmlDoc, "pSecBfontSize", aSection.pSecBFontSize))

						recNode.AppendChild(fldNode)
					Next
				Next
				node_root.AppendChild(recNode)
			End If
		End If
		' append root node to the document
		xmlDoc.AppendChild(node_root)
		' save the document
		xmlDoc.Save(mFileName)
		xmlDoc = Nothing
	End Sub


	''' <summary>
	''' Same save prompt as cmdNew_Click, then the open dialog. The spinner is set to 1 before
	''' loading, as in newFile, and page 1 is drawn again after loading because setting the spinner
	''' drew the data that was there before.
	''' </summary>
	Private Sub cmdOpen_Click(sender As System.Object, e As System.EventArgs) Handles cmdOpen.Click
		If isBusy() Then Exit Sub
		If pChanged Then
			Select Case isSaveFile()
				Case MsgBoxResult.Yes
					saveFile()
					If pChanged Then Exit Sub
				Case MsgBoxResult.No
				Case MsgBoxResult.Cancel
					Exit Sub
			End Select
		End If
		ofdDevice.Filter = "XML Files(*.xml)|*.xml"
		ofdDevice.FilterIndex = 1
		' A previous path is offered as the dialog's file name; the start folder is set only when
		' there is none.
		If pFileName = "" Then ofdDevice.InitialDirectory = Application.StartupPath
		ofdDevice.Title = "Open file"
		ofdDevice.FileName = pFileName
		If ofdDevice.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

		pFileName = ofdDevice.FileName
		Me.Cursor = Cursors.WaitCursor
		txtPageIndex.Value = 1
		OpenXmlFile(pFileName)
		showTFT_Info(1)
		FileChanged(False)
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Loads page records written by saveXmlData into the ten existing pages. Each record names its
	''' page (1 to 10) and section (1 to 4) and overwrites only that section; records with other
	''' indexes are skipped, and sections missing from the file keep what they held. A run-time
	''' error jumps to Err_.
	''' </summary>
	Public Sub OpenXmlFile(ByVal mFilePath As String)
		Dim xmlDoc As Xml.XmlDocument
		Dim nid As Xml.XmlNode
		Dim nid_page As Xml.XmlNode
		Err.Clear()
		On Error GoTo Err_
		'-----------
		Me.Cursor = Cursors.WaitCursor
		xmlDoc = New Xml.XmlDocument
		xmlDoc.Load(mFilePath)
		nid = xmlDoc.SelectSingleNode("root")

		' The pages are filled in place here and not created, so pTPCllt must already hold them.
		If pTPCllt Is Nothing Then
			gMsgErr("Open file fasle!", "Message")
			Exit Sub
		End If

		nid_page = getChildNodeByName(nid, "TFT_page_list", -1)
		If nid_page IsNot Nothing Then
			Dim aPage As clsTFTpage
			Dim aSection As clsTFTsection
			Dim aPageIdx As Byte
			Dim sectionIdx As Byte

			For Each nid In nid_page.ChildNodes
				aPageIdx =
					Val(getChildNodeTextByName(nid, "pPageIndex", 0))
				' Val gives 0 for non-numeric text, so such a record fails the range test below.
				sectionIdx = Val(getChildNodeTextByName(nid, "SecionIndex", 9))
				If aPageIdx > 0 And aPageIdx < 11 And sectionIdx > 0 And sectionIdx < 5 Then
					aPage = pTPCllt(aPageIdx)
					aSection = aPage.pSetnCllt(sectionIdx)
					aPage.pPageIndex = aPageIdx
					aPage.pPageType =
								getChildNodeTextByName(nid, "pPageType", 1)
					Dim mFile As clsTFTsection = aSection
					mFile.pCaptionAText = ASCToSpace(getChildNodeTextByName(nid, "pCaptionAText", 2))
					mFile.pCaptionAType = Val(getChildNodeTextByName(nid, "pCaptionAType", 3))
					mFile.pCaptionBText = ASCToSpace(getChildNodeTextByName(nid, "pCaptionBText", 4))
					mFile.pCaptionBType = Val(getChildNodeTextByName(nid, "pCaptionBType", 5))
					mFile.pSectionAType = Val(getChildNodeTextByName(nid, "pSectionAType", 6))
					mFile.pSectionBType = Val(getChildNodeTextByName(nid, "pSectionBType", 7))
					mFile.pSplit = Val(getChildNodeTextByName(nid, "pSplit", 8))
					mFile.pSecMainType = Val(getChildNodeTextByName(nid, "pSecMainType", 10))
					mFile.pSecDimming = Val(getChildNodeTextByName(nid, "pSecDimming", 11))
					mFile.pSecA1ImgDataStr = getChildNodeTextByName(nid, "pSecA1ImgDataStr", 12)
					mFile.pSecA2ImgDataStr = getChildNodeTextByName(nid, "pSecA2ImgDataStr", 13)
					mFile.pSecB1ImgDataStr = getChildNodeTextByName(nid, "pSecB1ImgDataStr", 14)
					mFile.pSecB2ImgDataStr = getChildNodeTextByName(nid, "pSecB2ImgDataStr", 15)
					mFile.pSecAFontSize = Val(getChildNodeTextByName(nid, "pSecAFontSize", 16))
					mFile.pSecBFontSize = Val(getChildNodeTextByName(nid, "pSecBfontSize", 17))
					mFile = Nothing
				End If
			Next
		End If

' The normal path falls through here too, so the cursor is reset either way; the message appears
' only when an error was raised.
Err_:
		xmlDoc = Nothing
		Me.Cursor = Cursors.Default

		If Err.Number <> 0 Then gMsgErr(Err.Description, "Message")
	End Sub


	''' <summary>
	''' Always asks for a file name, offering the current one, then saves like saveFile; cancelling
	''' leaves pFileName and pChanged as they were.
	''' </summary>
	Private Sub cmdSaveAs_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveAs.Click
		If isBusy() Then Exit Sub
		UpdateTFTinfo(txtPageIndex.Value)
		sfdDevice.Filter = "XML Files(*.xml)|*.xml"
		sfdDevice.FilterIndex = 1
		sfdDevice.InitialDirectory = Application.StartupPath
		sfdDevice.FileName = pFileName
		sfdDevice.Title = "Save as"
		If sfdDevice.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

		pFileName = sfdDevice.FileName

		Me.Cursor = Cursors.WaitCursor
		saveXmlData(pFileName)
		Me.Cursor = Cursors.Default
		FileChanged(False)
	End Sub

#End Region

#Region "<下传图片revising>"

    ''' <summary>
    ''' Starts a download by asking the device for its stored index pair; every later step is
    ''' started by a reply handled in ReceivByteArray.
    ''' </summary>
    Private Sub cmdDownload_Click(sender As System.Object, e As System.EventArgs) Handles cmdDownload.Click

        If USBHID.FindTheHid() = False Then
            gMsgErr("Failed to connect USB device!", "Message")
        End If


        If isBusy() Then Exit Sub

		GetDownloadIndex()
    End Sub

    Private Function UsbReconnect() As Boolean
        UsbReconnect = USBHID.FindTheHid()
        If UsbReconnect = False Then
            gMsgErr("Failed to connect USB device!", "Message")
        End If
    End Function

#Region "load bootimg"
	''' <summary>
	''' Sends the CMD_HD_TO_PC_GetDownloadIndex request. The frame is assembled in clsCmd from
	''' header, length, code and check parts, with zeros in the length and check parts ahead of
	''' LenCacl_IpsConfig and gCRC_IpsConfig, and GetCmdBits copies it out; the other frames here
	''' are built the same way. After a good write the timers start and CurStu is set Busy with this
	''' command, so ReceivByteArray accepts the reply.
	''' </summary>
	Private Sub GetDownloadIndex()
		Dim mCmd As clsCmd
		Dim mByt() As Byte
		mCmd = New clsCmd
		With mCmd
			.addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
			.addBits(eCmdPstType.Len_CmdPstType, {0, 0})
			.addBits(eCmdPstType.Code_CmdPstType, {&HF9, &HD9})
			.addBits(eCmdPstType.Check_CmdPstType, {0, 0})

			.LenCacl_IpsConfig()
			.gCRC_IpsConfig(pStrByte)
			.GetCmdBits(mByt)
		End With
		mCmd = Nothing

		showByte(mByt)

		If USBHID.WriteReport(mByt) = False Then
			CtlVarStatusOver()
		Else
			WaitBegin()
			'-------------
			With CurStu
				.CmdStaus = eCmdStatus.Busy
				.CurrCmd = eMyCMD.CMD_HD_TO_PC_GetDownloadIndex
			End With
			mByt = Nothing
		End If
	End Sub
    ''' <summary>
    ''' Arms a reply wait: TimerOver is disabled before the interval is set so its countdown starts
    ''' over, TimerRead begins polling, and ctlBusy updates the controls. Intervals are
    ''' milliseconds: 2000 by default, 3000 for blocks and page frames, 9000 for the start of an
    ''' image.
    ''' </summary>
    Private Sub WaitBegin(Optional ByVal mInterval As Integer = 2000)
		TimerOver.Enabled = False
		TimerOver.Interval = mInterval
		TimerOver.Enabled = True
		TimerRead.Enabled = True
		ctlBusy()
    End Sub

    ''' <summary>
    ''' Stops both timers; a reply and a timeout each call this, so only one of them acts on a given
    ''' wait.
    ''' </summary>
    Private Sub WaitEnd()
        TimerOver.Enabled = False
        TimerRead.Enabled = False
    End Sub

    ''' <summary>
    ''' Polls USBHID for a report into pByt. When pByt(1) and pByt(2) hold the frame header and
    ''' pByt(4) is below 61, the frame is copied out without pByt(0) and cut to pByt(4) + 2 bytes,
    ''' the header plus the pByt(4) bytes after it; with pByt(4) = 8, pByt(1) to pByt(10) are passed
    ''' on. Any other report goes to ReceivByteArray whole.
    ''' </summary>
    Private Sub TimerRead_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRead.Tick
		If USBHID.ReadReport(pByt) Then
			WaitEnd()
			If pByt(1) = Val("&HCC") And pByt(2) = Val("&H77") And pByt(4) < 61 Then
				Dim mBytForward() As Byte
				Dim j As Integer
				ReDim mBytForward(pByt(4) + 1)
				For j = 0 To UBound(mBytForward)
					mBytForward(j) = pByt(j + 1)
				Next
				ReceivByteArray(mBytForward)
			Else
				ReceivByteArray(pByt)
			End If
		End If
    End Sub

    ''' <summary>
    ''' Ends a transfer locally: clears the block position, hides PB so isBusy turns false,
    ''' re-enables the controls through ctlBusy and restores the cursor. CurStu is left as it is.
    ''' </summary>
    Private Sub CtlVarStatusOver()
		CurPst = 0
		PB.Visible = False
		ctlBusy()
		Me.Cursor = Cursors.Default
    End Sub

    ' Check if the first two bytes is 0xCC,0x77 ------------- Inspection command integrity
    Private Function isCommandIntegrity(ByRef mByte() As Byte) As Boolean
        On Error GoTo Err_
        isCommandIntegrity = True
        Dim mLen As Integer

        ' At least six bytes are required (UBound 5 or more), covering the header, length and the
        ' two code bytes ReceivByteArray reads; any exception counts as a failed check.
        If UBound(mByte) < 5 Then
            isCommandIntegrity = False
        Else
            mLen = mByte(3)
            If mByte(0) <> &HCC Or mByte(1) <> &H77 Then
                isCommandIntegrity = False
            End If
        End If
        Exit Function
Err_:
        Return False
    End Function

    ' Check the sum number ------------- Check sum verification
    Private Function isCommandCheckOut(ByRef mByte() As Byte) As Boolean
        On Error GoTo Err_
        Dim j As Integer
        isCommandCheckOut = True
        Dim Sum As Integer = 0
        Dim I1 As Byte
        Dim I2 As Byte

        For j = 2 To UBound(mByte) - 2
            ' Calc the sum
            I1 = Sum \ 256 Mod 256
            Sum = (Sum Mod 256) * 256
            I2 = I1 Xor mByte(j)
            Sum = Sum Xor gHexToLong(pStrByte(I2))
        Next

        If ((Sum \ 256) Mod 256 = mByte(UBound(mByte) - 1)) And _
            ((Sum Mod 256) = mByte(UBound(mByte) - 0)) Then
            isCommandCheckOut = True
        Else
            isCommandCheckOut = False
            ' The failure message is shown here, so callers only need to stop.
            gMsgErr("The system receives data,but check failed!", "Message")
        End If
        Exit Function
Err_:
        Return False
    End Function

    Private Sub showByte(ByRef mByte() As Byte)

    End Sub

    ''' <summary>
    ''' Handles one reply frame. Frames arriving while no command is pending (NullCmd or Free) are
    ''' dropped, and the status turns Free at once, so a repeated reply is ignored. After the header
    ''' and check tests, bytes 4 and 5 form the reply code, so F7 B3 gives &amp;HF7B3,
    ''' UPDATA_RESP_DATA. The code decides the next step of the download chain.
    ''' </summary>
    Private Sub ReceivByteArray(ByVal mByte() As Byte)
        Err.Clear()
        If CurStu.CurrCmd = eMyCMD.NullCmd Or _
            CurStu.CmdStaus = eCmdStatus.Free Then
            Exit Sub
        End If
        CurStu.CmdStaus = eCmdStatus.Free

        If isCommandIntegrity(mByte) = False Then
            gMsgErr("Received command not integrated!", "Error")
            Exit Sub
        End If
        If isCommandCheckOut(mByte) = False Then
            Exit Sub
        End If

        Dim mcode As Integer = CLng(mByte(4)) * 256 + mByte(5)
        Dim mlen As Integer = mByte(3)

        Select Case mcode
            Case eMyCMD.UPDATA_RESP_RESET ' 升级复位响应
                CurStu.CmdStaus = eCmdStatus.Free
                CurStu.DevStatus = eDevStatus.Connected
                PB.Value = 0
                PB.Visible = True
                ctlBusy()

            Case eMyCMD.CRC_CHECK_ERROR ' 校验错误
                CurStu.CmdStaus = eCmdStatus.Free
                gMsgErr("Parity error!", "Err")

            Case eMyCMD.PSW_CHECK_ERROR ' 密码错误
                CurStu.CmdStaus = eCmdStatus.Free
                gMsgErr("Wrong password!", "Err")

            Case eMyCMD.CMD_HD_TO_PC_Other
                CurStu.CmdStaus = eCmdStatus.Free

            ' For the transfer replies mByte(6) is a status byte: &HA5 continues the chain, while
            ' 1, 2, 3 and any other value end the transfer with a message.
            Case eMyCMD.UPDATA_RESP_START, eMyCMD.UPDATA_RESP_DATA, eMyCMD.UPDATA_RESP_RESULT
                Select Case mByte(6)
                    Case &HA5
                        ' A result reply closes one image. With pDlTftWithCap = 1 (captions) the
                        ' next caption follows, or after the last one the picture phase starts at
                        ' picture 1, or the download ends when there are no pictures; with
                        ' pDlTftWithCap = 2 the pictures are walked the same way. nextOneCap and
                        ' nextOnePic repeat this logic for skipped images, so a change here
                        ' belongs there too.
                        If mcode = eMyCMD.UPDATA_RESP_RESULT Then
                            If pDlTftWithCap = 1 Then
                                If pCurPicIndex = pDownloadCapCllt.Count Then
                                    If pDownloadPicCllt.Count = 0 Then
                                        CurStu.CmdStaus = eCmdStatus.Free
                                        ' The sent lists are written and reloaded as the old lists
                                        ' before UpdateDownloadIndex sends the new pair, so the
                                        ' file and the device end up with the same pair.
                                        SaveTFTDownloadData(Application.StartupPath & "\downloadTmpTFT.xml")
                                        UpdateDownloadIndex()
                                        gMsgOK("Download complete!", "Message")
                                        CtlVarStatusOver()
                                    Else
                                        pCurPicIndex = 1
                                        pDlTftWithCap = 2
                                        StartPicTran(pCurPicIndex)
                                    End If
                                Else
                                    pCurPicIndex = pCurPicIndex + 1
                                    StartCapTran(pCurPicIndex)
                                End If
                            ElseIf pDlTftWithCap = 2 Then
                                If pCurPicIndex = pDownloadPicCllt.Count Then
                                    CurStu.CmdStaus = eCmdStatus.Free
                                    SaveTFTDownloadData(Application.StartupPath & "\downloadTmpTFT.xml")
                                    UpdateDownloadIndex()
                                    gMsgOK("Download complete!", "Message")
                                    CtlVarStatusOver()
                                Else
                                    pCurPicIndex = pCurPicIndex + 1
                                    StartPicTran(pCurPicIndex)
                                End If
                            End If
                        Else
                            ' Start and data replies ask for the next block; once the image is
                            ' exhausted SendNextBlock sends the end frame instead.
                            SendNextBlock()
                        End If
                    Case &H1  ' 起始地址错误
                        CurStu.CmdStaus = eCmdStatus.Free
                        CtlVarStatusOver()
                        gMsgErr("Initial address error!", "Error")
                        Exit Sub
                    Case &H2  ' 帧数错误
                        CurStu.CmdStaus = eCmdStatus.Free
                        CtlVarStatusOver()
                        gMsgErr("The Number of Frame is wrong!", "Error")
                        Exit Sub
                    Case &H3  '长度错误
                        CurStu.CmdStaus = eCmdStatus.Free
                        CtlVarStatusOver()
                        gMsgErr("Length error!", "Error")
                        Exit Sub
                    Case Else '更新失败
                        CurStu.CmdStaus = eCmdStatus.Free
                        CtlVarStatusOver()
                        gMsgErr("Update failed!", "Error")
                        Exit Sub
                End Select

            Case eMyCMD.CMD_PC_TO_HD_page_section, eMyCMD.CMD_HD_TO_PC_page_section
				' mByte(6) is the page the reply refers to. Below 10 the next page is sent; at 10
				' or more the page phase is over and, during a full download (pDlTftWithCap = 1),
				' DownUserDefineCap begins the caption and picture phase.
				If mByte(6) >= 10 Then

					CurStu.CmdStaus = eCmdStatus.Free
					If pDlTftWithCap = 1 Then
						DownUserDefineCap()
					Else
						gMsgOK("The download is complete!", "Message")
					End If
				Else
					If mByte(6) = 1 Then '' please change the oldes rnd value and index value
						' The reply for page 1 carries the device's pair at offsets 7 and 11, four
						' bytes each, high byte first.
						pRndOldInit = arrToLng(mByte, 4, 7)
						pFlowOldIndex = arrToLng(mByte, 4, 11)
					End If
					StartPageSectionTran(mByte(6) + 1)
				End If

			Case eMyCMD.CMD_HD_TO_PC_GetDownloadIndex
				' The GetDownloadIndex reply carries the pair at offsets 6 and 10, one byte
				' earlier than the page-1 reply.
				pRndOldInit = arrToLng(mByte, 4, 6)
				pFlowOldIndex = arrToLng(mByte, 4, 10)
				CurStu.CmdStaus = eCmdStatus.Free
                cmdDownLoadWithCap_pro()

			Case Else
				gMsgErr("Received command not defined!", "Error")
				Exit Sub
		End Select
    End Sub

    ''' <summary>
    ''' Combines countBytes bytes from startIndex into one number, first byte highest: {1, 2} with
    ''' countBytes 2 gives 258, and {0, 1, 0, 0} with 4 gives 65536. A count other than 2, 3 or 4
    ''' returns the single byte at startIndex.
    ''' </summary>
    Private Function arrToLng(ByRef mArr() As Byte, ByVal countBytes As Byte, Optional ByVal startIndex As Integer = 0) As Integer
        Select Case countBytes
            Case 4
                Return CLng(mArr(startIndex + 0)) * 256 * 256 * 256 + _
                    CLng(mArr(startIndex + 1)) * 256 * 256 + _
                    CLng(mArr(startIndex + 2)) * 256 + _
                    CLng(mArr(startIndex + 3))
            Case 3
                Return CLng(mArr(startIndex + 0)) * 256 * 256 + _
                    CLng(mArr(startIndex + 1)) * 256 + _
                    CLng(mArr(startIndex + 2))
            Case 2
                Return CLng(mArr(startIndex + 0)) * 256 + _
                    CLng(mArr(startIndex + 1))
            Case Else
                Return mArr(startIndex + 0)
        End Select
    End Function
    ''' <summary>
    ''' Records what was sent: the pair pRndInit and pFlowIndex plus the caption and picture lists
    ''' in their order, blank slots included, so positions stay the same. pRndInit is drawn from Rnd
    ''' only while it is 0, and pFlowIndex grows by one on each save, so every finished download
    ''' gets a new pair. The file is then read back by OpenTFTDownloadData, making these lists the
    ''' old lists for the next download.
    ''' </summary>
    Public Sub SaveTFTDownloadData(ByVal mPath As String)
        '----------
        Dim xmlDoc As New Xml.XmlDocument()
        Dim node_root As Xml.XmlNode = xmlDoc.CreateElement("root")
        '-------------------------------
        Dim recNode As Xml.XmlElement
        Dim fldNode As Xml.XmlElement
        Dim i As Integer
        '------------------------
        recNode = xmlDoc.CreateElement("TFT_info_list")
        fldNode = xmlDoc.CreateElement("TFT_info_rec")
        '-----------------------------------
        If pRndInit = 0 Then pRndInit = CLng(Rnd() * 100000000)
        pFlowIndex = pFlowIndex + 1
        fldNode.AppendChild(CreateField(xmlDoc, "rndInit", pRndInit))
        fldNode.AppendChild(CreateField(xmlDoc, "flowIndex", pFlowIndex))
        recNode.AppendChild(fldNode)
        node_root.AppendChild(recNode)
        '---------------------------------
        If pDownloadPicCllt IsNot Nothing Then
            If pDownloadPicCllt.Count > 0 Then
                '-----------------------------------
                recNode = xmlDoc.CreateElement("TFT_pic_list")
                For i = 1 To pDownloadPicCllt.Count
                    fldNode = xmlDoc.CreateElement("TFT_pic_rec")
                    fldNode.AppendChild(CreateField(xmlDoc, "picData", pDownloadPicCllt(i)))
                    recNode.AppendChild(fldNode)
                Next
                node_root.AppendChild(recNode)
            End If
        End If

        '---------------------------------
        If pDownloadCapCllt IsNot Nothing Then
            If pDownloadCapCllt.Count > 0 Then
                '-----------------------------------
                recNode = xmlDoc.CreateElement("TFT_cap_list")
                For i = 1 To pDownloadCapCllt.Count
                    fldNode = xmlDoc.CreateElement("TFT_cap_rec")
                    fldNode.AppendChild(CreateField(xmlDoc, "capData", pDownloadCapCllt(i)))
                    recNode.AppendChild(fldNode)
                Next
                node_root.AppendChild(recNode)
            End If
        End If


        ' append root node to the document
        xmlDoc.AppendChild(node_root)
        ' save the document
        xmlDoc.Save(mPath)
        xmlDoc = Nothing
        OpenTFTDownloadData(Application.StartupPath & "\downloadTmpTFT.xml")
    End Sub

    ''' <summary>
    ''' Reads the pair from the first TFT_info_rec only and refills pDownloadOldPicCllt and
    ''' pDownloadOldCapCllt from the file in stored order, after clearing them, so they hold exactly
    ''' the file's entries, blanks included.
    ''' </summary>
    Public Sub OpenTFTDownloadData(ByVal mFilePath As String)
        Dim xmlDoc As Xml.XmlDocument
        Dim xmlNod As Xml.XmlNode
        Dim xmlNod_root As Xml.XmlNode
        Dim xmlNod_child As Xml.XmlNode
        '---------------------------------------
        Err.Clear()
        xmlDoc = New Xml.XmlDocument
        xmlDoc.Load(mFilePath)
        Me.Cursor = Cursors.WaitCursor
        xmlNod_root = xmlDoc.SelectSingleNode("root")
        '------------------------------------
        xmlNod = getChildNodeByName(xmlNod_root, "TFT_info_list", -1)
        If xmlNod IsNot Nothing Then
            For Each xmlNod_child In xmlNod.ChildNodes
                pRndInit = CLng(getChildNodeTextByName(xmlNod_child, "rndInit", 0))
                pFlowIndex = CLng(getChildNodeTextByName(xmlNod_child, "flowIndex", 1))
                Exit For
            Next
        End If

        pDownloadOldPicCllt.Clear()
        If pDownloadOldPicCllt Is Nothing Then
            pDownloadOldPicCllt = New Collection
        End If
        xmlNod = getChildNodeByName(xmlNod_root, "TFT_pic_list", -1)
        If xmlNod IsNot Nothing Then
            For Each xmlNod_child In xmlNod.ChildNodes
                pDownloadOldPicCllt.Add(getChildNodeTextByName(xmlNod_child, "picData", 0))
            Next
        End If
        '----------------------------
        pDownloadOldCapCllt.Clear()
        If pDownloadOldCapCllt Is Nothing Then
            pDownloadOldCapCllt = New Collection
        End If
        xmlNod = getChildNodeByName(xmlNod_root, "TFT_cap_list", -1)
        If xmlNod IsNot Nothing Then
            For Each xmlNod_child In xmlNod.ChildNodes
                pDownloadOldCapCllt.Add(getChildNodeTextByName(xmlNod_child, "capData", 0))
            Next
        End If

        '--------------------
        Me.Cursor = Cursors.Default
        xmlDoc = Nothing
        If Err.Number <> 0 Then gMsgErr(Err.Description, "Message")
    End Sub


    ''' <summary>
    ''' Sends the new pair to the device as CMD_HD_TO_PC_UpdateDownloadIndex, pRndInit first and
    ''' then pFlowIndex, each split over four bytes by division by 2^24, 2^16 and 2^8. No reply is
    ''' awaited: the timers stop, the status is set Free and the thread sleeps 100 ms.
    ''' </summary>
    Private Sub UpdateDownloadIndex()
        Dim mCmd As clsCmd
        Dim mByt() As Byte
        mCmd = New clsCmd
        '--------------------
        With mCmd
            .addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
            .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
            .addBits(eCmdPstType.Code_CmdPstType, {&HF9, &HC9})
            .addBits(eCmdPstType.Data_CmdPstType, {Int(pRndInit / 2 ^ 24),
                                                   Int(gMod(pRndInit, 2 ^ 24) / 2 ^ 16),
                                                   Int(gMod(pRndInit, 2 ^ 16) / 2 ^ 8),
                                                   gMod(pRndInit, 2 ^ 8)})
            .addBits(eCmdPstType.Data_CmdPstType, {Int(pFlowIndex / 2 ^ 24),
                                                   Int(gMod(pFlowIndex, 2 ^ 24) / 2 ^ 16),
                                                   Int(gMod(pFlowIndex, 2 ^ 16) / 2 ^ 8),
                                                   gMod(pFlowIndex, 2 ^ 8)})
            .addBits(eCmdPstType.Check_CmdPstType, {0, 0})

            .LenCacl_IpsConfig()
            .gCRC_IpsConfig(pStrByte)
            .GetCmdBits(mByt)
        End With
        mCmd = Nothing
        showByte(mByt)
        '--------------------
        If USBHID.WriteReport(mByt) = False Then
            CtlVarStatusOver()
            Exit Sub
        Else
            WaitEnd()
            '-------------
            With CurStu
                .CmdStaus = eCmdStatus.Free
                .CurrCmd = eMyCMD.CMD_HD_TO_PC_UpdateDownloadIndex
            End With
            mByt = Nothing
            System.Threading.Thread.Sleep(100)
        End If
    End Sub

    Private Sub bootApp()
        Dim mCmd As clsCmd
        Dim mByt() As Byte
        mCmd = New clsCmd
        '--------------------
        With mCmd
            .addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
            .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
            .addBits(eCmdPstType.Code_CmdPstType, {&HF9, &HE9})
            .addBits(eCmdPstType.Check_CmdPstType, {0, 0})

            .LenCacl_IpsConfig()
            .gCRC_IpsConfig(pStrByte)
            .GetCmdBits(mByt)
        End With
        mCmd = Nothing
        showByte(mByt)
        '--------------------

        If USBHID.WriteReport(mByt) = False Then
            CtlVarStatusOver()
            Exit Sub
        Else
            WaitEnd()
            '-------------
            With CurStu
                .CmdStaus = eCmdStatus.Free
                .CurrCmd = eMyCMD.CMD_PC_TO_HD_BootApp
            End With
            mByt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Converts each two-byte pixel, first byte high, from 555 to 565 layout: the low five bits
    ''' stay, every bit above them moves up one place, the new bit 5 is 0, and the top input bit
    ''' drops out of the 16 bits. Example: &amp;H7FFF becomes &amp;HFFC0 + &amp;H1F = &amp;HFFDF.
    ''' The array needs an even length.
    ''' </summary>
    Private Sub ColorBit555To565(ByRef byt() As Byte)
        Dim ll As Integer
        Dim uu As Integer
        Dim i As Integer
        Dim bt1 As Byte
        Dim bt2 As Byte
        Dim intV As Integer
        Dim tmpV As Integer

        ll = LBound(byt)
        uu = UBound(byt)

        For i = ll To uu Step 2
            bt1 = byt(i)
            bt2 = byt(i + 1)
            intV = bt1 * 256 + bt2
            tmpV = (intV And &HFFE0) * 2
            tmpV = tmpV + (intV And &H1F)
            byt(i) = (tmpV \ &H100) Mod &H100
            byt(i + 1) = tmpV Mod &H100
        Next
    End Sub


    ''' <summary>
    ''' Starts sending picture mIndex. A blank slot left by clearUnusedItem is passed over through
    ''' nextOnePic. Otherwise the compact string is drawn into picTmp and read back, then each byte
    ''' pair is swapped, converted to 565 and each row mirrored, giving the bytes SendNextBlock will
    ''' send. The start frame carries &amp;H25, 0, 0, mIndex and the byte count, with a 9-second
    ''' wait.
    ''' </summary>
    Private Sub StartPicTran(ByVal mIndex As Integer)
        If mIndex < 1 Or mIndex > pDownloadPicCllt.Count Then
            gMsgErr("Paramter 'mIndex' error for function 'StartPicTran'", "Message")
            Exit Sub
        End If
        '-----------------
        Dim mCount As Integer = 0
        Dim mByt() As Byte
        Dim CapStr As String
        ' Block position and frame count restart for each image.
        CurPst = 1
        SendCount = 0

        CapStr = pDownloadPicCllt(mIndex)
        If CapStr = "" Then
            nextOnePic()
        Else
            displayImgFromCompactStr(CapStr, picTmp)
            pp.ReadBitmapData_16Bit555(picTmp, pPicByt)

            RotateBytesTmp(pPicByt)
            ColorBit555To565(pPicByt)
            RotateBytes2(pPicByt, picTmp.Width, picTmp.Height)
            mCount = UBound(pPicByt) + 1

            ' Skip rule: with pDownAll False and the device reporting the pair this program last
            ' saved, a picture already in the old list is taken to be on the device; its bytes are
            ' added to the progress total and the next picture starts without sending anything.
            If pDownAll = False And pRndInit = pRndOldInit And pFlowIndex = pFlowOldIndex Then
                CapStr = pDownloadPicCllt(mIndex)
                If FindClltItem(pDownloadOldPicCllt, CapStr) Then
                    pTotlPst = pTotlPst + mCount
                    PB.Value = IIf(pTotlPst > PB.Maximum, PB.Maximum, pTotlPst)
                    nextOnePic()
                    Exit Sub
                End If
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim mCmd As New clsCmd
            With mCmd
                .addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
                .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
                .addBits(eCmdPstType.Code_CmdPstType, {&HF7, &HA2})

                .addBits(eCmdPstType.Data_CmdPstType, {&H25, 0, 0, mIndex})
                .addBits(eCmdPstType.Data_CmdPstType, {Int(mCount / 2 ^ 24),
                                                       Int(gMod(mCount, 2 ^ 24) / 2 ^ 16),
                                                       Int(gMod(mCount, 2 ^ 16) / 2 ^ 8),
                                                       gMod(mCount, 2 ^ 8)})
                .addBits(eCmdPstType.Check_CmdPstType, {0, 0})
                .LenCacl_IpsConfig()
                .gCRC_IpsConfig(pStrByte)
                .GetCmdBits(mByt)
            End With
            mCmd = Nothing
            showByte(mByt)

            If USBHID.WriteReport(mByt) = False Then
                CtlVarStatusOver()
                Exit Sub
            Else
                WaitBegin(9000)
                '-------------
                With CurStu
                    .CmdStaus = eCmdStatus.Busy
                    .CurrCmd = eMyCMD.UPDATA_HD_START
                End With
                mByt = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear search for an exact string match. A Nothing collection is replaced by an empty one
    ''' through ByRef, which changes the caller's variable.
    ''' </summary>
    Private Function FindClltItem(ByRef mClt As Collection, ByVal mStr As String) As Boolean
        Dim i As Integer
        Dim tmpStr As String
        FindClltItem = False
        If mClt Is Nothing Then mClt = New Collection
        For i = 1 To mClt.Count
            tmpStr = mClt(i)
            If tmpStr = mStr Then
                FindClltItem = True
                Exit For
            End If
        Next
    End Function


    ''' <summary>
    ''' Caption counterpart of StartPicTran: pixels come from pPicStr(mIndex - 1), rendered by
    ''' picToStr, and the byte count is width × height × 2 of PicCapTmp rather than the array size.
    ''' Under the skip rule a blank caption slot is passed over as well. Otherwise the start frame
    ''' carries &amp;HF, 0, 0, mIndex and the count.
    ''' </summary>
    Private Sub StartCapTran(ByVal mIndex As Integer)
        If mIndex < 1 Or mIndex > pDownloadCapCllt.Count Then
            gMsgErr("Paramter 'mIndex' error for function 'StartCapTran'", "Message")
            Exit Sub
        End If
        '-----------------
        Dim mCount As Double
        Dim mByt() As Byte
        Dim CapStr As String
        Dim mCmd As clsCmd
        Dim mStr As String
        CurPst = 1
        SendCount = 0

        mStr = pPicStr(mIndex - 1)
        ' The string is expanded here and again inside displayImgFromCompactStr; plain hex has no
        ' brackets, so the second pass leaves it unchanged.
        mStr = StrCompactToDetail(mStr)
        displayImgFromCompactStr(mStr, PicCapTmp)
        pp.ReadBitmapData_16Bit555(PicCapTmp, pPicByt)

		RotateBytesTmp(pPicByt)
		ColorBit555To565(pPicByt)
		RotateBytes2(pPicByt, PicCapTmp.Width, PicCapTmp.Height)
		mCount = PicCapTmp.Height * PicCapTmp.Width * 2

		If pDownAll = False And pRndInit = pRndOldInit And pFlowIndex = pFlowOldIndex Then
			CapStr = pDownloadCapCllt(mIndex)
			If CapStr = "" Or FindClltItem(pDownloadOldCapCllt, CapStr) Then
				pTotlPst = pTotlPst + mCount
				PB.Value = IIf(pTotlPst > PB.Maximum, PB.Maximum, pTotlPst)
				nextOneCap()
				Exit Sub
			End If
		End If


		Me.Cursor = Cursors.WaitCursor
		mCmd = New clsCmd
		With mCmd
			.addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
			.addBits(eCmdPstType.Len_CmdPstType, {0, 0})
			.addBits(eCmdPstType.Code_CmdPstType, {&HF7, &HA2})
			.addBits(eCmdPstType.Data_CmdPstType, {&HF, 0, 0, mIndex})
			.addBits(eCmdPstType.Data_CmdPstType, {Int(mCount / 2 ^ 24),
												   Int(gMod(mCount, 2 ^ 24) / 2 ^ 16),
												   Int(gMod(mCount, 2 ^ 16) / 2 ^ 8),
												   gMod(mCount, 2 ^ 8)})
			.addBits(eCmdPstType.Check_CmdPstType, {0, 0})
			.LenCacl_IpsConfig()
			.gCRC_IpsConfig(pStrByte)
			.GetCmdBits(mByt)
		End With
		mCmd = Nothing
		showByte(mByt)

		If USBHID.WriteReport(mByt) = False Then
			CtlVarStatusOver()
			Exit Sub
		Else
			WaitBegin(9000)
			'-------------
			With CurStu
				.CmdStaus = eCmdStatus.Busy
				.CurrCmd = eMyCMD.UPDATA_HD_START
			End With
			mByt = Nothing
		End If
	End Sub

	''' <summary>
	''' Moves past a skipped caption by the same rules as the result reply in ReceivByteArray: the
	''' next caption, the first picture with pDlTftWithCap = 2, or the end of the download.
	''' Consecutive skips recurse through StartCapTran and this method.
	''' </summary>
	Private Sub nextOneCap()
		If pCurPicIndex = pDownloadCapCllt.Count Then
			If pDownloadPicCllt.Count = 0 Then
				CurStu.CmdStaus = eCmdStatus.Free
				SaveTFTDownloadData(Application.StartupPath & "\downloadTmpTFT.xml")
				UpdateDownloadIndex()
				gMsgOK("Download complete!", "Message")
				CtlVarStatusOver()
			Else
				pCurPicIndex = 1
				pDlTftWithCap = 2
				StartPicTran(pCurPicIndex)
			End If
		Else
			pCurPicIndex = pCurPicIndex + 1
			StartCapTran(pCurPicIndex)
		End If
	End Sub

	''' <summary>
	''' Moves past a skipped picture: the next picture, or the end of the download after the last
	''' one, as in ReceivByteArray.
	''' </summary>
	Private Sub nextOnePic()
		If pCurPicIndex = pDownloadPicCllt.Count Then
			CurStu.CmdStaus = eCmdStatus.Free
			SaveTFTDownloadData(Application.StartupPath & "\downloadTmpTFT.xml")
			UpdateDownloadIndex()
			gMsgOK("Download complete!", "Message")
			CtlVarStatusOver()
		Else
			pCurPicIndex = pCurPicIndex + 1
			StartPicTran(pCurPicIndex)
		End If
	End Sub


	''' <summary>
	''' Sends the next slice of pPicByt, at most cst_SendSize bytes from 1-based CurPst, prefixed by
	''' the block number and the slice length, two bytes each with the high byte first. For 125
	''' bytes the blocks are 50, 50 and 25 (CurPst 1, 51, 101); the next call finds CurPst 126 above
	''' mMax and ends the image through completeTran with SendCount 3. An empty array stops with a
	''' message.
	''' </summary>
	Private Sub SendNextBlock()
		Me.Cursor = Cursors.WaitCursor
		Dim mMax As Integer = UBound(pPicByt) + 1
		Dim mByt() As Byte
		Dim mLen As Integer
		Dim mSendByt() As Byte
		If mMax >= 1 And mMax >= CurPst And CurPst > 0 Then
			If mMax - CurPst + 1 < cst_SendSize Then
				mLen = mMax - CurPst + 1
			Else
				mLen = cst_SendSize
			End If

			ReDim mByt(mLen - 1)
			Dim n As Integer
			For n = 0 To mLen - 1
				mByt(n) = pPicByt(CurPst + n - 1)
			Next

			Dim mCmd As New clsCmd
			With mCmd
				.addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
				.addBits(eCmdPstType.Len_CmdPstType, {0, 0})
				.addBits(eCmdPstType.Code_CmdPstType, {&HF7, &HA3})
				.addBits(eCmdPstType.Data_CmdPstType, {SendCount \ 256, SendCount Mod 256})
				.addBits(eCmdPstType.Data_CmdPstType, {mLen \ 256, mLen Mod 256})
				.addBytes(eCmdPstType.Data_CmdPstType, mByt)
				.addBits(eCmdPstType.Check_CmdPstType, {0, 0})
				.LenCacl_IpsConfig()
				.gCRC_IpsConfig(pStrByte)
				.GetCmdBits(mSendByt)
			End With
			mCmd = Nothing
			showByte(mSendByt)

			If USBHID.WriteReport(mSendByt) = False Then
				CtlVarStatusOver()
				Exit Sub
			Else
				WaitBegin(3000)
				'-------------
				With CurStu
					.CmdStaus = eCmdStatus.Busy
					.CurrCmd = eMyCMD.UPDATA_HD_DATA
				End With
				mSendByt = Nothing
				' The bar is set before pTotlPst grows, so it shows progress up to the previous
				' block, and only while the total is within its maximum.
				If PB.Maximum >= pTotlPst Then PB.Value = pTotlPst
				CurPst = CurPst + mLen
				SendCount = SendCount + 1
				pTotlPst = pTotlPst + mLen
			End If
			'-------------------
		Else
			If mMax < 1 Then
				gMsgErr("Empty file!", "Message")
				CtlVarStatusOver()
			Else
				completeTran()
			End If
		End If
	End Sub

    ''' <summary>
    ''' End frame of an image, carrying the number of data frames sent as two bytes; the result
    ''' reply it draws moves the chain to the next image.
    ''' </summary>
    Private Sub completeTran()
        Dim mCmd As clsCmd
        Dim mByt() As Byte
        mCmd = New clsCmd
        With mCmd
            .addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
            .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
            .addBits(eCmdPstType.Code_CmdPstType, {&HF7, &HA4})
            .addBits(eCmdPstType.Data_CmdPstType, {SendCount \ 256, SendCount Mod 256})
            .addBits(eCmdPstType.Check_CmdPstType, {0, 0})
            .LenCacl_IpsConfig()
            .gCRC_IpsConfig(pStrByte)
            .GetCmdBits(mByt)
        End With
        mCmd = Nothing
        showByte(mByt)

        If USBHID.WriteReport(mByt) = False Then
            CtlVarStatusOver()
        Else
            WaitBegin(3000)
            '-------------
            With CurStu
                .CmdStaus = eCmdStatus.Busy
                .CurrCmd = eMyCMD.UPDATA_HD_END
            End With
            mByt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Starts the image phase after the pages. PB's maximum is the byte total: each caption slot
    ''' counts as one PicCapTmp-sized image and each non-blank picture as one PicIco10-sized image,
    ''' two bytes per pixel, so a 100 × 40 caption adds 8000. Captions go first; with none, pictures
    ''' start at once with pDlTftWithCap = 2; with neither, the download is recorded as finished
    ''' right away.
    ''' </summary>
    Private Sub DownUserDefineCap()
        Dim mPCount As Integer = 0
        Dim i As Integer
        Dim mStr As String

        With PicCapTmp
            For i = 1 To pDownloadCapCllt.Count
                mPCount = mPCount + .Height * .Width * 2
            Next

            With PicIco10
                For i = 1 To pDownloadPicCllt.Count
                    mStr = pDownloadPicCllt(i)
                    If mStr <> "" Then
                        mPCount = mPCount + .Height * .Width * 2
                    End If
                Next
            End With
        End With

        With PB
            .Maximum = mPCount
            .Minimum = 0
            .Value = 0
            .Visible = True
        End With
        ' pTotlPst counts bytes sent or skipped during this phase, starting from 1.
        pTotlPst = 1
        If pDownloadCapCllt.Count > 0 Then
            pCurPicIndex = 1
            StartCapTran(pCurPicIndex)
        Else
            If pDownloadPicCllt.Count > 0 Then
                pCurPicIndex = 1
                pDlTftWithCap = 2
                StartPicTran(pCurPicIndex)
            Else
                PB.Visible = False
                ctlBusy()
                SaveTFTDownloadData(Application.StartupPath & "\downloadTmpTFT.xml")
                UpdateDownloadIndex()
                gMsgOK("Download complete!", "Message")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends one page's layout: the page index byte, then 12 bytes for each of four sections (main
    ''' type; type, caption type and caption index for A and for B; split as 0 or 1; two A and two B
    ''' image indexes), 49 data bytes in all. Indexes are positions in the download lists set by
    ''' refreshCapPicIndex, with 255 for none.
    ''' </summary>
    Private Sub StartPageSectionTran(ByVal mPgIndex As Integer)
		If mPgIndex > 10 Or mPgIndex < 1 Then Exit Sub

		Dim aPage As clsTFTpage = pTPCllt(mPgIndex)
		Dim i As Integer
		Dim aSection As clsTFTsection
		Dim mByt() As Byte

		Me.Cursor = Cursors.WaitCursor
		Dim mCmd As New clsCmd
		With mCmd
			.addBits(eCmdPstType.Header_CmdPstType, {&HCC, &H77})
			.addBits(eCmdPstType.Len_CmdPstType, {0, 0})
			.addBits(eCmdPstType.Code_CmdPstType, {&HF6, &HA1})
			.addBits(eCmdPstType.Data_CmdPstType, {aPage.pPageIndex})
			For i = 1 To 4
				aSection = aPage.pSetnCllt(i)
				If aSection.pCaptionAType = 0 Then aSection.pCaptionAType = 1
				If aSection.pCaptionBType = 0 Then aSection.pCaptionBType = 1

				.addBits(eCmdPstType.Data_CmdPstType, {aSection.pSecMainType})
				.addBits(eCmdPstType.Data_CmdPstType, {aSection.pSectionAType, aSection.pCaptionAType, aSection.pCaptionA_Index})
				.addBits(eCmdPstType.Data_CmdPstType, {aSection.pSectionBType, aSection.pCaptionBType, aSection.pCaptionB_Index})
				.addBits(eCmdPstType.Data_CmdPstType, {IIf(aSection.pSplit < 1, 0, 1)})
				.addBits(eCmdPstType.Data_CmdPstType, {aSection.pSecA1ImgIndex, aSection.pSecA2ImgIndex})
				.addBits(eCmdPstType.Data_CmdPstType, {aSection.pSecB1ImgIndex, aSection.pSecB2ImgIndex})
			Next

			.addBits(eCmdPstType.Check_CmdPstType, {0, 0})
			.LenCacl_IpsConfig()
			.gCRC_IpsConfig(pStrByte)
			.GetCmdBits(mByt)
		End With
		mCmd = Nothing
		showByte(mByt)

		If USBHID.WriteReport(mByt) = False Then
			CtlVarStatusOver()
			Exit Sub
		Else
			WaitBegin(3000)
			'-------------
			With CurStu
				.CmdStaus = eCmdStatus.Busy
				.CurrCmd = eMyCMD.CMD_PC_TO_HD_page_section
			End With
			mByt = Nothing
		End If
	End Sub

	''' <summary>
	''' Runs once the device's pair has been read. The page on screen is stored into the model, the
	''' caption and picture lists are rebuilt, each section gets its list positions, and the
	''' captions are rendered to pixels, all before page 1 goes out, because the page frames carry
	''' those positions.
	''' </summary>
	Private Sub cmdDownLoadWithCap_pro()
		UpdateTFTinfo(Val(txtPageIndex.Text))
		AddUserCapPicCllt()
		refreshCapPicIndex()

		If picToStr() = False Then
			gMsgErr("get pic data error.", "Message")
		Else
			pDlTftWithCap = 1
			StartPageSectionTran(1)
		End If
	End Sub
    ''' <summary>
    ''' Renders each caption entry into PicCapTmp and keeps its pixels, run-length encoded, in
    ''' pPicStr at the 0-based slot i - 1. An entry such as FS15-Kitchen splits into size 15
    ''' (characters 3 and 4) and text Kitchen (from character 6); a blank slot gives empty text at
    ''' the default size 15.
    ''' </summary>
    Private Function picToStr() As Boolean
        picToStr = False
        PicCapTmp.Visible = True

        Dim tmpStr As String
        Dim mByt() As Byte
        Dim i As Integer
        Dim FontS As Integer
        '-----------------
        Me.Cursor = Cursors.WaitCursor
        If pDownloadCapCllt.Count > 0 Then ReDim pPicStr(pDownloadCapCllt.Count - 1)
        For i = 1 To pDownloadCapCllt.Count
            tmpStr = Mid(pDownloadCapCllt(i), 6)
            FontS = Val(Mid(pDownloadCapCllt(i), 3, 2))
            If FontS = 0 Then FontS = 15
            PicCapTmp.Tag = tmpStr
            pp.Print(tmpStr, PicCapTmp, FontS, PictureBox1.BackColor)
            pp.ReadBitmapData_16Bit555(PicCapTmp, mByt)
            pPicStr(i - 1) = imgByteToCompactStr(mByt)
        Next

        picToStr = True
        Me.Cursor = Cursors.Default
    End Function


#End Region


#Region "<refresh CapPicIndex>"
    ''' <summary>
    ''' Captions to place on the device, each stored as the getFS prefix plus the text, such as
    ''' FS15-Kitchen; the 1-based position is the caption index sent in page frames, and an empty
    ''' string marks a freed slot.
    ''' </summary>
    Private pDownloadCapCllt As Collection
    ''' <summary>
    ''' Compact image strings to place on the device, indexed by position in the same way.
    ''' </summary>
    Private pDownloadPicCllt As Collection
    ''' <summary>
    ''' Caption list from downloadTmpTFT.xml after the last finished download, used to keep
    ''' positions and to skip captions already sent.
    ''' </summary>
    Private pDownloadOldCapCllt As Collection
    ''' <summary>
    ''' Picture list from downloadTmpTFT.xml, used the same way as pDownloadOldCapCllt.
    ''' </summary>
    Private pDownloadOldPicCllt As Collection
    ''' <summary>
    ''' Bytes sent or skipped in the current image phase; drives PB.
    ''' </summary>
    Private pTotlPst As Integer
    ''' <summary>
    ''' Download phase: 1 while pages and then captions are sent, 2 while pictures are sent.
    ''' </summary>
    Private pDlTftWithCap As Byte
    ''' <summary>
    ''' Pair this program last saved in downloadTmpTFT.xml and sent through UpdateDownloadIndex.
    ''' </summary>
    Private pRndInit As Integer
    Private pFlowIndex As Integer
    ''' <summary>
    ''' Pair reported by the device; when it equals pRndInit and pFlowIndex, the old lists are taken
    ''' to match what the device holds.
    ''' </summary>
    Private pRndOldInit As Integer
    Private pFlowOldIndex As Integer
	' ------------------
	Private pDownAll As Boolean
	''' <summary>
	''' Rendered caption pixels from picToStr, 0-based, parallel to the 1-based pDownloadCapCllt.
	''' </summary>
	Private pPicStr() As String
	''' <summary>
	''' Dirty flag set through FileChanged; saveFile clears it only after writing.
	''' </summary>
	Private pChanged As Boolean
	''' <summary>
	''' The pending command: ReceivByteArray acts only while CurrCmd is set and CmdStaus is Busy,
	''' and OverTime picks its message from CurrCmd.
	''' </summary>
	Private CurStu As myStatus
	''' <summary>
	''' Receive buffer filled by USBHID.ReadReport in TimerRead_Tick.
	''' </summary>
	Private pByt() As Byte
	Private pRndByte() As String
	Private pPwdByte() As String
	Private pCurDataByte() As Byte


	''' <summary>
	''' Sets every caption and image index of the three sections on all ten pages to 255, then looks
	''' up the list position of each item an enabled half uses. Captions are looked up with their
	''' size prefix, so the same text at sizes 15 and 20 has two positions. Expects the lists
	''' AddUserCapPicCllt has just built.
	''' </summary>
	Private Sub refreshCapPicIndex()
		Dim i As Integer
		Dim j As Integer
		Dim aPage As clsTFTpage
		Dim aSection As clsTFTsection
		For i = 1 To 10
			aPage = pTPCllt(i)
			For j = 1 To 3
				aSection = aPage.pSetnCllt(j)
				With aSection
					.pCaptionA_Index = 255
					.pCaptionB_Index = 255
					.pSecA1ImgIndex = 255
					.pSecA2ImgIndex = 255
					.pSecB1ImgIndex = 255
					.pSecB2ImgIndex = 255
				End With
			Next
		Next

		For i = 1 To 10
			aPage = pTPCllt(i)
			For j = 1 To 3
				aSection = aPage.pSetnCllt(j)
				With aSection
					If .pSecMainType > 0 Then
                        If .pSectionAType > 0 Then
                            If .pCaptionAText <> "" And .pCaptionAType < 2 Then
                                .pCaptionA_Index = GetClltItemIndex(pDownloadCapCllt, .pCaptionAText, getFS(.pSecAFontSize))
                            End If
                            If .pSecA1ImgDataStr <> "" Then
                                .pSecA1ImgIndex = GetClltItemIndex(pDownloadPicCllt, .pSecA1ImgDataStr, "")
                            End If
                            If .pSecA2ImgDataStr <> "" Then
                                .pSecA2ImgIndex = GetClltItemIndex(pDownloadPicCllt, .pSecA2ImgDataStr, "")
                            End If
                        End If
                        If .pSectionBType > 0 Then
                            If .pCaptionBText <> "" And .pCaptionBType < 2 Then
                                .pCaptionB_Index = GetClltItemIndex(pDownloadCapCllt, .pCaptionBText, getFS(.pSecBFontSize))
                            End If
                            If .pSecB1ImgDataStr <> "" Then
                                .pSecB1ImgIndex = GetClltItemIndex(pDownloadPicCllt, .pSecB1ImgDataStr, "")
                            End If
                            If .pSecB2ImgDataStr <> "" Then
                                .pSecB2ImgIndex = GetClltItemIndex(pDownloadPicCllt, .pSecB2ImgDataStr, "")
                            End If
                        End If
					End If
				End With
			Next
		Next

    End Sub

    ''' <summary>
    ''' Returns the 1-based position of mPre &amp; mStr, or 255 when it is absent; page frames send
    ''' this value as one byte. A Nothing collection is replaced by an empty one.
    ''' </summary>
    Private Function GetClltItemIndex(ByRef mClt As Collection, ByVal mStr As String, Optional ByVal mPre As String = "item-") As Integer
        Dim i As Integer
        Dim tmpStr As String
        tmpStr = mPre & mStr
        If mClt Is Nothing Then mClt = New Collection
        For i = 1 To mClt.Count
            If mClt(i) = tmpStr Then
                Return i
            End If
        Next
        Return 255
    End Function

    ''' <summary>
    ''' True when any enabled half of any section uses the text mCap as a caption of a type other
    ''' than 2; font size is not compared.
    ''' </summary>
    Private Function CapIsUsed(ByVal mCap As String) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim aPage As clsTFTpage
        Dim aSection As clsTFTsection
        For i = 1 To 10
            aPage = pTPCllt(i)
            For j = 1 To 4
                aSection = aPage.pSetnCllt(j)
                With aSection
                    If .pSecMainType > 0 Then
                        If .pSectionAType > 0 Then
                            If .pCaptionAText <> "" And .pCaptionAType <> 2 Then
                                If .pCaptionAText = mCap Then Return True
                            End If
                        End If
                        If .pSectionBType > 0 Then
                            If .pCaptionBText <> "" And .pCaptionBType <> 2 Then
                                If .pCaptionBText = mCap Then Return True
                            End If
                        End If
                    End If
                End With
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' True when any enabled half of any section uses mPic as either of its image strings.
    ''' </summary>
    Private Function PicIsUsed(ByVal mPic As String) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim aPage As clsTFTpage
        Dim aSection As clsTFTsection
        For i = 1 To 10
            aPage = pTPCllt(i)
            For j = 1 To 4
                aSection = aPage.pSetnCllt(j)
                With aSection
                    If .pSecMainType > 0 Then
                        If .pSectionAType > 0 Then
                            If .pSecA1ImgDataStr = mPic Or _
                                .pSecA2ImgDataStr = mPic Then
                                Return True
                            End If
                        End If
                        If .pSectionBType > 0 Then
                            If .pSecB1ImgDataStr = mPic Or _
                                .pSecB2ImgDataStr = mPic Then
                                Return True
                            End If
                        End If
                    End If
                End With
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Blanks list entries the model no longer uses without moving the others: Add with After = i
    ''' puts an empty string right behind entry i and Remove(i) then deletes the entry, so the empty
    ''' string takes position i and later positions stay. Captions are compared by their text after
    ''' the five-character size prefix.
    ''' </summary>
    Private Sub clearUnusedItem()
        Dim i As Integer
        Dim tmpStr As String

        For i = 1 To pDownloadCapCllt.Count
            tmpStr = Mid(pDownloadCapCllt(i), 6)
            If tmpStr <> "" Then
                If CapIsUsed(tmpStr) = False Then
                    pDownloadCapCllt.Add("", , , i)
                    pDownloadCapCllt.Remove(i)
                End If
            End If
        Next

        For i = 1 To pDownloadPicCllt.Count
            tmpStr = pDownloadPicCllt(i)
            If tmpStr <> "" Then
                If PicIsUsed(tmpStr) = False Then
                    pDownloadPicCllt.Add("", , , i)
                    pDownloadPicCllt.Remove(i)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds mPre &amp; mStr unless it is already present, filling the first blank slot before
    ''' appending so freed positions are reused. With [a, "", c], adding d gives [a, d, c], adding a
    ''' again changes nothing, and adding e then gives [a, d, c, e].
    ''' </summary>
    Private Sub addClltItem(ByRef mClt As Collection, ByVal mStr As String, Optional ByVal mPre As String = "item-")
        Dim i As Integer
        Dim tmpStr As String
        tmpStr = mPre & mStr
        If mClt Is Nothing Then mClt = New Collection
        For i = 1 To mClt.Count
            If mClt(i) = tmpStr Then
                Exit Sub
            End If
        Next
        For i = 1 To mClt.Count
            If mClt(i) = "" Then
                mClt.Add(tmpStr, , , i)
                mClt.Remove(i)
                Exit Sub
            End If
        Next
        mClt.Add(tmpStr)
    End Sub

	''' <summary>
	''' Rebuilds the download lists from the model. When the device's pair matches the saved one,
	''' the old lists are copied in first so items keep the positions the device already has;
	''' clearUnusedItem frees entries nothing uses, and the images and captions of enabled halves
	''' are then added, reusing blank slots. Otherwise the lists start empty and positions follow
	''' model order.
	''' </summary>
	Private Sub AddUserCapPicCllt()
		If pDownloadCapCllt Is Nothing Then pDownloadCapCllt = New Collection
		If pDownloadPicCllt Is Nothing Then pDownloadPicCllt = New Collection
		If pDownloadOldCapCllt Is Nothing Then pDownloadOldCapCllt = New Collection
		If pDownloadOldPicCllt Is Nothing Then pDownloadOldPicCllt = New Collection
		'--------------------
		pDownloadCapCllt.Clear()
		pDownloadPicCllt.Clear()

		Dim i As Integer
		Dim j As Integer
		Dim aPage As clsTFTpage
		Dim aSection As clsTFTsection
		If pRndInit = pRndOldInit And pFlowIndex = pFlowOldIndex Then
			For i = 1 To pDownloadOldCapCllt.Count
				pDownloadCapCllt.Add(pDownloadOldCapCllt(i))
			Next
			For i = 1 To pDownloadOldPicCllt.Count
				pDownloadPicCllt.Add(pDownloadOldPicCllt(i))
			Next
		End If

		clearUnusedItem()
		'--------------------
		For i = 1 To 10
			aPage = pTPCllt(i)
			For j = 1 To 3
				aSection = aPage.pSetnCllt(j)
                If aSection.pSecMainType > 0 Then
                    If aSection.pSectionAType > 0 Then
                        If aSection.pSecA1ImgDataStr <> "" Then
                            addClltItem(pDownloadPicCllt, aSection.pSecA1ImgDataStr, "")
                        End If
                        If aSection.pSecA2ImgDataStr <> "" Then
                            addClltItem(pDownloadPicCllt, aSection.pSecA2ImgDataStr, "")
                        End If
                        If aSection.pCaptionAText <> "" And aSection.pCaptionAType <> 2 Then
                            addClltItem(pDownloadCapCllt, aSection.pCaptionAText, getFS(aSection.pSecAFontSize))
                        End If
                    End If
                    If aSection.pSectionBType > 0 Then
                        If aSection.pSecB1ImgDataStr <> "" Then
                            addClltItem(pDownloadPicCllt, aSection.pSecB1ImgDataStr, "")
                        End If
                        If aSection.pSecB2ImgDataStr <> "" Then
                            addClltItem(pDownloadPicCllt, aSection.pSecB2ImgDataStr, "")
                        End If
                        If aSection.pCaptionBText <> "" And aSection.pCaptionBType <> 2 Then
                            addClltItem(pDownloadCapCllt, aSection.pCaptionBText, getFS(aSection.pSecBFontSize))
                        End If
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Builds the five-character caption prefix: 0 becomes 15, sizes below 10 get a leading zero,
    ''' and larger ones keep their first two digits, so 0 gives FS15-, 7 gives FS07- and 123 gives
    ''' FS12-. picToStr relies on this fixed width to read the size at characters 3 and 4 and the
    ''' text from character 6.
    ''' </summary>
    Private Function getFS(ByVal mFS As Integer) As String
        If mFS = 0 Then mFS = 15
        If mFS < 10 Then
            getFS = "FS0" & Trim(mFS) & "-"
        Else
            getFS = "FS" & Mid(Trim(mFS), 1, 2) & "-"
        End If
    End Function
#End Region


#Region "<communication>"
    ''' <summary>
    ''' No reply arrived in time; both timers stop, so the timeout fires once per wait, and OverTime
    ''' cleans up.
    ''' </summary>
    Private Sub TimerOver_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerOver.Tick
        WaitEnd()
        OverTime()
    End Sub

    ''' <summary>
    ''' Frees CurStu so late replies are dropped, ends the busy state and reports. A timed-out page
    ''' display request ends with no message, a start, data or end frame gives the download failure
    ''' message, and any other command the general timeout message. A timed-out UPDATA_HD_RST also
    ''' marks the device disconnected.
    ''' </summary>
    Private Sub OverTime()
        With CurStu
			.CmdStaus = eCmdStatus.Free
			.Index = 0
			.WaitRcvByt = False
		End With
		If PB.Visible Then PB.Visible = False
		ctlBusy()
		If CurStu.CurrCmd = eMyCMD.UPDATA_HD_RST Then CurStu.DevStatus = eDevStatus.disConnected
		Me.Cursor = Cursors.Default
		Select Case CurStu.CurrCmd
			Case eMyCMD.CMD_PC_TO_HD_Page_Display
				Exit Sub
			Case eMyCMD.UPDATA_HD_START, eMyCMD.UPDATA_HD_DATA, eMyCMD.UPDATA_HD_END
				gMsgErr("Overtime,Download failed!", "Message")
				Exit Sub
		End Select
		gMsgErr("Overtime!" & vbCrLf & "Please check and confirm the TFT device is in downloading state!", "Error")
	End Sub
#End Region


#End Region

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        txtRecv.Text = ""
    End Sub

#Region "Rotate Bytes"


    ''' <summary>
    ''' Swaps the two bytes of each pixel in place, so [a, b, c, d] becomes [b, a, d, c]; needs an
    ''' even length.
    ''' </summary>
    Private Sub RotateBytesTmp(ByRef byt() As Byte)
        Dim i As Integer
        Dim k As Byte
        For i = LBound(byt) To UBound(byt) Step 2
            k = byt(i)
            byt(i) = byt(i + 1)
            byt(i + 1) = k
        Next
    End Sub

    Private Sub RotateBytes(ByRef byt() As Byte)
        Dim i As Integer
        Dim ll As Integer
        Dim k As Byte

        ll = UBound(byt)
        For i = LBound(byt) To UBound(byt) \ 2
            k = byt(i)
            byt(i) = byt(ll)
            byt(ll) = k
            ll = ll - 1
        Next
    End Sub

    Private Sub RotateBytesTmp2(ByRef byt() As Byte, ByVal mWidth As Integer, ByVal mHeight As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim k1 As Integer

        k = 0
        For i = 0 To mHeight - 1
            k = i * mWidth * 2
            For j = 0 To mWidth - 1
                k1 = byt(k + j)
                byt(k + j) = byt(k + mWidth * 2 - 1 - j)
                byt(k + mWidth * 2 - 1 - j) = k1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Mirrors each row of 16-bit pixels horizontally, keeping the byte order inside each pixel.
    ''' Row i starts at i × mWidth × 2; the loop walks byte offsets up to mWidth - 1 in steps of 2,
    ''' which covers the first half of the row's pixels, and swaps each with its mirror pixel. With
    ''' mWidth 4, pixel 0 swaps with 3 and pixel 1 with 2. byt must hold at least mWidth × mHeight ×
    ''' 2 bytes.
    ''' </summary>
    Private Sub RotateBytes2(ByRef byt() As Byte, ByVal mWidth As Integer, ByVal mHeight As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim k1 As Integer
        Dim k2 As Integer

        k = 0
        For i = 0 To mHeight - 1
            k = i * mWidth * 2
            For j = 0 To mWidth - 1 Step 2
                k1 = byt(k + j + 0)
                k2 = byt(k + j + 1)
                byt(k + j + 0) = byt(k + mWidth * 2 - 1 - j - 1)
                byt(k + j + 1) = byt(k + mWidth * 2 - 1 - j - 0)
                byt(k + mWidth * 2 - 1 - j - 1) = k1
                byt(k + mWidth * 2 - 1 - j - 0) = k2

            Next
        Next
    End Sub

#End Region



    ''' <summary>
    ''' Sets the dirty flag and the file label: the name, or (New file) when unnamed, with a
    ''' trailing * while changed.
    ''' </summary>
    Private Sub FileChanged(Optional ByVal Vlu As Boolean = True)
        Dim tmpStr As String = pFileName
        pChanged = Vlu
        If tmpStr = "" Then tmpStr = "(New file)"
        If Vlu Then
            lblFile.Text = tmpStr & "*"
        Else
            lblFile.Text = tmpStr
        End If

    End Sub

    ''' <summary>
    ''' OkCancel (1) plus AbortRetryIgnore (2) adds up to 3, the value of YesNoCancel, so the box
    ''' shows Yes, No and Cancel, which is what the callers test for.
    ''' </summary>
    Private Function isSaveFile() As MsgBoxResult
        isSaveFile = MsgBox("The file has been changed,save it?", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, "Message")
    End Function

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        saveFile()
    End Sub

    ''' <summary>
    ''' Click is raised by user clicks and not by the Checked changes showTFT_Info makes, so drawing
    ''' a page does not mark the file changed.
    ''' </summary>
    Private Sub chkSplit0_Click(sender As System.Object, e As System.EventArgs) Handles chkSplit0.Click, chkSplit1.Click, chkSplit2.Click
        FileChanged(True)
    End Sub

    ''' <summary>
    ''' Same as chkSplit0_Click, for the enable boxes.
    ''' </summary>
    Private Sub chkEnabled0_Click(sender As System.Object, e As System.EventArgs) Handles chkEnabled0.Click, chkEnabled1.Click, chkEnabled2.Click
        FileChanged(True)
    End Sub

    ''' <summary>
    ''' Locks the page spinner and the row check boxes while PB is visible and unlocks them when it
    ''' is hidden.
    ''' </summary>
    Private Sub ctlBusy()
        txtPageIndex.Enabled = Not PB.Visible
        chkEnabled0.Enabled = txtPageIndex.Enabled
        chkEnabled1.Enabled = txtPageIndex.Enabled
        chkEnabled2.Enabled = txtPageIndex.Enabled
        chkSplit0.Enabled = txtPageIndex.Enabled
        chkSplit1.Enabled = txtPageIndex.Enabled
        chkSplit2.Enabled = txtPageIndex.Enabled
    End Sub

	''' <summary>
	''' Part kinds passed to clsCmd.addBits when a frame is assembled.
	''' </summary>
	Private Enum eCmdPstType As Integer
		Header_CmdPstType = 0
		Code_CmdPstType = 1
		Len_CmdPstType = 2
		Data_CmdPstType = 3
		Fixed_CmdPstType = 4
		Check_CmdPstType = 9
		Other_CmdPstType = 10
	End Enum

    Public Enum eDevStatus As Integer
        Connected = 1
        disConnected = 0
    End Enum

    ''' <summary>
    ''' Command codes; ReceivByteArray compares mByte(4) × 256 + mByte(5) with them, and
    ''' CurStu.CurrCmd holds one of them while a reply is awaited.
    ''' </summary>
    Private Enum eMyCMD As Integer
		NullCmd = 0
		UPDATA_HD_RST = &HF7A1
		UPDATA_HD_START = &HF7A2 'PC 开始升级命令
		UPDATA_HD_DATA = &HF7A3 ' 升级数据命令
		UPDATA_HD_END = &HF7A4 ' 升级结束命令

		' 应答指令
		UPDATA_RESP_RESET = &HF7B1 ' 升级复位响应
		UPDATA_RESP_START = &HF7B2 ' 开始升级响应
		UPDATA_RESP_DATA = &HF7B3 ' 升级数据响应
		UPDATA_RESP_RESULT = &HF7B4 ' 升级结果响应

		CRC_CHECK_ERROR = &HF55E ' 校验错误
		PSW_CHECK_ERROR = &HF55F ' 密码错误

		CMD_PC_TO_HD_Other = &HF9A9
		CMD_HD_TO_PC_Other = &HF9B9
		CMD_HD_TO_PC_UpdateDownloadIndex = &HF9C9

		CMD_HD_TO_PC_GetDownloadIndex = &HF9D9
		CMD_PC_TO_HD_page_section = &HF6A1
		CMD_HD_TO_PC_page_section = &HF6B1
		CMD_PC_TO_HD_Page_Display = &HF6C1
		CMD_PC_TO_HD_BootApp = &HF9E9
	End Enum
    ''' <summary>
    ''' Kept in the field CurStu, so the With CurStu blocks change the field itself rather than a
    ''' copy.
    ''' </summary>
    Private Structure myStatus
        Dim CurrCmd As eMyCMD
        Dim CmdStaus As eCmdStatus
        Dim DevStatus As eDevStatus

        Dim Index As Integer
        Dim ClnList As Collection
        Dim WaitRcvByt As Boolean
        '------------------
        Dim ServerIP As String
        Dim ServerPort As Integer
        Dim DevicePassword As String
        Dim RandByte As Byte
    End Structure

	Public Sub New()
		InitializeComponent()
	End Sub

End Class
