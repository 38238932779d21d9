Imports TFT26PageSetting

''' <summary>The command list, the device-list files and quitting (M13, M15, M16).</summary>
Public Class ListTests

    ''' <summary>Adds commands through AddCommandFrm: address, command index, brightness, delay.</summary>
    Public Shared Function AddCommands(ByVal ParamArray commands()() As String) As masterFrm
        ' One dialog session enters every command. Each OK adds a row and leaves AddCommandFrm
        ' open for the next entry, and the final Cancel closes it.
        Dim m As masterFrm = StartTests.Master()
        m.TabControl1.SelectedTab = m.tpAutoControl
        Answer(Sub(f)
                   Dim d As AddCommandFrm = f
                   For Each c In commands
                       d.rdbUnicast.Checked = True
                       ' Each command array holds address, command index, brightness and delay as
                       ' text. An empty brightness is accepted and shows in the list as "-".
                       d.cboUnicastAddr.Text = c(0)
                       d.cboCmd.SelectedIndex = CInt(c(1))
                       d.txtBrightness.Text = c(2)
                       d.txtDelay.Text = c(3)
                       d.btnOK.PerformClick()
                   Next
                   d.btnCancel.PerformClick()
               End Sub)
        m.btnAddCMD.PerformClick()
        Return m
    End Function

    Public Shared Function Commands(ByVal m As masterFrm) As String()
        ' Joins every cell of each command row with "|". An empty cell becomes nothing between
        ' bars, because CStr(Nothing) is "".
        Return m.dgCommand.Rows.Cast(Of DataGridViewRow)().Select(
            Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    Private Shared Sub ClearCommands(ByVal m As masterFrm)
        ' Switches to the list tab and confirms the clear prompt with Yes, so each test adds its
        ' commands to an empty list.
        m.TabControl1.SelectedTab = m.tpAutoControl
        Answer(Press("Yes"))
        m.btnClearCMD.PerformClick()
    End Sub

    <Fact>
    Public Sub CommandListRunsItsCommandsInOrder()
        Run(Sub()
                AddressTests.UseBus("0 100000 6", "1 200000 6")
                ClearCommands(StartTests.Master())
                ' Three rows: Max to address 0 with delay 1, Off to address 1 with delay 1, and
                ' brightness 20 to address 0 with delay 2.
                Dim m As masterFrm = AddCommands({"0", "4", "", "1"}, {"1", "1", "", "1"}, {"0", "0", "20", "2"})
                ' Brightness 20 appears as 51, which matches 20 × 254 / 100 = 50.8 rounded.
                ' Commands without a brightness show "-".
                Assert.Equal({"1|Unicast|0|-|Max|1|4|0|5", "2|Unicast|1|-|Off|1|1|1|0", "3|Unicast|0|51|Brightness control|2|0|0|0"}, Commands(m))
                m.btnRun.PerformClick()
                ' Adding is disabled while the list runs. Run's caption returns to "Start" after
                ' the last row.
                Assert.False(m.btnAddCMD.Enabled)
                Assert.True(PumpUntil(Function() m.btnRun.Text = "Start", 10))
                Assert.True(m.btnAddCMD.Enabled)
                ' The last row, brightness 51 to short address 0, is the level that ballast 100000
                ' keeps.
                ControlTests.Expect("100000", "level", "51")
                ' Stopped while row 2 waits, then rows deleted up to it: the next run starts at row 1.
                ClearCommands(m)
                ' The second row's delay of 100000 keeps the run waiting on that row. The Run
                ' click after the Off therefore stops the run there.
                AddCommands({"0", "1", "", "1"}, {"0", "5", "", "100000"})
                m.btnRun.PerformClick()
                ControlTests.Expect("100000", "level", "0")
                m.btnRun.PerformClick()
                ClearCommands(m)
                AddCommands({"0", "4", "", "1"})
                m.btnRun.PerformClick()
                Assert.True(PumpUntil(Function() m.btnRun.Text = "Start", 10))
                ' After clearing and refilling, the run starts from the single new row and sets
                ' Max, 254.
                ControlTests.Expect("100000", "level", "254")
            End Sub)
    End Sub

    <Fact>
    Public Sub CycleRepeatsTheListUntilStopped()
        Run(Sub()
                AddressTests.UseBus("0 100000 6")
                Dim m As masterFrm = StartTests.Master()
                ClearCommands(m)
                m.TabControl1.SelectedTab = m.tpMonitor
                m.btnClear2.PerformClick()
                m.btnBegin.PerformClick()
                AddCommands({"0", "4", "", "1"}, {"0", "1", "", "1"})
                m.ChkCycle.Checked = True
                m.btnRun.PerformClick()
                ' Counts monitor rows whose column 5 reads "Max". The list sends one Max per pass,
                ' so three or more rows means at least three passes.
                Dim sent = Function() m.dgMonitor.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(5).Value) = "Max").Count()
                Assert.True(PumpUntil(Function() sent() >= 3, 10))
                ' A Run click stops the cycle, and afterward Run's caption reads Start again.
                m.btnRun.PerformClick()
                m.ChkCycle.Checked = False
                m.TabControl1.SelectedTab = m.tpMonitor
                m.btnBegin.PerformClick()
                Assert.Equal("Start", m.btnRun.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddCommandChecksItsEntries()
        Run(Sub()
                Dim m As masterFrm = StartTests.Master()
                ClearCommands(m)
                ' The dialog handler is queued first. The three Press("OK") replies then close the
                ' three validation messages in turn.
                Answer(Sub(f)
                           Dim d As AddCommandFrm = f
                           ' Non-numeric brightness, brightness 150 outside 0 to 100, and delay
                           ' "x" each raise their own message and add no row.
                           d.txtBrightness.Text = "abc"
                           d.btnOK.PerformClick()
                           d.txtBrightness.Text = "150"
                           d.btnOK.PerformClick()
                           d.txtBrightness.Text = "50"
                           d.txtDelay.Text = "x"
                           d.btnOK.PerformClick()
                           d.btnCancel.PerformClick()
                       End Sub, Press("OK"), Press("OK"), Press("OK"))
                m.btnAddCMD.PerformClick()
                ' Skip(2) passes over the two entries recorded before the validation messages.
                Assert.Equal({"Invalid 'Brightness'.", "Invalid 'Brightness'[0-100]", "Invalid 'Delay(ms)'."}, Seen.Skip(2))
                Assert.Equal(0, m.dgCommand.Rows.Count)
                ' Running an empty list shows a message instead of starting.
                m.btnRun.PerformClick()
                Assert.Equal("Please add at least one record!", Seen.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub EditMoveAndDeleteKeepTheListNumbered()
        Run(Sub()
                ClearCommands(StartTests.Master())
                Dim m As masterFrm = AddCommands({"0", "4", "", "1"}, {"1", "1", "", "2"}, {"2", "5", "", "3"})
                ' CurrentCell picks the row that the Edit, Up, Down and Delete buttons act on.
                m.dgCommand.CurrentCell = m.dgCommand.Rows(1).Cells(0)
                Answer(Sub(f)
                           Dim d As AddCommandFrm = f
                           ' Edit opens the same dialog, titled "Edit command" and filled from the
                           ' second row: address 1, Off, delay 2.
                           Assert.Equal({"Edit command", "1", "Off", "2"}, {d.Text, d.cboUnicastAddr.Text, d.cboCmd.Text, d.txtDelay.Text})
                           d.cboCmd.SelectedIndex = 3
                           d.btnOK.PerformClick()
                       End Sub)
                m.btnEditCMD.PerformClick()
                ' Command index 3 shows as "Up" and in the seventh cell, and the row number stays
                ' 2.
                Assert.Equal("2|Unicast|1|-|Up|2|3|1|1", Commands(m)(1))
                m.dgCommand.CurrentCell = m.dgCommand.Rows(0).Cells(0)
                ' Up on the first row and Down on the last row leave the order as it is. Down on
                ' the second row then swaps Up and Min.
                m.btnUp.PerformClick()
                m.dgCommand.CurrentCell = m.dgCommand.Rows(2).Cells(0)
                m.btnDown.PerformClick()
                m.dgCommand.CurrentCell = m.dgCommand.Rows(1).Cells(0)
                m.btnDown.PerformClick()
                ' Only the first five cells are compared. After the swap, the numbers are 1, 2 and
                ' 3 by position.
                Assert.Equal({"1|Unicast|0|-|Max", "2|Unicast|2|-|Min", "3|Unicast|1|-|Up"}, Commands(m).Select(Function(c) String.Join("|", c.Split("|"c).Take(5))))
                m.dgCommand.CurrentCell = m.dgCommand.Rows(0).Cells(0)
                Answer(Press("Yes"))
                ' After Yes, deleting the first row renumbers the remaining rows from 1.
                m.btnDelCMD.PerformClick()
                Assert.Equal({"1|Unicast|2|-|Min", "2|Unicast|1|-|Up"}, Commands(m).Select(Function(c) String.Join("|", c.Split("|"c).Take(5))))
            End Sub)
    End Sub

    <Fact>
    Public Sub SavedListsOpenAgainAlike()
        Run(Sub()
                AddressTests.UseBus("0 100000 6 level=254", "3 200000 0")
                Dim m As masterFrm = AddressTests.Scan()
                ClearCommands(m)
                AddCommands({"0", "4", "", "1"}, {"3", "9", "", "2"}, {"0", "0", "20", "5"})
                ' Both grids are captured before saving, then both are cleared and reloaded from
                ' the same file.
                Dim devices = AddressTests.Grid(m)
                Dim list = Commands(m)
                Dim file As String = Path.Combine(NewFolder(), "list.xml")
                ' The Save dialog gets the file path. After the clears, the Open dialog gets the
                ' same path, and both grids must match the captured text.
                Answer(Enter(file, "Save"))
                m.SaveToolStripMenuItem.PerformClick()
                Assert.True(IO.File.Exists(file))
                m.btnClear.PerformClick()
                ClearCommands(m)
                Answer(Enter(file, "Open"))
                m.tbOpen.PerformClick()
                Assert.Equal(devices, AddressTests.Grid(m))
                Assert.Equal(list, Commands(m))
            End Sub)
    End Sub

    <Fact>
    Public Sub QuitAsksFirst()
        Run(Sub()
                Dim m As masterFrm = StartTests.Master()
                ' Answering No to "Exit system?" keeps the window. The toolbar Quit with Yes
                ' disposes it.
                Answer(Press("No"))
                m.QuitToolStripMenuItem.PerformClick()
                Assert.Equal({"Exit system?"}, Seen)
                Assert.True(m.Visible)
                Answer(Press("Yes"))
                m.tbQuit.PerformClick()
                Assert.True(m.IsDisposed)
            End Sub)
    End Sub

End Class
