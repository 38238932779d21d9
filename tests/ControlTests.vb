Imports TFT26PageSetting

''' <summary>Control, status, parameters, groups, scenes and the monitor (M7 to M12, M14).</summary>
Public Class ControlTests

    ''' <summary>One field of the ballast with this random address in the stand-in's bus.</summary>
    Public Shared Function Field(ByVal ra As String, ByVal name As String) As String
        ' Looks up the bus entry whose "ra" field equals ra. When no entry matches, Field returns
        ' an empty string instead of throwing, so a ballast that is gone or re-addressed reads as
        ' "".
        Dim b = AddressTests.Bus().FirstOrDefault(Function(x) x("ra") = ra)
        Return If(b Is Nothing, "", b(name))
    End Function

    ''' <summary>
    ''' Polls with PumpUntil, up to the limit 5, until the field reaches the value, then asserts it,
    ''' so a timeout fails showing the actual field. The closing Pump(100) keeps the message loop
    ''' running a little longer before control returns to the caller.
    ''' </summary>
    Public Shared Sub Expect(ByVal ra As String, ByVal name As String, ByVal value As String)
        PumpUntil(Function() Field(ra, name) = value, 5)
        Assert.Equal(value, Field(ra, name))
        Pump(100)
    End Sub

    ''' <summary>Scans the bus and selects the device with this short address on the given tab.</summary>
    Public Shared Function Device(ByVal address As Integer, ByVal tab As Func(Of masterFrm, TabPage)) As masterFrm
        ' Scans first, so the short addresses come from a fresh scan result. The device is
        ' selected before the tab is switched.
        Dim m As masterFrm = AddressTests.Scan()
        AddressTests.SelectDevice(m, address)
        m.TabControl1.SelectedTab = tab(m)
        Return m
    End Function

    Private Shared Function Unicast(ByVal address As Integer) As masterFrm
        ' Opens the main window without scanning. Setting cboUniAddr.SelectedIndex to the address
        ' assumes the combo lists short addresses from 0 upward, so index 1 targets short address
        ' 1.
        Dim m As masterFrm = StartTests.Master()
        m.TabControl1.SelectedTab = m.tpControl
        m.rdbUnicast.Checked = True
        m.cboUniAddr.SelectedIndex = address
        Return m
    End Function

    <Fact>
    Public Sub ControlChangesTheAddressedBallastsLevel()
        Run(Sub()
                AddressTests.UseBus("0 100000 6", "1 200000 6")
                Dim m As masterFrm = Unicast(1)
                ' Max is sent only to short address 1, ballast 200000. Down from 254 is expected
                ' to land on 245, and Up from the minimum 1 on 10.
                m.btnCtrlMax.PerformClick()
                Expect("200000", "level", "254")
                m.btnCtrlDown.PerformClick()
                Expect("200000", "level", "245")
                m.btnCtrlOff.PerformClick()
                Expect("200000", "level", "0")
                m.btnCtrlMin.PerformClick()
                Expect("200000", "level", "1")
                m.btnCtrlUp.PerformClick()
                Expect("200000", "level", "10")
                ' Setting Value does not raise the Scroll event, so OnScroll is invoked through
                ' Click to make the form send the level. Step 7 is expected as 178, which matches
                ' 7 × 254 / 10 = 177.8 rounded.
                m.tbBrightness.Value = 7
                Click(m.tbBrightness, "OnScroll")
                Expect("200000", "level", "178")
                ' 203 matches step 8 (8 × 254 / 10 = 203.2), and Reduce returns to the 178 of step
                ' 7.
                m.btnBrightnessAdd.PerformClick()
                Expect("200000", "level", "203")
                m.btnBrightnessReduce.PerformClick()
                Expect("200000", "level", "178")
                ' The ballast at short address 0 received no command and keeps level 0.
                Assert.Equal("0", Field("100000", "level"))
            End Sub)
    End Sub

    <Fact>
    Public Sub GroupAndBroadcastReachOnlyTheirBallasts()
        Run(Sub()
                ' groups=0008 is a hex mask with bit 3 set, so ballasts 100000 and 300000 are in
                ' group 3 and 200000 is in none.
                AddressTests.UseBus("0 100000 6 groups=0008", "1 200000 6", "2 300000 6 groups=0008")
                Dim m As masterFrm = Unicast(0)
                m.rdbBroadcast.Checked = True
                ' Broadcast at trackbar 5 sets every ballast to 127, which is 5 × 254 / 10.
                m.tbBrightness.Value = 5
                Click(m.tbBrightness, "OnScroll")
                Expect("200000", "level", "127")
                m.rdbMultcast.Checked = True
                ' Index 3 of cboGrpNo selects group 3, so Max reaches 100000 and 300000, while
                ' 200000 keeps the 127 from the broadcast.
                m.cboGrpNo.SelectedIndex = 3
                m.btnCtrlMax.PerformClick()
                Expect("300000", "level", "254")
                Assert.Equal({"254", "127"}, {Field("100000", "level"), Field("200000", "level")})
            End Sub)
    End Sub

    <Fact>
    Public Sub ResetAsksFirstThenRestoresTheBallast()
        Run(Sub()
                ' Starts from level 50, max 100 and group 0, so the assertions after the confirmed
                ' reset show each value restored.
                AddressTests.UseBus("0 100000 6 level=50 max=100 groups=0001")
                Dim m As masterFrm = Unicast(0)
                m.btnCtrlMin.PerformClick()
                Expect("100000", "level", "1")
                ' The reply is queued before the click because the confirmation box is modal
                ' inside PerformClick. Answering No must leave the level at 1.
                Answer(Press("No"))
                m.btnReset.PerformClick()
                Pump(200)
                Assert.Equal("1", Field("100000", "level"))
                ' The second reset answers Yes to the question and OK to the completion message,
                ' so Seen records the question twice and the completion once.
                Answer(Press("Yes"), Press("OK"))
                m.btnReset.PerformClick()
                Assert.True(PumpUntil(Function() Seen.Contains("OK"), 5))
                Assert.Equal({"Reset?", "Reset?", "OK"}, Seen)
                ' After the reset, level and max both read 254 and the group mask is cleared to
                ' 0000.
                Assert.Equal({"254", "254", "0000"}, {Field("100000", "level"), Field("100000", "max"), Field("100000", "groups")})
            End Sub)
    End Sub

    <Fact>
    Public Sub TwinkleAlternatesWhileItsMessageIsOpen()
        Run(Sub()
                AddressTests.UseBus("0 100000 6")
                Dim m As masterFrm = Unicast(0)
                ' The set collects each distinct level while the twinkle message is open. Once it
                ' holds two values, the handler presses OK to close the message.
                Dim levels As New HashSet(Of String)
                Answer(Sub(f)
                           ' Add runs on every poll, so each observed level is recorded. AndAlso
                           ' tests Count only when Add found a new value.
                           PumpUntil(Function() levels.Add(Field("100000", "level")) AndAlso levels.Count = 2, 5)
                           Press("OK")(f)
                       End Sub)
                m.btnTwinkle.PerformClick()
                ' Twinkling shows exactly one message, and closing it must leave the twinkle timer
                ' stopped.
                Assert.Equal({"Twinkling..."}, Seen)
                ' The levels are sorted numerically downward, so the assertion does not depend on
                ' whether 254 or 0 came first.
                Assert.Equal({"254", "0"}, levels.OrderByDescending(Function(l) CInt(l)))
                Assert.False(m.TimTwinkle.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub RefreshShowsTheStatusBits()
        Run(Sub()
                AddressTests.UseBus("0 100000 6")
                ' At scan time the ballast is at level 0, and the first grid row reads "Off".
                Dim m As masterFrm = Device(0, Function(f) f.tpControl)
                Assert.Equal("Off", m.dgDevice.Rows(0).Cells(1).Value)
                ' UseBus replaces the bus contents without a rescan and keeps the same short
                ' address and ra. Only the refresh can then show level 254 and status 02.
                AddressTests.UseBus("0 100000 6 level=254 status=02")
                m.btnRefreshStatus.PerformClick()
                Assert.True(PumpUntil(Function() CStr(m.dgDevice.Rows(0).Cells(1).Value) = "Lamp Fault", 5))
                Assert.Equal({"Yes", "Yes", "Yes", "No", "Yes", "No", "No", "No"},
                             {m.lblStatus0.Text, m.lblStatus1.Text, m.lblStatus2.Text, m.lblStatus3.Text, m.lblStatus4.Text, m.lblStatus5.Text, m.lblStatus6.Text, m.lblStatus7.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadParametersShowsTheStoredValues()
        Run(Sub()
                ' Each stored raw value is different, so a field read from the wrong place would
                ' show a different number.
                AddressTests.UseBus("0 100000 6 level=127 pon=200 fail=100 min=30 max=240 phmin=5 ftime=3 frate=10")
                Dim m As masterFrm = Device(0, Function(f) f.tpParameterSettings)
                Answer(Press("OK"))
                m.btnReadPara.PerformClick()
                Assert.True(PumpUntil(Function() Seen.Contains("OK"), 10))
                ' The level fields match the stored value as a percent of 254, rounded: 127 gives
                ' 50, 200 gives 79, 100 gives 39, 30 gives 12, 240 gives 94 and 5 gives 2. The
                ' edition and the fade fields are compared as written.
                Assert.Equal({"1", "50", "79", "39", "20", "67", "12", "94", "2"},
                             {m.txtEdition.Text, m.txtCurDimValue.Text, m.txtPowerOnDimValue.Text, m.txtFailedDimValue.Text, m.txtFadeTime.Text,
                              m.txtFadeRate.Text, m.txtMinDimValue.Text, m.txtMaxDimValue.Text, m.txtMinPhyscDimValue.Text})
            End Sub)
    End Sub

    ''' <summary>Sets the parameter trackbars: power-on, failure, fade time, fade rate, min, max.</summary>
    Private Shared Sub SetParameters(ByVal m As masterFrm, ByVal ParamArray v() As Integer)
        ' v must hold at least six values, or indexing throws IndexOutOfRangeException. Each value
        ' must lie within its trackbar's Minimum and Maximum, or setting Value throws
        ' ArgumentOutOfRangeException.
        m.TraPowerOnDimValue.Value = v(0)
        m.traFailedDimValue.Value = v(1)
        m.traFadeTime.Value = v(2)
        m.traFadeRate.Value = v(3)
        m.traMinDimValue.Value = v(4)
        m.traMaxDimValue.Value = v(5)
    End Sub

    <Fact>
    Public Sub WriteParametersStoresEvenValuesInTheBallast()
        Run(Sub()
                AddressTests.UseBus("0 100000 6")
                Dim m As masterFrm = Device(0, Function(f) f.tpParameterSettings)
                ' Worked case: trackbar values 15, 30, 7, 9, 3 and 27 are expected to be stored as
                ' 126, 254, 6, 8, 24 and 228, all even numbers.
                SetParameters(m, 15, 30, 7, 9, 3, 27)
                Answer(Press("OK"))
                m.btnUpdatePara.PerformClick()
                Assert.True(PumpUntil(Function() Seen.Contains("OK"), 10))
                ' The field names are read in the same order as the SetParameters arguments, so
                ' each expected value lines up with one trackbar.
                Assert.Equal({"126", "254", "6", "8", "24", "228"},
                             {"pon", "fail", "ftime", "frate", "min", "max"}.Select(Function(n) Field("100000", n)))
            End Sub)
    End Sub

    <Fact>
    Public Sub WriteParametersStopsWhenTheDtrDoesNotReadBack()
        Run(Sub()
                AddressTests.UseBus("0 100000 6")
                Dim m As masterFrm = Device(0, Function(f) f.tpParameterSettings)
                ' After the scan, the ballast moves to short address 1. The write, still aimed at
                ' short address 0, then gets no DTR read back.
                AddressTests.UseBus("1 100000 6")
                SetParameters(m, 15, 30, 7, 9, 3, 27)
                Answer(Press("OK"))
                m.btnUpdatePara.PerformClick()
                ' Only the error message appears, with no completion OK. The pon field still reads
                ' 254, so nothing was written.
                Assert.True(PumpUntil(Function() Seen.Count = 1, 10))
                Assert.Equal("Write DTR Err", Seen(0))
                Assert.Equal("254", Field("100000", "pon"))
            End Sub)
    End Sub

    Private Shared Function Ticked(ByVal parent As Control, ByVal prefix As String) As Integer()
        ' Returns the indexes i, from 0 to 15, whose checkbox named prefix & i is ticked. A
        ' missing name gives Nothing from Controls, and reading Checked then throws
        ' NullReferenceException.
        Return Enumerable.Range(0, 16).Where(Function(i) CType(parent.Controls(prefix & i), CheckBox).Checked).ToArray()
    End Function

    <Fact>
    Public Sub GroupsAreReadAndWritten()
        Run(Sub()
                ' Hex 8005 has bits 0, 2 and 15 set, which after reading becomes the ticked list
                ' {0, 2, 15}.
                AddressTests.UseBus("0 100000 6 groups=8005")
                Dim m As masterFrm = Device(0, Function(f) f.tpGroupSetting)
                Answer(Press("OK"))
                m.btnReadGroup.PerformClick()
                Assert.True(PumpUntil(Function() Seen.Contains("OK"), 5))
                Assert.Equal({0, 2, 15}, Ticked(m.panGroup, "ckbGroup"))
                ' Unticking group 2 and ticking group 9 leaves bits 0, 9 and 15, which is 8201 in
                ' hex.
                m.ckbGroup2.Checked = False
                m.ckbGroup9.Checked = True
                Answer(Press("OK"))
                m.btnDownloadGroup.PerformClick()
                ' Seen then holds two messages: the OK after the read and the OK after the
                ' download.
                Assert.True(PumpUntil(Function() Seen.Count = 2, 10))
                Assert.Equal("8201", Field("100000", "groups"))
            End Sub)
    End Sub

    <Fact>
    Public Sub RefreshGroupsListsTheMembersOfEachGroup()
        Run(Sub()
                ' Masks 0402 (bits 1 and 10) and 0400 (bit 10) put address 0 in group 1, and
                ' addresses 0 and 5 in group 10. The ballast at address 7 is in no group.
                AddressTests.UseBus("0 100000 6 groups=0402", "5 200000 6 groups=0400", "7 300000 6")
                Dim m As masterFrm = StartTests.Master()
                m.TabControl1.SelectedTab = m.tpGroupSetting
                m.btnRefreshGroup.PerformClick()
                ' Waits, with a longer limit of 20, until all 16 group rows exist before reading
                ' them.
                Assert.True(PumpUntil(Function() m.dgGroup.Rows.Count = 16, 20))
                Dim table = m.dgGroup.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & ":" & CStr(r.Cells(1).Value)).ToList()
                Assert.Equal({"Group 0:", "Group 1:0", "Group 10:0,5"}, {table(0), table(1), table(10)})
                ' Each row is "caption:members", so only the two groups that have members lack the
                ' trailing colon.
                Assert.Equal(2, table.Where(Function(t) Not t.EndsWith(":")).Count())
            End Sub)
    End Sub

    <Fact>
    Public Sub ScenesAreReadWrittenAndRecalled()
        Run(Sub()
                ' Each scenes list gives values by slot. Ballast 100000 has 255 in slot 0 and 200
                ' in slot 1; ballast 200000 has 60 in slot 3.
                AddressTests.UseBus("0 100000 6 scenes=255,200", "1 200000 6 scenes=255,255,255,60")
                Dim m As masterFrm = Device(0, Function(f) f.tpScene0)
                Answer(Press("OK"))
                m.btnSceneRead.PerformClick()
                Assert.True(PumpUntil(Function() Seen.Contains("OK"), 10))
                ' After reading, only scene 1 is ticked, so slot 0's 255 shows as unticked. Slot
                ' 1's 200 appears as trackbar 12 and text 80.
                Assert.Equal({1}, Ticked(m.PanScene, "chkScene"))
                Assert.Equal({12, 80}, {m.traScene1.Value, CInt(m.txtScene1.Text)})
                m.chkScene1.Checked = False
                m.chkScene3.Checked = True
                m.traScene3.Value = 8
                Answer(Press("OK"))
                m.btnSceneUpdate.PerformClick()
                Assert.True(PumpUntil(Function() Seen.Count = 2, 10))
                ' The update writes all 16 slots. Ticked scene 3 at trackbar 8 is stored as 134,
                ' and every unticked slot, including the former scene 1, is stored as 255.
                Assert.Equal("255,255,255,134,255,255,255,255,255,255,255,255,255,255,255,255", Field("100000", "scenes"))
                m.TabControl1.SelectedTab = m.tpControl
                m.rdbUnicastScene.Checked = True
                m.cboUnicastAddrScene.SelectedIndex = 0
                ' Recalling scene 3 at short address 0 sets only 100000, to its stored 134.
                ' Ballast 200000 stays at 0.
                m.btnSceneTest3.PerformClick()
                Expect("100000", "level", "134")
                Assert.Equal("0", Field("200000", "level"))
                m.radBroadcastScene.Checked = True
                ' Broadcast recall of scene 3 also reaches 200000, which goes to its own slot-3
                ' value of 60.
                m.btnSceneTest3.PerformClick()
                Expect("200000", "level", "60")
            End Sub)
    End Sub

    <Fact>
    Public Sub MonitorListsEachFrameUntilStopped()
        Run(Sub()
                AddressTests.UseBus("2 100000 6")
                Dim m As masterFrm = StartTests.Master()
                m.TabControl1.SelectedTab = m.tpMonitor
                ' Clearing before Begin starts the capture from an empty grid. While capturing,
                ' Begin's caption reads Stop.
                m.btnClear2.PerformClick()
                m.btnBegin.PerformClick()
                Assert.Equal("Stop", m.btnBegin.Text)
                AddressTests.Scan()
                ' Each row is reduced to columns 1, 3, 4 and 5 joined by "|", so an empty cell
                ' shows as nothing between two bars.
                Dim rows = Function() m.dgMonitor.Rows.Cast(Of DataGridViewRow)().Select(
                    Function(r) String.Join("|", {1, 3, 4, 5}.Select(Function(c) CStr(r.Cells(c).Value)))).ToList()
                ' Scanning the single ballast at short address 2 must log these frames and the
                ' replies FF and 06. The reply 06 matches the third field, 6, of the bus entry.
                Assert.True(PumpUntil(Function() rows().Contains("Unicast control|05 99|4|Get device type"), 5))
                Assert.Contains("Special command|B9 05||", rows())
                Assert.Contains("(Feedback)|FF||", rows())
                Assert.Contains("(Feedback)|06||", rows())
                Assert.NotEqual("0", m.lblCount.Text)
                m.btnClear2.PerformClick()
                ' Clear empties both the grid and the counter label.
                Assert.Equal({0, 0}, {m.dgMonitor.Rows.Count, CInt(m.lblCount.Text)})
                ' After Begin is pressed again the caption is Start, and a new scan adds no rows.
                m.btnBegin.PerformClick()
                Assert.Equal("Start", m.btnBegin.Text)
                AddressTests.Scan()
                Assert.Equal(0, m.dgMonitor.Rows.Count)
            End Sub)
    End Sub

End Class
