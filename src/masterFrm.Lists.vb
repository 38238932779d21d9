' Loads a device list and a command list from an XML file into the device and command grids, lets
' the user reorder command rows and copy monitor text to the clipboard, and drives two timers over
' a shared collection of received USB records. TimerReadCash reads records into pUsbDataRecCllt,
' and TimerShowMonitor displays them and then drops those that are both handled and shown. The
' loader clears both grids, fills devices, refreshes the device count, then fills commands, and
' any error jumps to one cleanup block.
Imports System.Xml

Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal sits in Finally so it runs even if releasing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Public Sub OpenXmlFile_DeviceList(ByVal mFilePath As String)
        ' Any runtime error skips straight to L0, so the grids can be left partly filled, but the
        ' cursor is still restored and the error is reported.
        On Error GoTo L0
        Dim XmlDom As New XmlDocument
        Dim mRecNodeChilds, mRecNodeChild As XmlNode

        Me.Cursor = Cursors.WaitCursor

        ' The file is loaded before the grids are cleared, so a missing or malformed file leaves
        ' the current lists untouched and pFileDevice unchanged.
        XmlDom.Load(mFilePath)
        pFileDevice = mFilePath

        dgDevice.Rows.Clear()
        dgCommand.Rows.Clear()
        ' A file without root/rec_list skips the device loop, leaving the device grid empty.
        mRecNodeChilds = getChildNodeByName(XmlDom.SelectSingleNode("root"), "rec_list")
        If mRecNodeChilds IsNot Nothing Then
            ' Each child of rec_list becomes one device row, with 1 and 2 passed as the extra
            ' argument for Status_ and Type_ and an empty second field.
            For Each mRecNodeChild In mRecNodeChilds.ChildNodes
                '<Addr_>1</Addr_>
                '          <Status_>0</Status_>
                '          <Type_>1</Type_> 
                addDevice(getChildNodeTextByName(mRecNodeChild, "Addr_"),
                       "",
                       getChildNodeTextByName(mRecNodeChild, "Status_", 1),
                       getChildNodeTextByName(mRecNodeChild, "Type_", 2), True)
            Next
        End If

        ' Runs after the device rows are added and before the commands load, so the count covers
        ' only devices.
        refreshDeviceCount()

        mRecNodeChilds = getChildNodeByName(XmlDom.SelectSingleNode("root"), "rec_command_list")
        If mRecNodeChilds IsNot Nothing Then
            ' Each child of rec_command_list becomes one command row, with 7 passed as the extra
            ' argument for Type_; the element name Commnad_ must match the file as spelled.
            For Each mRecNodeChild In mRecNodeChilds.ChildNodes
                '<Addr_>1</Addr_>
                '<Value_>128</Value_>
                '<Commnad_>Close - 01C00080</Commnad_>
                '<Delay_>300</Delay_>

                AddCommand(getChildNodeTextByName(mRecNodeChild, "Type_", 7),
                            getChildNodeTextByName(mRecNodeChild, "Addr_"),
                            getChildNodeTextByName(mRecNodeChild, "Value_"),
                            getChildNodeTextByName(mRecNodeChild, "Commnad_"),
                           getChildNodeTextByName(mRecNodeChild, "Delay_"), getChildNodeTextByName(mRecNodeChild, "cmd_index"),
                            getChildNodeTextByName(mRecNodeChild, "addr_in"), getChildNodeTextByName(mRecNodeChild, "cmd_in"))

            Next
        End If

L0:
        XmlDom = Nothing
        Me.Cursor = Cursors.Default
        ' Err.Number is nonzero here only when a jump came from the error handler.
        If Err.Number <> 0 Then
            gMsgErr(Err.Description)
        End If
    End Sub

#Region "Command List"
    Private Sub btnClipboard_Click(sender As Object, e As EventArgs) Handles btnClipboard.Click
        Dim clipContent As String = ""
        ' Rows are read oldest index first; each value is preceded by a line break, so copied text
        ' starts with an empty line.
        For i As Int64 = 1 To dgMonitor.Rows.Count
            clipContent = clipContent & vbCrLf & dgMonitor.Rows(i - 1).Cells(3).Value
        Next
        ' The text is empty only when the monitor grid has no rows, since every row adds at least
        ' a line break.
        If clipContent = "" Then
            gMsgErr("The content is empty and the clip is invalid.", "Message")
            Exit Sub
        End If
        Clipboard.Clear()
        Clipboard.SetText(clipContent)
        gMsgOK("The data has been added to the clipboard--" & dgMonitor.Rows.Count, "Message")
    End Sub
#End Region

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Dim selIndex As Integer = getSeletedRowIndex(dgCommand)
        If selIndex = -1 Then
            gMsgErr("Please select the command record .", "Message")
            Exit Sub
        End If
        ' The last row has no row below, so nothing is moved.
        If selIndex + 1 >= dgCommand.Rows.Count Then
            Exit Sub
        End If
        ' The swap copies every cell value between the two rows rather than moving row objects, so
        ' row order in the grid stays fixed and only contents change.
        Dim data1(dgCommand.ColumnCount - 1) As Object
        Dim data2(dgCommand.ColumnCount - 1) As Object
        For i As Integer = 0 To dgCommand.ColumnCount - 1
            data1(i) = dgCommand.Rows(selIndex + 0).Cells(i).Value
            data2(i) = dgCommand.Rows(selIndex + 1).Cells(i).Value
        Next
        dgCommand.Rows(selIndex + 0).SetValues(data2)
        dgCommand.Rows(selIndex + 1).SetValues(data1)
        dgCommand.Rows(selIndex + 0).Selected = False
        dgCommand.Rows(selIndex + 1).Selected = True
        ' After the swap, column 0 is renumbered so it follows the new order.
        gRefreshDataGridIndex(dgCommand, 0)
    End Sub
    ''' <summary>
    ''' Returns the lowest selected row index, or -1 when no row is selected; with rows 2 and 4
    ''' selected it returns 2.
    ''' </summary>
    Private Function getSeletedRowIndex(ByRef mdg As DataGridView) As Long
        For i As Long = 0 To mdg.Rows.Count - 1
            If mdg.Rows(i).Selected Then
                Return i
            End If
        Next
        Return -1
    End Function
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Dim selIndex As Integer = getSeletedRowIndex(dgCommand)
        If selIndex = -1 Then
            gMsgErr("Please select the command record .", "Message")
            Exit Sub
        End If
        ' Row 0 has nothing above it to swap with.
        If selIndex = 0 Then
            Exit Sub
        End If
        Dim data1(dgCommand.ColumnCount - 1) As Object
        Dim data2(dgCommand.ColumnCount - 1) As Object
        For i As Integer = 0 To dgCommand.ColumnCount - 1
            data1(i) = dgCommand.Rows(selIndex + 0).Cells(i).Value
            data2(i) = dgCommand.Rows(selIndex - 1).Cells(i).Value
        Next
        dgCommand.Rows(selIndex + 0).SetValues(data2)
        dgCommand.Rows(selIndex - 1).SetValues(data1)
        dgCommand.Rows(selIndex + 0).Selected = False
        dgCommand.Rows(selIndex - 1).Selected = True
        gRefreshDataGridIndex(dgCommand, 0)
    End Sub

#Region "pUsbDataRecCllt,timer tick read ,timer tick Show"
    Private Sub TimerShowMonitor_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerShowMonitor.Tick
        ShowMonitorUsbDataRec()
        removeUsbDataRec()
    End Sub
    Private Sub removeUsbDataRec()
        Dim mDataCls0 As usbDataRecCls
        Dim mTotal As Integer = pUsbDataRecCllt.Count
        If mTotal <= 0 Then Exit Sub
        ' Each pass inspects item 1, the front of the 1-based Collection, removing it when it is
        ' both handled and shown; with three entries where only the first qualifies, the first is
        ' removed and the new front is checked on the remaining passes.
        For i As Integer = 1 To mTotal
            mDataCls0 = pUsbDataRecCllt.Item(1)
            If mDataCls0.Handled_ And mDataCls0.Showed_ Then
                pUsbDataRecCllt.Remove(1)
            End If
        Next
    End Sub
    Private Sub TimerReadCash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerReadCash.Tick
        readUsbDataPro()
    End Sub
    ''' <summary>
    ''' Rebuilds the monitor grid from the whole collection, inserting each row at the top so the
    ''' newest record appears first.
    ''' </summary>
    Private Sub btnShow_Click(sender As System.Object, e As System.EventArgs)
        dgMonitor.Rows.Clear()
        Dim mDataCls As usbDataRecCls
        Dim iEndIndex As Integer
        Dim tmpStr As String = ""
        For i As Long = 1 To pUsbDataRecCllt.Count
            mDataCls = pUsbDataRecCllt.Item(i)
            iEndIndex = mDataCls.DataByte.Length - 1
            If iEndIndex > 5 Then iEndIndex = 5
            ' Shows bytes 1 to 3 as two-digit hex separated by spaces; a record shorter than four
            ' bytes would fail here.
            tmpStr = gPreAddZero(Hex(mDataCls.DataByte(1)), 2) & " " & gPreAddZero(Hex(mDataCls.DataByte(2)), 2) & " " & gPreAddZero(Hex(mDataCls.DataByte(3)), 2)
            dgMonitor.Rows.Insert(0, 1)
            dgMonitor.Rows(0).Cells(3).Value = tmpStr
        Next
        ' Empties the shared collection, so the timers see no earlier records afterwards.
        pUsbDataRecCllt.Clear()
    End Sub
#End Region

#Region " Define Variables "
    Dim pFileDevice As String = ""
    ''' <summary>
    ''' Shared between the read timer, which adds records, and the display timer and btnShow_Click,
    ''' which consume them; Collection indexing is 1-based.
    ''' </summary>
    Dim pUsbDataRecCllt As New Collection
    Dim pStart As Boolean = False
    Dim pOldBit() As Byte = {&HAA, 0, 0, 0}
    Dim pSendCountRepeat As Byte = 0
    Dim pSendRepeatTotl As Int32 = 0
#End Region
    Private Sub dgDevice_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDevice.CellContentClick

    End Sub

    Private Sub btnUpdateDeviceAddr_Click(sender As Object, e As EventArgs) Handles btnUpdateDeviceAddr.Click
        ' The address change works on the current device row, so a row must be selected first.
        If dgDevice.CurrentRow Is Nothing Then
            gMsgErr("Please select the record in the device list box on the left", "Message")
            Exit Sub
        End If
        changeShortAddr()
    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        TestShowData()
    End Sub

    Private Sub btnGetCount_Click(sender As Object, e As EventArgs) Handles btnGetCount.Click
        OtherCommandExe(&HE1)
    End Sub
End Class
