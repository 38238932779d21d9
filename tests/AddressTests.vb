Imports TFT26PageSetting

''' <summary>Scanning, assigning, changing and deleting short addresses (M2 to M6).</summary>
Public Class AddressTests

    ''' <summary>Points the stand-in at a new bus file with these ballasts.</summary>
    Public Shared Sub UseBus(ByVal ParamArray ballasts() As String)
        ' Each call writes a new, randomly named file under Ui.Out, so tests never share bus
        ' state, and DALI_BUS names that file. Each line is a short address ("-" for none), a
        ' random address, a type, then optional key=value fields, e.g. "7 300000 6 status=02".
        Dim file As String = Path.Combine(Ui.Out, Path.GetRandomFileName())
        IO.File.WriteAllLines(file, ballasts)
        Environment.SetEnvironmentVariable("DALI_BUS", file)
    End Sub

    ''' <summary>The stand-in's bus after the last frame: each ballast's fields by name.</summary>
    Public Shared Function Bus() As List(Of Dictionary(Of String, String))
        Return IO.File.ReadAllLines(Path.Combine(Ui.Out, "bus.txt")).Select(
            Function(l)
                Dim t = l.Split(" "c)
                Dim d = t.Skip(3).ToDictionary(Function(kv) kv.Split("="c)(0), Function(kv) kv.Split("="c)(1))
                d("sa") = t(0) : d("ra") = t(1) : d("type") = t(2)
                Return d
            End Function).ToList()
    End Function

    ''' <summary>Runs Scan Device and waits until the grid has its types.</summary>
    Public Shared Function Scan() As masterFrm
        ' The progress bar TSPB1 must appear first and then hide. Waiting for it to show keeps the
        ' second wait from passing before the scan has started.
        Dim m As masterFrm = StartTests.Master()
        m.btnSrc.PerformClick()
        Assert.True(PumpUntil(Function() m.TSPB1.Visible, 10))
        Assert.True(PumpUntil(Function() Not m.TSPB1.Visible, 60))
        Return m
    End Function

    Public Shared Function Grid(ByVal m As masterFrm) As String()
        ' Columns 0, 1 and 3 are Addr_, Status_ and Type_ in eDevCol, so the Name_ column is left
        ' out of each row string.
        Return m.dgDevice.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value & " " & r.Cells(1).Value & " " & r.Cells(3).Value)).ToArray()
    End Function

    <Fact>
    Public Sub ScanListsEachAddressWithStatusAndType()
        Run(Sub()
                ' The ballast with "-" has no short address, so it gets no row. level=254 shows
                ' On, type 0 shows Fluorescent lamp, and status=02 shows Lamp Fault.
                UseBus("0 100000 6 level=254", "3 200000 0", "7 300000 6 status=02", "- 400000 6")
                Assert.Equal({"0 On LED lamp", "3 Off Fluorescent lamp", "7 Lamp Fault LED lamp"}, Grid(Scan()))
            End Sub)
    End Sub

    ''' <summary>Runs Assign Address with the dialog set up by choose, then waits for the status scan.</summary>
    Public Shared Function Assign(ByVal choose As Action(Of AssignAddressFrm)) As masterFrm
        Dim m As masterFrm = StartTests.Master()
        ' Answers are used in order. The AssignAddressFrm is set up by choose and confirmed with
        ' OK, then "Yes" answers the confirmation, which is why that prompt is Seen(1).
        Answer(Sub(f)
                   choose(f)
                   CType(f, AssignAddressFrm).btnOK.PerformClick()
               End Sub, Press("Yes"))
        m.tsbtnAssignAddress.PerformClick()
        Assert.Equal("Assign address,continue?", Seen(1))
        Assert.True(PumpUntil(Function() Not m.TSPB1.Visible, 60))
        Return m
    End Function

    Public Shared Function Addresses() As String()
        ' Rows follow the line order of bus.txt as "ra=sa". A ballast with no short address shows
        ' "=-".
        Return Bus().Select(Function(b) b("ra") & "=" & b("sa")).ToArray()
    End Function

    <Fact>
    Public Sub AssignAllGivesEveryBallastTheNextAddress()
        Run(Sub()
                UseBus("0 100000 6", "5 200000 6", "- 400000 6", "- 400001 6")
                ' RadAll readdresses already-addressed ballasts too, so all four count and they
                ' take 0 to 3 in sequence.
                Dim m As masterFrm = Assign(Sub(d) d.RadAll.Checked = True)
                Assert.Equal("Assigned:4", m.lblAssignCount.Text)
                Assert.Equal({"0 Off LED lamp", "1 Off LED lamp", "2 Off LED lamp", "3 Off LED lamp"}, Grid(m))
                Assert.Equal({"4C6EF2=0", "5C6EF2=1", "7C6EF2=2", "7C6EF3=3"}, Addresses())
            End Sub)
    End Sub

    <Fact>
    Public Sub AssignAddresslessGivesFreeAddressesFromTheStart()
        Run(Sub()
                UseBus("0 100000 6", "2 200000 6", "- 300000 6", "- 300001 6")
                ' With RadAddressless starting at 1, addresses 0 and 2 stay put. The two new
                ' ballasts take 1 and then 3, skipping the taken 2, so only two are counted.
                Dim m As masterFrm = Assign(Sub(d)
                                                d.RadAddressless.Checked = True
                                                d.cboAddrStart.Text = "1"
                                            End Sub)
                Assert.Equal("Assigned:2", m.lblAssignCount.Text)
                Assert.Equal({"100000=0", "200000=2", "6C6EF2=1", "6C6EF3=3"}, Addresses())
            End Sub)
    End Sub

    ''' <summary>
    ''' Compared character for character with the message shown after a change or delete, so its
    ''' wording must stay exactly as it is.
    ''' </summary>
    Public Const Changed As String = "The device short address has be changed. Please re-scan the devices."

    ''' <summary>Selects the grid row of this short address.</summary>
    Public Shared Sub SelectDevice(ByVal m As masterFrm, ByVal address As Integer)
        ' First throws if no grid row holds this address. Cell 0 is converted with CInt before the
        ' compare.
        m.dgDevice.CurrentCell = m.dgDevice.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells(0).Value) = address).Cells(0)
    End Sub

    <Fact>
    Public Sub ChangeAddressStoresTheNewOne()
        Run(Sub()
                UseBus("0 100000 6", "3 200000 6")
                Dim m As masterFrm = Scan()
                SelectDevice(m, 3)
                ' PerformClick does nothing on a button that can't be selected, so the tab that
                ' holds the button is shown first.
                m.TabControl1.SelectedTab = m.tpParameterSettings
                ' The three answers go to the new-address input, then the "Yes" confirmation, then
                ' the closing message. The confirmation text keeps its double space.
                Answer(Enter("9"), Press("Yes"), Press("OK"))
                m.btnUpdateDeviceAddr.PerformClick()
                Assert.Equal("Change address 3  to address 9", Seen(1))
                Assert.True(PumpUntil(Function() Seen.Contains(Changed)))
                Assert.Equal({"100000=0", "200000=9"}, Addresses())
                ' A fresh scan confirms that the device now reads back at 9.
                Assert.Equal({"0 Off LED lamp", "9 Off LED lamp"}, Grid(Scan()))
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangeAddressRefusesATakenOne()
        Run(Sub()
                UseBus("0 100000 6", "3 200000 6")
                Dim m As masterFrm = Scan()
                SelectDevice(m, 3)
                m.TabControl1.SelectedTab = m.tpParameterSettings
                Answer(Enter("0"), Press("Yes"), Press("OK"))
                m.btnUpdateDeviceAddr.PerformClick()
                ' The third dialog reports the clash, and the bus keeps address 3.
                Assert.True(PumpUntil(Function() Seen.Count = 3))
                Assert.Equal("The address '0' already exists", Seen(2))
                Assert.Equal({"100000=0", "200000=3"}, Addresses())
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangeAddressAsksAgainUntilTheEntryIsValid()
        Run(Sub()
                UseBus("3 200000 6")
                Dim m As masterFrm = Scan()
                SelectDevice(m, 3)
                m.TabControl1.SelectedTab = m.tpParameterSettings
                ' Each of "123", "x" and "64" is rejected with a message and asked again. Only 64
                ' gets the range text. "3" is accepted but then cancelled, which makes eight
                ' dialogs and leaves the address unchanged.
                Answer(Enter("123"), Press("OK"), Enter("x"), Press("OK"), Enter("64"), Press("OK"), Enter("3"), Press("Cancel"))
                m.btnUpdateDeviceAddr.PerformClick()
                Assert.Equal({"Invalid address", "Invalid address", "Invalid address,valid range is 0 to 63."}, {Seen(1), Seen(3), Seen(5)})
                Assert.Equal(8, Seen.Count)
                Assert.Equal({"200000=3"}, Addresses())
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAddressRemovesThatDevicesAddress()
        Run(Sub()
                UseBus("0 100000 6", "3 200000 6")
                Dim m As masterFrm = Scan()
                SelectDevice(m, 3)
                m.TabControl1.SelectedTab = m.tpParameterSettings
                Answer(Press("Yes"), Press("OK"))
                m.btnDelDeviceAddr.PerformClick()
                ' No input box comes first here, so the confirmation is Seen(0).
                Assert.Equal("Delete address 3", Seen(0))
                Assert.True(PumpUntil(Function() Seen.Contains(Changed)))
                Assert.Equal({"100000=0", "200000=-"}, Addresses())
                Assert.Equal({"0 Off LED lamp"}, Grid(Scan()))
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAllAddressesRemovesEveryAddress()
        Run(Sub()
                UseBus("0 100000 6", "3 200000 6", "- 300000 6")
                Dim m As masterFrm = Scan()
                m.TabControl1.SelectedTab = m.tpControl
                Answer(Press("Yes"), Press("OK"))
                m.btnAllAddr.PerformClick()
                Assert.True(PumpUntil(Function() Seen.Contains(Changed)))
                ' The ballast that already had no address stays "-", and every other address is
                ' cleared as well.
                Assert.Equal({"100000=-", "200000=-", "300000=-"}, Addresses())
            End Sub)
    End Sub

    <Fact>
    Public Sub ScanAsksThreeTimesBeforeAnAddressCountsAsEmpty()
        Run(Sub()
                UseBus("1 100000 6")
                Dim m As masterFrm = StartTests.Master()
                m.TabControl1.SelectedTab = m.tpMonitor
                ' Clearing the monitor first means the counts cover only frames recorded between
                ' the two btnBegin clicks.
                m.btnClear2.PerformClick()
                m.btnBegin.PerformClick()
                Scan()
                m.btnBegin.PerformClick()
                ' Column 3 is Content_ in eMonitorCol. The query is lazy, so it reads the grid
                ' when the assertion runs.
                Dim sent = m.dgMonitor.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(3).Value))
                ' B9 is eDaLiSpecialCmdAddr.VerifyShortAddr. "B9 03" is sent once, while its
                ' neighbours "B9 01" and "B9 05" are each sent three times.
                Assert.Equal({3, 1, 3}, {"B9 01", "B9 03", "B9 05"}.Select(Function(f) sent.Where(Function(c) c = f).Count()))
            End Sub)
    End Sub

    <Fact>
    Public Sub DisconnectedRefusesTheJobsUntilConnectedAgain()
        Run(Sub()
                Dim m As masterFrm = StartTests.Master()
                ' tbConnect toggles the link. While disconnected, Scan Device only shows one
                ' message, and a second click restores "--Connected--".
                m.tbConnect.PerformClick()
                Assert.Equal("-..Disconnected..-", m.stl1.Text)
                m.btnSrc.PerformClick()
                Assert.Equal({"Connection disconnected"}, Seen)
                m.tbConnect.PerformClick()
                Assert.True(PumpUntil(Function() m.stl1.Text = "--Connected--", 5))
            End Sub)
    End Sub

End Class
