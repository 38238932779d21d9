Imports TFT26PageSetting

''' <summary>The start of both windows (M1, T1) and the About dialog (M18).</summary>
Public Class StartTests

    ''' <summary>Shows the DALI window, which connects to the stand-in by itself.</summary>
    Public Shared Function Master() As masterFrm
        ' Uses the project's default instance, so every test gets the same window, and it is shown
        ' only the first time.
        Dim f As masterFrm = TFT26PageSetting.My.MyProject.Forms.masterFrm
        If Not f.Visible Then f.Show()
        ' Waits up to 10 seconds for the status text; if that time runs out, the assertion message
        ' is whatever the status shows instead.
        Assert.True(PumpUntil(Function() f.stl1.Text = "--Connected--", 10), f.stl1.Text)
        ' Replies still on their way from an earlier job are handled before the next one starts.
        Pump(200)
        Return f
    End Function

    <Fact>
    Public Sub DaliWindowConnectsByItself()
        Run(Sub() Master())
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersion()
        Run(Sub()
                Dim shown As String = ""
                ' Queued before the click so that the Ui watcher hands the About dialog to this
                ' answer, which reads both labels and then presses OK to close it.
                Answer(Sub(f)
                           Dim about As AboutFrm = f
                           shown = about.lblName.Text & " " & about.lblVersion.Text
                           Press("OK")(f)
                       End Sub)
                Master().AboutToolStripMenuItem.PerformClick()
                Assert.Equal("TFT26PageSetting Version 1.0.0.0", shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewGivesTenPagesWithTheSampleSections()
        Run(Sub()
                Dim t As TFT26Frm = TFT26PageSetting.My.MyProject.Forms.TFT26Frm
                t.Show()
                ' Raising OnClick marks the file as changed, which the asterisk in the file label
                ' shows.
                Click(t.chkEnabled0)
                Assert.Equal("(New file)*", t.lblFile.Text)
                ' The save prompt that New raises is answered No; Seen.Single fails if any other
                ' dialog appears.
                Answer(Press("No"))
                t.cmdNew.PerformClick()
                Assert.Equal("The file has been changed,save it?", Seen.Single())
                Assert.Equal("(New file)", t.lblFile.Text)
                Assert.True(t.chkEnabled0.Checked AndAlso t.chkEnabled1.Checked AndAlso t.chkEnabled2.Checked)
                Assert.Equal({"Living Room" & vbCrLf & "Lamp", "Bathroom" & vbCrLf & "Lamp", "Kitchen", "Master Room" & vbCrLf & "Lamp"},
                             {t.PicIcoCap10.Tag, t.PicIcoCap11.Tag, t.PicIcoCap21.Tag, t.PicIcoCap12.Tag})
                Assert.True(t.chkSplit1.Checked AndAlso Not t.chkSplit0.Checked AndAlso Not t.chkSplit2.Checked)
                ' Moving to page 10 checks the page count: the spin box stops at 10, and that page
                ' has none of the three entries enabled.
                t.txtPageIndex.Value = 10
                Assert.Equal(10, t.txtPageIndex.Maximum)
                Assert.False(t.chkEnabled0.Checked OrElse t.chkEnabled1.Checked OrElse t.chkEnabled2.Checked)
                ' Puts the shared default form back on page 1.
                t.txtPageIndex.Value = 1
            End Sub)
    End Sub

End Class
