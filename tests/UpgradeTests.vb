Imports TFT26PageSetting

''' <summary>The firmware upgrade through upgradeFrm (M17).</summary>
Public Class UpgradeTests

    ''' <summary>
    ''' Writes size bytes of the pattern (i * 7) Mod 256 to firmware.bin in a fresh folder, for
    ''' example 0, 7, 14, and so on, wrapping to 3 at i = 37.
    ''' </summary>
    Private Shared Function Image(ByVal size As Integer) As String
        Dim file As String = Path.Combine(NewFolder(), "firmware.bin")
        IO.File.WriteAllBytes(file, Enumerable.Range(0, size).Select(Function(i) CByte(i * 7 Mod 256)).ToArray())
        Return file
    End Function

    ''' <summary>Opens Help > upgrade, connects, selects the file, lets prepare set the dialog up,
    ''' presses Update and waits for the transfer to end; started runs right after the press.</summary>
    Private Shared Function Upgrade(ByVal file As String, ByVal prepare As Action(Of upgradeFrm), Optional ByVal started As Action(Of upgradeFrm) = Nothing) As upgradeFrm
        Dim u As upgradeFrm = Nothing
        ' Removes any firmware.bin left in Ui.Out by an earlier test, so that Received sees only
        ' what this transfer writes.
        IO.File.Delete(Path.Combine(Ui.Out, "firmware.bin"))
        ' Everything runs inside the upgrade dialog's answer, and each further Answer is queued
        ' just before the click that opens its dialog, because answers go to dialogs in the order
        ' they open.
        Answer(Sub(f)
                   u = f
                   u.cmdLookUp.PerformClick()
                   Assert.True(PumpUntil(Function() u.cmdSelFile.Enabled, 5))
                   Answer(Enter(file, "Open"))
                   u.cmdSelFile.PerformClick()
                   prepare(u)
                   ' OK answers the message that ends the transfer, whether it reports completion
                   ' or an error.
                   Answer(Press("OK"))
                   u.cmdUpdate.PerformClick()
                   If started IsNot Nothing Then started(u)
                   ' Waits up to 20 seconds for the progress bar to hide, which marks the end of
                   ' the transfer, including a transfer that started begins.
                   PumpUntil(Function() Not u.PB.Visible, 20)
                   u.Close()
               End Sub)
        StartTests.Master().UpdateToolStripMenuItem.PerformClick()
        Return u
    End Function

    Private Shared Function Received() As Byte()
        Return IO.File.ReadAllBytes(Path.Combine(Ui.Out, "firmware.bin"))
    End Function

    <Fact>
    Public Sub UpgradeSendsTheWholeFileBlockByBlock()
        Run(Sub()
                Dim file As String = Image(260)
                Dim u As upgradeFrm = Upgrade(file, Sub(d) Assert.Equal({file, "260 Byte"}, {d.lblFilePath.Text, d.lblFileByteCount.Text}),
                                              Sub(d) Assert.False(d.cmdUpdate.Enabled OrElse d.cmdSelFile.Enabled))
                ' Seen(0) and Seen(1) are the upgrade and file dialogs, and only the completion
                ' message may follow them.
                Assert.Equal({"Update complete!"}, Seen.Skip(2))
                ' The 260-byte image must be counted as 6 blocks sent.
                Assert.Equal("6", u.lblSendCount.Text)
                Assert.Equal(IO.File.ReadAllBytes(file), Received())
                ' After the dialog closes, the DALI window must be connected again within 5
                ' seconds.
                Assert.True(PumpUntil(Function() StartTests.Master().stl1.Text = "--Connected--", 5))
            End Sub)
    End Sub

    <Fact>
    Public Sub SplitSendsOnlyTheRangeBetweenStartAndEnd()
        Run(Sub()
                Dim file As String = Image(260)
                Upgrade(file, Sub(d)
                                  d.chkSplit.Checked = True
                                  d.txtAddrStart.Text = "8000010"
                                  d.txtAddrEnd.Text = "8000064"
                              End Sub,
                        Sub(u)
                            ' The first transfer is awaited here, because Upgrade waits only after
                            ' this callback returns.
                            Assert.True(PumpUntil(Function() Not u.PB.Visible, 20))
                            ' For this address range, the received bytes must be file bytes 15 to
                            ' 98, 84 in all.
                            Assert.Equal(IO.File.ReadAllBytes(file).Skip(15).Take(84), Received())
                            ' Then the whole file in the same dialog, connected anew.
                            u.cmdLookUp.PerformClick()
                            u.cmdLookUp.PerformClick()
                            Assert.True(PumpUntil(Function() u.cmdUpdate.Enabled, 5))
                            u.chkSplit.Checked = False
                            Answer(Press("OK"))
                            ' Upgrade's own wait then covers this second transfer.
                            u.cmdUpdate.PerformClick()
                        End Sub)
                ' The second transfer, without the split, overwrites firmware.bin with the whole
                ' file.
                Assert.Equal(IO.File.ReadAllBytes(file), Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub DeviceErrorEndsTheTransferWithItsMessage()
        Run(Sub()
                Dim file As String = Image(120)
                ' Appending to the file once Update is pressed changes its length during the
                ' transfer, which must end with Length error! and leave no firmware.bin.
                Upgrade(file, Sub(d) Return, Sub(d) IO.File.AppendAllText(file, "grown after the start"))
                Assert.Equal({"Length error!"}, Seen.Skip(2))
                Assert.False(IO.File.Exists(Path.Combine(Ui.Out, "firmware.bin")))
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateWithoutAFileAsksForOne()
        Run(Sub()
                ' Two answers are queued: the first drives the upgrade dialog and presses Update
                ' with no file selected, and the second presses OK on the message that follows,
                ' which becomes Seen(1).
                Answer(Sub(f)
                           Dim u As upgradeFrm = f
                           u.cmdLookUp.PerformClick()
                           Assert.True(PumpUntil(Function() u.cmdUpdate.Enabled, 5))
                           u.cmdUpdate.PerformClick()
                           u.Close()
                       End Sub, Press("OK"))
                StartTests.Master().UpdateToolStripMenuItem.PerformClick()
                Assert.Equal("Please first select the file you want to download!", Seen(1))
            End Sub)
    End Sub

End Class
