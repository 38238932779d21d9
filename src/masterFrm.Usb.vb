' Handles the main form's menu actions, saves the device list, and moves USB HID traffic between
' the controller and the screens. readUsbDataPro reads each report and splits it into standard BB
' 33 packets or short marker-led DaLi frames, and addUsbDataRec copies each one into
' pUsbDataRecCllt. Each record carries separate Handled_ and Showed_ flags, because TimerRead
' passes records to ReceivByteArray while the monitor grid displays them independently. Commands
' are written with WriteReport and followed by WaitBegin; if the wait is not ended in time,
' OverTime resends or resets CurStu. CreateByteAry must run before any checksum is computed.
Imports System.Threading
Imports System.IO
Imports System.Xml
Imports TFT26PageSetting.otherMdl
Imports TFT26PageSetting.USBHID

Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

    '控制器状态
    'CRC 字节
    '大力命令字
    '循环地址索引
    '接收数据的计数
    '当前时间

    '======================================================================================
    '打开文件
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click
        openFileDevice()
    End Sub
    '保存文件
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click
        ' The menu item and the toolbar button both go through saveFileDeviceList, so they behave
        ' the same way.
        saveFileDeviceList()
    End Sub
    Private Sub QuitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub tbSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbSave.Click
        saveFileDeviceList()
    End Sub
    Private Sub saveFileDeviceList()
        ' Only the first save asks for a path; after that pFileDevice is reused and later saves
        ' overwrite that file without asking.
        If pFileDevice = "" Then
            sfdDevice.Filter = "XML Files(*.xml)|*.xml"
            sfdDevice.FilterIndex = 1
            sfdDevice.InitialDirectory = Application.StartupPath
            sfdDevice.FileName = ""
            sfdDevice.Title = "Save file"
            ' Cancelling leaves pFileDevice empty, so the next save opens the dialog again.
            If sfdDevice.ShowDialog() = DialogResult.Cancel Then Return
            pFileDevice = sfdDevice.FileName
        End If
        Cursor = Cursors.WaitCursor
        saveXmlData_DeviceList(pFileDevice)
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Every route that closes the form passes through here, including Me.Close from the Quit menu
    ''' and the toolbar, so each route asks for confirmation.
    ''' </summary>
    Private Sub masterFrm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        '询问是否退出系统
        If MsgBox("Exit system?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm") = MsgBoxResult.No Then e.Cancel = True
    End Sub
    Private Sub masterFrm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Runs first because CRC8_Pro and gCRC_IpsConfig look values up in the tables this call
        ' fills.
        CreateByteAry()
        '加载初始模式
        gUsbWaitMs = 0
        ' Reading stays off at start-up; WaitBegin turns it on when the first command is sent.
        CurStu.readUsbData = False
        TimerReadCash.Enabled = False
        ' Monitor rows show this prefix followed by pMS; the prefix itself is set here, at load.
        pStrTime = Format(Now, "HH:mm:ss.")
        ' Unicast lists get addresses 0 to 63; the group lists get only 0 to 15, through the A <
        ' 16 test.
        For A As Integer = 0 To 63
            cboUniAddr.Items.Add(A)
            cboUnicastAddrScene.Items.Add(A)
            If A < 16 Then
                cboGrpNo.Items.Add(A)
                cboGroupScene.Items.Add(A)
            End If
        Next A
        cboUniAddr.SelectedIndex = 0
        ' Enables only the address list that matches the radio button checked when the form loads.
        If rdbUnicast.Checked Then
            cboUniAddr.Enabled = True
        ElseIf rdbMultcast.Checked Then
            cboGrpNo.Enabled = True
        End If
        cboGrpNo.SelectedIndex = 0
        '使用异步访问
        Dim readMouseEvent As New readUsbDataDelegate(AddressOf threadMs)
        ' BeginInvoke runs threadMs on a thread-pool thread; the IAsyncResult is never waited on,
        ' because threadMs loops forever.
        Dim Result As IAsyncResult = readMouseEvent.BeginInvoke(Nothing, Nothing)

    End Sub
    '用一个新的线程计算自定义的时间片
    Private Sub threadMs()
        ' Calls tickMS about once per Sleep(1); the real interval depends on the system timer
        ' resolution, so it is often longer than 1 ms.
        While True
            Thread.Sleep(1)
            tickMS()
        End While
    End Sub
    Private Sub threadGetUsbData()
        While True
            ' Polls readUsbDataPro only while CurStu.readUsbData is set; WaitBegin and the update
            ' menu change that flag.
            If CurStu.readUsbData Then
                Thread.Sleep(1)
                readUsbDataPro()
            End If

        End While
    End Sub

    Private Sub timeTick(ByVal obj As Object)
    End Sub

    Private Sub tbQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbQuit.Click
        Me.Close()
    End Sub

    '设定开始地址
    Public Sub SetStartAddr(ByVal mAddr As Byte, Optional ByVal mAddressType As eAssignType = eAssignType.AllAddr_, Optional ByVal mAssignAddr As Byte = 0)
        ' Clears cmdFinal so an address-programming run starts fresh; mAddr becomes the
        ' programming start address.
        CurStu.cmdFinal = 0
        '分配地址的类型：
        '0=所有地址,1=只分配一个地址,2=多个单向地址分配,3=分配单个组地址,4=分配多个组地址
        CurStu.AssignAddressType = mAddressType
        CurStu.AssignAddr = mAssignAddr
        pProgramAddr = mAddr
    End Sub

    '扫描设备，点击主要方法
    Public Sub ScanDeviceAddrPro()
        ' Scanning needs a connected device; the progress bar range 0 to 63 matches the 64 unicast
        ' addresses listed at load.
        If CurStu.DevStatus = eDevStatus.disConnected Then
            gMsgErr("Connection disconnected", "Message")
        Else
            dgDevice.Rows.Clear()
            TSPB1.Maximum = 63
            TSPB1.Minimum = 0
            TSPB1.Value = 0
            TSPB1.Visible = True
            ' Resets both indices so scanDeviceAddr begins at address 0 with no devices found yet.
            pCurAddrIndex = 0
            pCurFindIndex = 0
            Cursor = Cursors.WaitCursor
            scanDeviceAddr()
        End If
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateToolStripMenuItem.Click
        ' Saves the timer states and stops all reading, so the upgrade dialog is the only user of
        ' the HID while gUsbWaitMs is 1000. Afterwards readUsbData and TimerReadCash are restored
        ' from TimerRead's earlier state, not from their own.
        Dim lTimReadEnbl As Boolean = TimerRead.Enabled
        Dim lTimContent As Boolean = TimContent.Enabled
        TimerRead.Enabled = False
        CurStu.readUsbData = False
        TimerReadCash.Enabled = False
        TimContent.Enabled = False
        gUsbWaitMs = 1000
        upgradeFrm.ShowDialog()
        gUsbWaitMs = 0
        TimerRead.Enabled = lTimReadEnbl
        CurStu.readUsbData = lTimReadEnbl
        TimerReadCash.Enabled = lTimReadEnbl
        TimContent.Enabled = lTimContent
        TimContent.Tag = "msg"
        LookupDaLiPro()
    End Sub
    ''' <summary>
    ''' Builds a query frame: header BB 33, two length bytes, code F5 A1 and two check bytes.
    ''' LenCacl_IpsConfig fills in the length and gCRC_IpsConfig fills in the check bytes from the
    ''' pStrByte table before the frame is read out as bytes.
    ''' </summary>
    Private Sub LookupPro()
        Dim lByteAry() As Byte
        Dim lByteAryResult(7 - 1) As Byte
        ' Without a HID device, no frame is built and a message is shown.
        If FindTheHid() = False Then gMsgErr("Failed to find USB device!", "Message") : Exit Sub '没有找到USB设备,则不能继续
        Dim lCmd As New clsCmd
        With lCmd
            .addBits(eCmdPstType.Header_CmdPstType, {&HBB, &H33})
            .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
            .addBits(eCmdPstType.Code_CmdPstType, {&HF5, &HA1})
            .addBits(eCmdPstType.Check_CmdPstType, {&H0, &H0})
            '创建长度
            .LenCacl_IpsConfig()
            .gCRC_IpsConfig(pStrByte)
            '构建开始码 
            .GetCmdBits(lByteAry)
        End With
        lCmd = Nothing

        Dim state As Boolean
        state = USBHID.WriteReport(lByteAry)
        ' If the write fails, the method returns before WaitBegin, so no timeout is armed and
        ' CmdStaus is not changed.
        If state = False Then Exit Sub

        ' Uses a 3000 ms timeout instead of WaitBegin's default of 2000 ms.
        WaitBegin(3000)
        With CurStu
            .CmdStaus = eCmdStatus.Busy '等待状态
        End With
        SetCtlStu()
    End Sub
    '创建字节数组
    Private Sub CreateByteAry()
        ' Builds two lookup tables from hex text. Removing the spaces and the "0x" prefixes leaves
        ' bare hex digits, and Split turns them into string arrays. The first table has 256
        ' four-digit entries, the second 256 two-digit entries. Callers convert each entry with
        ' CByte("&H" & entry).
        Dim lStrAry As String = ""
        lStrAry += "0x0000, 0x1021, 0x2042, 0x3063, 0x4084, 0x50a5, 0x60c6, 0x70e7,"
        lStrAry += "0x8108, 0x9129, 0xa14a, 0xb16b, 0xc18c, 0xd1ad, 0xe1ce, 0xf1ef,"
        lStrAry += "0x1231, 0x0210, 0x3273, 0x2252, 0x52b5, 0x4294, 0x72f7, 0x62d6,"
        lStrAry += "0x9339, 0x8318, 0xb37b, 0xa35a, 0xd3bd, 0xc39c, 0xf3ff, 0xe3de,"
        lStrAry += "0x2462, 0x3443, 0x0420, 0x1401, 0x64e6, 0x74c7, 0x44a4, 0x5485,"
        lStrAry += "0xa56a, 0xb54b, 0x8528, 0x9509, 0xe5ee, 0xf5cf, 0xc5ac, 0xd58d,"
        lStrAry += "0x3653, 0x2672, 0x1611, 0x0630, 0x76d7, 0x66f6, 0x5695, 0x46b4,"
        lStrAry += "0xb75b, 0xa77a, 0x9719, 0x8738, 0xf7df, 0xe7fe, 0xd79d, 0xc7bc,"
        lStrAry += "0x48c4, 0x58e5, 0x6886, 0x78a7, 0x0840, 0x1861, 0x2802, 0x3823,"
        lStrAry += "0xc9cc, 0xd9ed, 0xe98e, 0xf9af, 0x8948, 0x9969, 0xa90a, 0xb92b,"
        lStrAry += "0x5af5, 0x4ad4, 0x7ab7, 0x6a96, 0x1a71, 0x0a50, 0x3a33, 0x2a12,"
        lStrAry += "0xdbfd, 0xcbdc, 0xfbbf, 0xeb9e, 0x9b79, 0x8b58, 0xbb3b, 0xab1a,"
        lStrAry += "0x6ca6, 0x7c87, 0x4ce4, 0x5cc5, 0x2c22, 0x3c03, 0x0c60, 0x1c41,"
        lStrAry += "0xedae, 0xfd8f, 0xcdec, 0xddcd, 0xad2a, 0xbd0b, 0x8d68, 0x9d49,"
        lStrAry += "0x7e97, 0x6eb6, 0x5ed5, 0x4ef4, 0x3e13, 0x2e32, 0x1e51, 0x0e70,"
        lStrAry += "0xff9f, 0xefbe, 0xdfdd, 0xcffc, 0xbf1b, 0xaf3a, 0x9f59, 0x8f78,"
        lStrAry += "0x9188, 0x81a9, 0xb1ca, 0xa1eb, 0xd10c, 0xc12d, 0xf14e, 0xe16f,"
        lStrAry += "0x1080, 0x00a1, 0x30c2, 0x20e3, 0x5004, 0x4025, 0x7046, 0x6067,"
        lStrAry += "0x83b9, 0x9398, 0xa3fb, 0xb3da, 0xc33d, 0xd31c, 0xe37f, 0xf35e,"
        lStrAry += "0x02b1, 0x1290, 0x22f3, 0x32d2, 0x4235, 0x5214, 0x6277, 0x7256,"
        lStrAry += "0xb5ea, 0xa5cb, 0x95a8, 0x8589, 0xf56e, 0xe54f, 0xd52c, 0xc50d,"
        lStrAry += "0x34e2, 0x24c3, 0x14a0, 0x0481, 0x7466, 0x6447, 0x5424, 0x4405,"
        lStrAry += "0xa7db, 0xb7fa, 0x8799, 0x97b8, 0xe75f, 0xf77e, 0xc71d, 0xd73c,"
        lStrAry += "0x26d3, 0x36f2, 0x0691, 0x16b0, 0x6657, 0x7676, 0x4615, 0x5634,"
        lStrAry += "0xd94c, 0xc96d, 0xf90e, 0xe92f, 0x99c8, 0x89e9, 0xb98a, 0xa9ab,"
        lStrAry += "0x5844, 0x4865, 0x7806, 0x6827, 0x18c0, 0x08e1, 0x3882, 0x28a3,"
        lStrAry += "0xcb7d, 0xdb5c, 0xeb3f, 0xfb1e, 0x8bf9, 0x9bd8, 0xabbb, 0xbb9a,"
        lStrAry += "0x4a75, 0x5a54, 0x6a37, 0x7a16, 0x0af1, 0x1ad0, 0x2ab3, 0x3a92,"
        lStrAry += "0xfd2e, 0xed0f, 0xdd6c, 0xcd4d, 0xbdaa, 0xad8b, 0x9de8, 0x8dc9,"
        lStrAry += "0x7c26, 0x6c07, 0x5c64, 0x4c45, 0x3ca2, 0x2c83, 0x1ce0, 0x0cc1,"
        lStrAry += "0xef1f, 0xff3e, 0xcf5d, 0xdf7c, 0xaf9b, 0xbfba, 0x8fd9, 0x9ff8,"
        lStrAry += "0x6e17, 0x7e36, 0x4e55, 0x5e74, 0x2e93, 0x3eb2, 0x0ed1, 0x1ef0"

        lStrAry = Replace(lStrAry, " ", "")
        lStrAry = Replace(lStrAry, "0x", "")
        ' pStrByte is passed to gCRC_IpsConfig when frames such as the one in LookupPro are built.
        pStrByte = Split(lStrAry, ",")

        lStrAry = ""
        lStrAry += "0x00,0x07,0x0E,0x09,0x1C,0x1B,0x12,0x15,0x38,0x3F,0x36,0x31,0x24,0x23,0x2A,0x2D,"
        lStrAry += "0x70,0x77,0x7E,0x79,0x6C,0x6B,0x62,0x65,0x48,0x4F,0x46,0x41,0x54,0x53,0x5A,0x5D,"
        lStrAry += "0xE0,0xE7,0xEE,0xE9,0xFC,0xFB,0xF2,0xF5,0xD8,0xDF,0xD6,0xD1,0xC4,0xC3,0xCA,0xCD,"
        lStrAry += "0x90,0x97,0x9E,0x99,0x8C,0x8B,0x82,0x85,0xA8,0xAF,0xA6,0xA1,0xB4,0xB3,0xBA,0xBD,"
        lStrAry += "0xC7,0xC0,0xC9,0xCE,0xDB,0xDC,0xD5,0xD2,0xFF,0xF8,0xF1,0xF6,0xE3,0xE4,0xED,0xEA,"
        lStrAry += "0xB7,0xB0,0xB9,0xBE,0xAB,0xAC,0xA5,0xA2,0x8F,0x88,0x81,0x86,0x93,0x94,0x9D,0x9A,"
        lStrAry += "0x27,0x20,0x29,0x2E,0x3B,0x3C,0x35,0x32,0x1F,0x18,0x11,0x16,0x03,0x04,0x0D,0x0A,"
        lStrAry += "0x57,0x50,0x59,0x5E,0x4B,0x4C,0x45,0x42,0x6F,0x68,0x61,0x66,0x73,0x74,0x7D,0x7A,"
        lStrAry += "0x89,0x8E,0x87,0x80,0x95,0x92,0x9B,0x9C,0xB1,0xB6,0xBF,0xB8,0xAD,0xAA,0xA3,0xA4,"
        lStrAry += "0xF9,0xFE,0xF7,0xF0,0xE5,0xE2,0xEB,0xEC,0xC1,0xC6,0xCF,0xC8,0xDD,0xDA,0xD3,0xD4,"
        lStrAry += "0x69,0x6E,0x67,0x60,0x75,0x72,0x7B,0x7C,0x51,0x56,0x5F,0x58,0x4D,0x4A,0x43,0x44,"
        lStrAry += "0x19,0x1E,0x17,0x10,0x05,0x02,0x0B,0x0C,0x21,0x26,0x2F,0x28,0x3D,0x3A,0x33,0x34,"
        lStrAry += "0x4E,0x49,0x40,0x47,0x52,0x55,0x5C,0x5B,0x76,0x71,0x78,0x7F,0x6A,0x6D,0x64,0x63,"
        lStrAry += "0x3E,0x39,0x30,0x37,0x22,0x25,0x2C,0x2B,0x06,0x01,0x08,0x0F,0x1A,0x1D,0x14,0x13,"
        lStrAry += "0xAE,0xA9,0xA0,0xA7,0xB2,0xB5,0xBC,0xBB,0x96,0x91,0x98,0x9F,0x8A,0x8D,0x84,0x83,"
        lStrAry += "0xDE,0xD9,0xD0,0xD7,0xC2,0xC5,0xCC,0xCB,0xE6,0xE1,0xE8,0xEF,0xFA,0xFD,0xF4,0xF3"

        lStrAry = Replace(lStrAry, " ", "")
        lStrAry = Replace(lStrAry, "0x", "")
        ' Holds 256 entries, so CRC8_Pro can index it with any Byte value.
        pStrDaLiByte = Split(lStrAry, ",")

    End Sub
    'CRC 8位
    Private Sub CRC8_Pro(ByRef mByte() As Byte)
        ' Computes a table-driven checksum over every byte except the last. Each step indexes
        ' pStrDaLiByte with the running value XOR the data byte, and the table entry becomes the
        ' new running value. The complement of the result is written into the last byte, so the
        ' caller must reserve it. Example: {&H00, x} gives index 0, table entry 0, so the last
        ' byte becomes &HFF. A one-element array skips the loop and also gets &HFF. The array
        ' needs at least one element.
        Dim I As Integer
        Dim lCRC8Byt As Byte
        Dim lBigIndex As Byte
        '将CRC8代码清空
        lCRC8Byt = &H0
        '从第一个到倒数第二个完成CRC校验
        For I = mByte.GetLowerBound(0) To mByte.GetUpperBound(0) - 1
            lBigIndex = lCRC8Byt Xor mByte(I)
            lCRC8Byt = CByte("&H" & pStrDaLiByte(lBigIndex))
        Next
        '将CRC8取反后放到最后1位
        mByte(mByte.GetUpperBound(0)) = Not lCRC8Byt
    End Sub

    '开始等待状态
    Private Sub WaitBegin(Optional ByVal mInterval As Integer = 2000)
        ' TimerOver.Interval is in milliseconds. Every read path is turned on here: the thread
        ' flag plus both read timers.
        TimerOver.Interval = mInterval
        TimerOver.Enabled = True
        TimerRead.Enabled = True
        CurStu.readUsbData = True
        TimerReadCash.Enabled = True
    End Sub
    '结束超时等待
    Private Sub WaitEnd()
        ' Stops only the timeout; reading stays enabled so late or unsolicited packets are still
        ' collected.
        TimerOver.Enabled = False
    End Sub
    '设置控制器状态
    Private Sub SetCtlStu()
        Dim lEnabled As Boolean
        ' Shows the wait cursor while a command is busy and the default cursor once it is free.
        If CurStu.CmdStaus = eCmdStatus.Free Then
            Cursor = Cursors.Default
            lEnabled = True
        Else
            lEnabled = False
            Cursor = Cursors.WaitCursor
        End If
        If CurStu.DevStatus = eDevStatus.Connected Then
        Else
        End If
    End Sub
    '超时处理函数
    Private Sub TimerOver_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerOver.Tick
        ' Stops the timer before OverTime runs, so each wait produces only one timeout tick.
        WaitEnd() '停止超时
        OverTime() '超时处理
    End Sub

    ''' <summary>
    ''' Copies the bytes into a new record with both flags cleared, so the command handler and the
    ''' monitor each see it once. The loop counter is a Byte, so the input must be at most 256 bytes
    ''' long; the callers pass at most 62.
    ''' </summary>
    Private Sub addUsbDataRec(ByRef mByte() As Byte)
        Dim lUsbDataRecCls As New usbDataRecCls
        Dim lLen As Integer = mByte.Length
        Dim I As Byte
        ReDim lUsbDataRecCls.DataByte(lLen - 1)
        For I = 0 To lLen - 1
            lUsbDataRecCls.DataByte(I) = mByte(I)
        Next
        lUsbDataRecCls.Showed_ = False
        lUsbDataRecCls.Handled_ = False
        pUsbDataRecCllt.Add(lUsbDataRecCls)
    End Sub

    Private Sub readUsbDataPro()
        ' The buffer has 66 bytes; index 0 is never parsed, and packet data starts at index 1.
        Dim lByteAry(65) As Byte
        If USBHID.ReadReport(lByteAry) = False Then
            Exit Sub
        End If
        ' pCountPacket counts every successful read, whether or not it parses, and is shown in
        ' lblCount.
        pCountPacket += 1
        ' A report starting BB 33 at indexes 1 and 2 is a standard packet. lByteAry(4) + 2 bytes
        ' are copied from index 1. Example: a value of 5 copies 7 bytes, indexes 1 to 7. The limit
        ' of 61 keeps the largest copy, 62 bytes, inside the buffer.
        If lByteAry(1) = &HBB And lByteAry(2) = &H33 And lByteAry(4) < 61 Then
            '如果读出来的是16进制的BB33，则代表为标准数据包
            Dim lByteAryResult(lByteAry(4) + 1 + 1 - 1) As Byte
            For I As Integer = 0 To UBound(lByteAryResult)
                lByteAryResult(I) = lByteAry(I + 1)
            Next
            addUsbDataRec(lByteAryResult)
        Else
            '不是标准数据包，只有大力命令数据（通过错误才解析是不是大力命令，大力命令为1位）
            AddUsbDataPackage(lByteAry)
        End If
    End Sub



    ''' <summary>
    ''' Walks back-to-back frames from index 1. Each frame begins with a marker byte that sets its
    ''' length: CC, AA, E2 and DD take 4 bytes and E1 takes 10. Any other byte, such as zero
    ''' padding, ends the walk. Each frame is stored with a dummy 0 in front, so its marker sits at
    ''' index 1 like a standard packet's first byte. Example: indexes 1 to 4 holding DD a b c give
    ''' the record {0, DD, a, b, c}, and the walk continues at index 5.
    ''' </summary>
    Private Sub AddUsbDataPackage(ByRef mByte() As Byte)
        Dim lLen As Integer = mByte.Length
        '获取到要判断的字节长度
        Dim I As Integer
        Dim lByte As Byte
        Dim iLen As Byte
        I = 1
        While I < lLen 'mByte.length
            If mByte(I) = &HCC Or mByte(I) = &HAA Or mByte(I) = &HE2 Then
                iLen = 4
            ElseIf mByte(I) = &HDD Then
                iLen = 4
            ElseIf mByte(I) = &HE1 Then
                iLen = 10
            Else
                Exit Sub
            End If

            ' A frame that would run past the buffer end is dropped, along with anything after it.
            If I + iLen > lLen Then Exit Sub
            Dim lByteResult(iLen) As Byte
            lByteResult(0) = 0 '放入一个虚拟的0
            For lByte = 1 To iLen
                lByteResult(lByte) = mByte(I + lByte - 1)
            Next
            addUsbDataRec(lByteResult)
            I = I + iLen
        End While
    End Sub

    Private Sub TimerRead_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerRead.Tick
        getUsbDataRec()
    End Sub
    ''' <summary>
    ''' Handles at most one record per tick: the first unhandled record in collection order.
    ''' </summary>
    Private Sub getUsbDataRec()
        If pUsbDataRecCllt.Count > 0 Then
            Dim lUsbDataRecCls As usbDataRecCls
            For Each lUsbDataRecCls In pUsbDataRecCllt
                If lUsbDataRecCls.Handled_ = False Then
                    lUsbDataRecCls.Handled_ = True
                    ReceivByteArray(lUsbDataRecCls.DataByte)
                    Exit Sub
                End If
            Next
        End If
    End Sub
    Private Sub ShowMonitorUsbDataRec()
        Dim I As Integer
        Dim lCount As Integer
        ' Both counters are updated on every call; the grid is cleared once it passes 210000 rows
        ' so it cannot keep growing.
        lCount = pUsbDataRecCllt.Count()
        lblCount.Text = pCountPacket
        lblBufCount.Text = lCount
        If lCount > 0 Then
            If dgMonitor.Rows.Count > 210000 Then dgMonitor.Rows.Clear()
            Dim lUsbDataRecCls As usbDataRecCls
            ' Walks the collection from 1 to Count and displays only records not shown before.
            For I = 1 To lCount
                lUsbDataRecCls = pUsbDataRecCllt.Item(I)
                If lUsbDataRecCls.Showed_ = False Then
                    lUsbDataRecCls.Showed_ = True
                    '显示
                    MonitorByte(lUsbDataRecCls.DataByte)
                End If
            Next
        End If
    End Sub

    Private Sub MonitorByte(ByRef mByte() As Byte)
        Dim lStr As String = ""
        Dim lIndex As Integer = 0
        ' Nothing is displayed until pStart is set; records are still marked as shown by the
        ' caller.
        If pStart = False Then Exit Sub
        ' Records shorter than 2 bytes, or ones that fail isCmdDaliIntegrity, appear as "(Err)"
        ' rows. Records whose marker is not CC go to DaLiReturnMonitor, and CC records go to
        ' ReturnControlData with bytes 2 and 3.
        If mByte.Length < 2 Then
            '通讯错误数据
            showUsbErrData(mByte)
        ElseIf isCmdDaliIntegrity(mByte) = False Then
            '错误的数据
            showUsbErrData(mByte)
        ElseIf mByte(1) <> &HCC Then
            '不是大力命令,偶然通讯干扰
            DaLiReturnMonitor(mByte)
        Else
            ReturnControlData(mByte(2), mByte(3))
        End If
    End Sub

    Private Sub OverTime()
        ' For any command except monitoring, a timeout resends while pSendCountRepeat is below 2
        ' and returns early; only after that does the device count as lost.
        If CurStu.CurrCmd <> eCmd.Monitor_Cmd Then
            If pSendCountRepeat < 2 Then
                '（不是接收的状态，则发送三次数据）
                pSendRepeatTotl += 1
                lblRepeatCount.Text = pSendRepeatTotl
                sendRepeat() '重新发送
                Return
            End If
        End If
        ' Frees the command state and marks the device disconnected, so the next scan asks the
        ' user to reconnect.
        With CurStu
            .CmdStaus = eCmdStatus.Free '非等待状态
            .Index = 0
            .WaitRcvByt = False
            .DevStatus = eDevStatus.disConnected '标识为没有连接
            .cmdFinal = 0
        End With
        SetCtlStu()
        refreshStatus(False)
        Select Case CurStu.CurrCmd
            ' Monitor timeouts stay silent. WriteParam and BbReadWriteOnline end quietly by
            ' clearing the command and the progress bar. WriteBuBuData does the same only when
            ' isSpecialCmd is set. Every other command shows "Overtime!".
            Case eCmd.Monitor_Cmd '接收的状态超时不报错误
            Case eCmd.WriteParam, eCmd.BbReadWriteOnline
                CurStu.CurrCmd = 0
                Cursor = Cursors.Default
                TSPB1.Visible = False
            Case eCmd.WriteBuBuData
                If CurStu.isSpecialCmd = True Then
                    CurStu.CurrCmd = 0
                    Cursor = Cursors.Default
                    TSPB1.Visible = False
                End If
            Case Else
                Cursor = Cursors.Default
                gMsgErr("Overtime!", "Error")
        End Select
    End Sub

    Private Sub DaLiReturn(ByRef mByte() As Byte)
        '大力返回
        If mByte(1) = &HDD Then
            pReceiveCountBB += 1
            CurStu.CmdDaliStaus = eCmdStatus.Free
            CurStu.DaliIsReturn = True
            CurStu.DaliReturn = mByte(2)

            WaitEndDali()

            Select Case CurStu.CurrCmd
                Case eCmd.WriteParam
                Case eCmd.BbReadWriteOnline
                Case eCmd.WriteBuBuData
                Case eCmd.DaLiSet
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Adds one monitor row per frame type. DD shows byte 2 as "(Feedback)". E1 and E2 show only
    ''' their marker byte. AA goes to ReturnControlData. CC records never reach here because
    ''' MonitorByte routes them away, and any other marker adds no row.
    ''' </summary>
    Private Sub DaLiReturnMonitor(ByRef mByte() As Byte)
        '大力返回
        If mByte(1) = &HDD Then
            '动态添加一个行
            dgMonitor.Rows.Add()
            '计算行索引
            Dim lIndex As Integer = dgMonitor.Rows.Count - 1
            '设置序号
            dgMonitor.Rows(lIndex).Cells(0).Value = lIndex + 1
            dgMonitor.Rows(lIndex).Cells(2).Value = pStrTime & pMS
            dgMonitor.Rows(lIndex).Cells(3).Value = gPreAddZero(Hex(mByte(2)), 2)
            dgMonitor.Rows(lIndex).Cells(1).Value = "(Feedback)"
            dgMonitor.FirstDisplayedScrollingRowIndex = lIndex
        ElseIf mByte(1) = &HE1 Or mByte(1) = &HE2 Then
            '动态添加一个行
            dgMonitor.Rows.Add()
            '计算行索引
            Dim lIndex As Integer = dgMonitor.Rows.Count - 1
            '设置序号
            dgMonitor.Rows(lIndex).Cells(0).Value = lIndex + 1
            dgMonitor.Rows(lIndex).Cells(2).Value = pStrTime & pMS
            dgMonitor.Rows(lIndex).Cells(3).Value = gPreAddZero(Hex(mByte(1)), 2)
            dgMonitor.Rows(lIndex).Cells(1).Value = ""
            dgMonitor.FirstDisplayedScrollingRowIndex = lIndex
        ElseIf mByte(1) = &HAA Then
            ReturnControlData(mByte(2), mByte(3))
        End If
    End Sub

    '根据DataList返回的值，返回出设备类型描述
    Private Function getDeviceTypeDesc(ByVal mByte As String) As String
        ' Maps a type code string to a description. "0" to "6" have names, an empty string stays
        ' empty so a blank cell stays blank, and anything else, for example "7", gives "(Unknow)".
        Select Case mByte
            Case "0"
                Return "Fluorescent lamp"
            Case "1"
                Return "Emergency lamp"
            Case "2"
                Return "Xenon lamp"
            Case "3"
                Return "Low pressure halogen Lamp"
            Case "4"
                Return "Adjustable incandescent lamp"
            Case "5"
                Return "Conversion device" '"宝典控制器"
            Case "6"
                Return "LED lamp"
            Case ""
                Return ""
            Case Else
                Return "(Unknow)"
        End Select
    End Function
    '添加设备到表格中
    Private Sub addDevice(ByVal mAddr As Byte, ByVal mName As String, ByVal mStatus As String, ByVal mType As String, Optional ByVal isDescType As Boolean = False)
        '动态添加一个行
        dgDevice.Rows.Add()
        '计算行索引
        Dim lIndex As Integer = dgDevice.Rows.Count
        ' lIndex is the row count, so the new row is at lIndex - 1. The columns hold address,
        ' status, name and type.
        dgDevice.Rows(lIndex - 1).Cells(0).Value = mAddr
        dgDevice.Rows(lIndex - 1).Cells(1).Value = mStatus
        dgDevice.Rows(lIndex - 1).Cells(2).Value = mName
        '设置设备类型
        If isDescType = True Then
            dgDevice.Rows(lIndex - 1).Cells(3).Value = mType
        Else
            dgDevice.Rows(lIndex - 1).Cells(3).Value = getDeviceTypeDesc(mType)
        End If

    End Sub
    Private Sub showUsbErrData(ByRef mByte() As Byte)
        Dim lStr As String = ""
        Dim I As Integer
        Dim lIndex As Integer
        ' Joins the bytes as hex separated by single spaces; the IIf leaves out the leading space
        ' before the first byte.
        For I = 0 To mByte.Length - 1
            lStr = lStr & IIf(lStr = "", "", " ") & gPreAddZero(Hex(mByte(I)), 2)
        Next
        ' Any grid error jumps to L0, so the row is dropped without a message.
        On Error GoTo L0
        dgMonitor.Rows.Add()
        lIndex = dgMonitor.Rows.Count - 1
        dgMonitor.Rows(lIndex).Cells(0).Value = lIndex + 1
        dgMonitor.Rows(lIndex).Cells(1).Value = "(Err)"
        dgMonitor.Rows(lIndex).Cells(2).Value = pStrTime & pMS
        dgMonitor.Rows(lIndex).Cells(3).Value = lStr
        dgMonitor.FirstDisplayedScrollingRowIndex = lIndex
L0:
    End Sub
    ''' <summary>
    ''' Fills 200000 test rows with the grid hidden, so it is not repainted after every row; that
    ''' count stays below the 210000-row limit that ShowMonitorUsbDataRec uses.
    ''' </summary>
    Private Sub TestShowData()
        Dim lStr As String = ""
        Dim lIndex As Integer
        On Error GoTo L0
        Me.Cursor = Cursors.WaitCursor
        dgMonitor.Visible = False
        For I As Integer = 1 To 200000
            dgMonitor.Rows.Add()
            lIndex = dgMonitor.Rows.Count - 1
            dgMonitor.Rows(lIndex).Cells(0).Value = lIndex + 1
            dgMonitor.Rows(lIndex).Cells(1).Value = "(Err)"
            dgMonitor.Rows(lIndex).Cells(3).Value = "Test " & lIndex
        Next
        dgMonitor.Visible = True
        Me.Cursor = Cursors.Default
L0:
    End Sub


End Class
