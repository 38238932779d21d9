Imports System.Drawing
Imports TFT26PageSetting

''' <summary>The TFT26 page-setting window: pages, captions, icons, files, download, exit (T1 to T7).</summary>
Public Class PageTests

    ''' <summary>Opens the page-setting window afresh, with a new file on page 1.</summary>
    Public Shared Function Pages() As TFT26Frm
        ' The program runs one main window at a time; the DALI window would read the panel's replies.
        For Each m In Application.OpenForms.OfType(Of masterFrm)().ToList()
            ' Each open main window asks before closing, so Yes is queued before every Close.
            Answer(Press("Yes"))
            m.Close()
        Next
        ' My.Forms gives the default instance. Once Close disposes it, reading the property again
        ' creates a fresh window, which is why t is fetched a second time.
        Dim t As TFT26Frm = TFT26PageSetting.My.MyProject.Forms.TFT26Frm
        If t.Visible Then
            ' A trailing "*" marks unsaved changes, which bring the save question. Answering No
            ' closes without saving.
            If t.lblFile.Text.EndsWith("*") Then Answer(Press("No"))
            t.Close()
            t = TFT26PageSetting.My.MyProject.Forms.TFT26Frm
        End If
        t.Show()
        ' Seen is cleared last, so messages from closing earlier windows do not reach the caller's
        ' assertions.
        Seen.Clear()
        Return t
    End Function

    ''' <summary>Enabled and Split of the three sections, and the caption texts, on the shown page.</summary>
    Public Shared Function Shown(ByVal t As TFT26Frm) As String
        ' For each of sections 0 to 2, writes "ES " when enabled and split, "E " when only
        ' enabled, and "- " when disabled whatever Split says. Then come both caption Tags with
        ' line breaks turned into spaces, and sections are joined by ";".
        Return String.Join(";", Enumerable.Range(0, 3).Select(
            Function(i) String.Format("{0}{1}/{2}", If(CType(t.Controls("chkEnabled" & i), CheckBox).Checked,
                                                         If(CType(t.Controls("chkSplit" & i), CheckBox).Checked, "ES ", "E "), "- "),
                                      CStr(t.Controls("PicIcoCap1" & i).Tag).Replace(vbCrLf, " "), CStr(t.Controls("PicIcoCap2" & i).Tag).Replace(vbCrLf, " "))))
    End Function

    ''' <summary>
    ''' Page 1 of a new file is expected like this: all three sections enabled, and only the middle
    ''' one split with a second caption.
    ''' </summary>
    Public Const Sample As String = "E Living Room Lamp/(Label);ES Bathroom Lamp/Kitchen;E Master Room Lamp/(Label)"
    ''' <summary>
    ''' Every other page is expected with all sections disabled and both captions "(Label)".
    ''' </summary>
    Public Const Empty As String = "- (Label)/(Label);- (Label)/(Label);- (Label)/(Label)"

    <Fact>
    Public Sub NewGivesTenPagesWithTheSampleSections()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                ' A change on page 3 is enough to mark the whole file as changed, shown by the
                ' "*".
                t.txtPageIndex.Value = 3
                Click(t.chkEnabled0)
                Assert.Equal("(New file)*", t.lblFile.Text)
                Answer(Press("No"))
                ' New asks to save. Answering No discards the change and returns to page 1 with
                ' the sample sections.
                t.cmdNew.PerformClick()
                Assert.Equal({"The file has been changed,save it?"}, Seen)
                Assert.Equal({"(New file)", "1", Sample}, {t.lblFile.Text, CStr(t.txtPageIndex.Value), Shown(t)})
                For p As Integer = 2 To 10
                    t.txtPageIndex.Value = p
                    Assert.Equal(Empty, Shown(t))
                Next
                t.txtPageIndex.Value = 1
                Assert.Equal(Sample, Shown(t))
            End Sub)
    End Sub

    <Fact>
    Public Sub EachPageKeepsItsOwnSections()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                ' On page 1, section 2 goes from enabled to disabled and section 0 becomes split.
                ' On page 2, section 2 becomes enabled and split, and each page must keep its own
                ' set.
                Click(t.chkEnabled2)
                Click(t.chkSplit0)
                t.txtPageIndex.Value = 2
                Click(t.chkEnabled2)
                Click(t.chkSplit2)
                Dim page2 As String = Shown(t)
                Assert.Equal("- (Label)/(Label);- (Label)/(Label);ES (Label)/(Label)", page2)
                t.txtPageIndex.Value = 1
                Assert.Equal("ES Living Room Lamp/(Label);ES Bathroom Lamp/Kitchen;- Master Room Lamp/(Label)", Shown(t))
                t.txtPageIndex.Value = 2
                Assert.Equal(page2, Shown(t))
            End Sub)
    End Sub

    Public Shared Function Pixels(ByVal pic As PictureBox) As String
        Using b As New Bitmap(pic.Image)
            ' Copies the image into a Bitmap and lists every pixel's ARGB row by row. Index i maps
            ' to x = i Mod Width and y = i \ Width, so with width 8, i = 10 is pixel (2, 1).
            Return String.Join(",", Enumerable.Range(0, b.Width * b.Height).Select(Function(i) b.GetPixel(i Mod b.Width, i \ b.Width).ToArgb()))
        End Using
    End Function

    Public Shared Function ImageFile(ByVal colour As Color) As String
        ' Writes an 8 by 8 PNG of one colour into Ui.Out, named after the colour, such as Red.png.
        ' A later call with the same colour overwrites it.
        Dim file As String = Path.Combine(Ui.Out, colour.Name & ".png")
        Using b As New Bitmap(8, 8)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(colour)
            End Using
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>Picks an icon and a note picture for the section's icon box through SelectPicFrm.</summary>
    Public Shared Sub ChooseIcon(ByVal icon As PictureBox, ByVal iconColour As Color, ByVal noteColour As Color)
        ' The outer handler drives SelectPicFrm. Inside it, each file-dialog answer is queued just
        ' before the button that opens the dialog, icon first and note second, and OK then applies
        ' both.
        Answer(Sub(f)
                   Dim d As SelectPicFrm = f
                   Answer(Enter(ImageFile(iconColour), "Open"))
                   d.cmdIco.PerformClick()
                   Answer(Enter(ImageFile(noteColour), "Open"))
                   d.cmdNote.PerformClick()
                   d.cmdOK.PerformClick()
               End Sub)
        Click(icon)
    End Sub

    Private Shared Function Colour(ByVal pic As PictureBox) As Color
        Using b As New Bitmap(pic.Image)
            ' Reads only the centre pixel, for example (4, 4) of an 8 by 8 image.
            Return Color.FromArgb(b.GetPixel(b.Width \ 2, b.Height \ 2).ToArgb())
        End Using
    End Function

    <Fact>
    Public Sub CaptionEditIsKeptWithThePage()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                Dim before As String = Pixels(t.PicIcoCap10)
                Answer(Sub(f)
                           Dim d As EditLabelFrm = f
                           ' The caption editor opens with the Tag text, line break included.
                           Assert.Equal("Living Room" & vbCrLf & "Lamp", d.txtLabel.Text)
                           d.txtLabel.Text = "Hall"
                           d.udFontSize.Value = 20
                           d.cmdOK.PerformClick()
                       End Sub)
                Click(t.PicIcoCap10)
                Dim drawn As String = Pixels(t.PicIcoCap10)
                ' The new caption and font size change the drawn pixels and mark the file as
                ' changed.
                Assert.NotEqual(before, drawn)
                Assert.Equal("(New file)*", t.lblFile.Text)
                ' Leaving page 1 and coming back must restore both the Tag and the drawing.
                t.txtPageIndex.Value = 2
                t.txtPageIndex.Value = 1
                Assert.Equal("Hall", t.PicIcoCap10.Tag)
                Assert.Equal(drawn, Pixels(t.PicIcoCap10))
                ' Cancel after typing must leave the Tag and the pixels as they were.
                Answer(Sub(f)
                           CType(f, EditLabelFrm).txtLabel.Text = "Other"
                           CType(f, EditLabelFrm).cmdCancel.PerformClick()
                       End Sub)
                Click(t.PicIcoCap10)
                Assert.Equal({"Hall", drawn}, {CStr(t.PicIcoCap10.Tag), Pixels(t.PicIcoCap10)})
            End Sub)
    End Sub

    <Fact>
    Public Sub IconChoiceIsKeptWithThePage()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                ChooseIcon(t.PicIco11, Color.Red, Color.Blue)
                Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb()}, {Colour(t.PicIco11).ToArgb(), Colour(t.PicIcoNote11).ToArgb()})
                ' The 8 by 8 file is shown at 48 by 34 pixels.
                Assert.Equal(New Size(48, 34), t.PicIco11.Image.Size)
                ' Page 2 has no chosen icon, so the centre of the same box there is white.
                t.txtPageIndex.Value = 2
                Assert.Equal(Color.White.ToArgb(), Colour(t.PicIco11).ToArgb())
                t.txtPageIndex.Value = 1
                Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb()}, {Colour(t.PicIco11).ToArgb(), Colour(t.PicIcoNote11).ToArgb()})
            End Sub)
    End Sub

    <Fact>
    Public Sub SavedPagesOpenAgainAlike()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                Click(t.chkSplit0)
                ChooseIcon(t.PicIco20, Color.Lime, Color.Red)
                t.txtPageIndex.Value = 2
                Click(t.chkEnabled1)
                Dim file As String = Path.Combine(NewFolder(), "pages.xml")
                Answer(Enter(file, "Save"))
                ' Save As takes its path from the dialog and shows it as the file name, without
                ' "*".
                t.cmdSaveAs.PerformClick()
                Assert.Equal(file, t.lblFile.Text)
                Dim page2 As String = Shown(t)
                t.txtPageIndex.Value = 1
                Dim page1 As String = Shown(t)
                Dim icon As String = Pixels(t.PicIco20)
                t.txtPageIndex.Value = 3
                Click(t.chkEnabled0)
                ' The unsaved change on page 3 first brings the save question, answered No. The
                ' Open dialog then loads the saved file, and the change must be gone.
                Answer(Press("No"), Enter(file, "Open"))
                t.cmdOpen.PerformClick()
                Assert.Equal({file, "1", page1, icon}, {t.lblFile.Text, CStr(t.txtPageIndex.Value), Shown(t), Pixels(t.PicIco20)})
                t.txtPageIndex.Value = 3
                Assert.Equal(Empty, Shown(t))
                t.txtPageIndex.Value = 2
                Assert.Equal(page2, Shown(t))
                Click(t.chkEnabled2)
                ' Any change after opening adds the "*" again. Save on a named file writes without
                ' a dialog, so Seen holds only one entry that starts with "Save".
                Assert.Equal(file & "*", t.lblFile.Text)
                t.cmdSave.PerformClick()
                Assert.Equal(file, t.lblFile.Text)
                Assert.Equal(1, Seen.Where(Function(s) s.StartsWith("Save")).Count())
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveChanges()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                Click(t.chkEnabled0)
                ' Cancel to the save question keeps the window open.
                Answer(Press("Cancel"))
                t.cmdExit.PerformClick()
                Assert.Equal({"The file has been changed,save it?"}, Seen)
                Assert.True(t.Visible)
                ' Yes followed by Cancel in the Save dialog also keeps the window open, and the
                ' file stays marked as changed.
                Answer(Press("Yes"), Press("Cancel"))
                t.cmdExit.PerformClick()
                Assert.True(t.Visible)
                Assert.Equal("(New file)*", t.lblFile.Text)
                ' No exits without saving and disposes the window.
                Answer(Press("No"))
                t.cmdExit.PerformClick()
                Assert.True(t.IsDisposed)
            End Sub)
    End Sub

    ''' <summary>Runs Download with the stand-in's earlier files removed, and waits for its end.</summary>
    Public Shared Sub Download(ByVal t As TFT26Frm)
        ' Removes earlier .bin files and pages.txt from Ui.Out, so Sent and PageData see only this
        ' download's output.
        For Each f In Directory.GetFiles(Ui.Out).Where(Function(n) n.EndsWith(".bin") OrElse n.EndsWith("pages.txt"))
            IO.File.Delete(f)
        Next
        Seen.Clear()
        ' The completion-message handler first asks the window to close, and the form must still
        ' exist. OK then closes the message.
        Answer(Sub(f)
                   t.Close()
                   Assert.False(t.IsDisposed)
                   Press("OK")(f)
               End Sub)
        t.cmdDownload.PerformClick()
        ' Waits, up to 60, until a message has appeared and the progress bar PB is hidden again.
        Assert.True(PumpUntil(Function() Seen.Count > 0 AndAlso Not t.PB.Visible, 60))
        Assert.Equal({"Download complete!"}, Seen)
    End Sub

    Public Shared Function Sent() As String()
        ' Lists each .bin file as "name=length in bytes", sorted by name so the result does not
        ' depend on directory order.
        Return Directory.GetFiles(Ui.Out, "*.bin").Select(Function(n) Path.GetFileName(n) & "=" & New FileInfo(n).Length).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>The data bytes of each page frame that the stand-in received.</summary>
    Public Shared Function PageData() As String()
        ' Each line of pages.txt is cut to its data part by dropping its first 12 and last 4
        ' characters. A line shorter than 16 characters throws.
        Return IO.File.ReadAllLines(Path.Combine(Ui.Out, "pages.txt")).Select(Function(l) l.Substring(12, l.Length - 16)).ToArray()
    End Function

    <Fact>
    Public Sub DownloadSendsPagesThenCaptionsAndPictures()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                ChooseIcon(t.PicIco10, Color.Red, Color.Blue)
                Download(t)
                Dim frames As String() = PageData()
                ' Each of the 10 page frames is 98 hex characters long: a 2-character page number,
                ' then four blocks of 24.
                Assert.Equal(10, frames.Where(Function(p) p.Length = 98).Count())
                ' Page 1's frame holds page number 01 and one block per section, followed by a
                ' fourth block. Page 2 repeats one block for its three unused sections.
                Assert.Equal("01" & "030101010001FF000102FFFF" & "030101020101030103030303" & "030101040001FF000303FFFF" & "000001000001000000000000", frames(0))
                Assert.Equal("02" & String.Concat(Enumerable.Repeat("000001FF0001FF00FFFFFFFF", 3)) & "000001000001000000000000", frames(1))
                ' With the red and blue choice, four caption files and three picture files are
                ' sent, each of a fixed length.
                Assert.Equal({"caption-1.bin=7904", "caption-2.bin=7904", "caption-3.bin=7904", "caption-4.bin=7904",
                              "picture-1.bin=3264", "picture-2.bin=3264", "picture-3.bin=3264"}, Sent())
                Dim red As Byte() = IO.File.ReadAllBytes(Path.Combine(Ui.Out, "picture-1.bin"))
                ' Every two-byte pixel of picture-1 must be F8 followed by 00 for the pure red
                ' icon.
                Assert.True(Enumerable.Range(0, red.Length \ 2).All(Function(i) red(2 * i) = &HF8 AndAlso red(2 * i + 1) = 0))
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadAgainSendsOnlyWhatChanged()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                ' A second download with no edits still sends all 10 page frames but no caption or
                ' picture files.
                Download(t)
                Download(t)
                Assert.Equal(10, PageData().Length)
                Assert.Empty(Sent())
                Answer(Sub(f)
                           CType(f, EditLabelFrm).txtLabel.Text = "Bath"
                           CType(f, EditLabelFrm).cmdOK.PerformClick()
                       End Sub)
                ' Editing only section 1's caption on page 1 makes the next download send
                ' caption-2.bin alone.
                Click(t.PicIcoCap11)
                Download(t)
                Assert.Equal({"caption-2.bin=7904"}, Sent())
                ' Characters 26 to 41 begin page 1's second section block, after 2 for the page
                ' number and 24 for the first block. They still match the first download.
                Assert.Equal("0301010201010301", PageData()(0).Substring(26, 16))
            End Sub)
    End Sub

    <Fact>
    Public Sub PicturesArePackedAsRunsOfEqualPixels()
        Run(Sub()
                Dim t As TFT26Frm = Pages()
                ' Bytes are read in pairs as four hex digits in the given order, so 0, &H1F is
                ' 001F. Three 001F at the start are expected as 001F then (001F*2), and three 0000
                ' at the end of the second array as (0000*3).
                Assert.Equal("001F(001F*2)7C00", t.imgByteToCompactStr({0, &H1F, 0, &H1F, 0, &H1F, &H7C, 0}))
                Assert.Equal("7C00001F7C00(0000*3)", t.imgByteToCompactStr({&H7C, 0, 0, &H1F, &H7C, 0, 0, 0, 0, 0, 0, 0}))
            End Sub)
    End Sub

End Class
