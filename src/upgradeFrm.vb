' Drives a binary-file upgrade of a USB HID device through a fixed request and reply exchange.
' Every outgoing frame is built with clsCmd from header BB 33, two length bytes, two code bytes,
' optional data and two check bytes. Replies are polled by TimerRead, validated by
' isCommandIntegrity and isCommandCheckOut, and then dispatched by ReceivByteArray. The sequence
' is a reset (LookupPro), a start frame with address and length (StartTran), numbered data blocks
' of up to 50 bytes (SendNextBlock, one per accepted reply), and an end frame carrying the block
' count (completeTran). CurStu.CurrCmd records the last command so OverTime can react when
' TimerOver expires first, and pStrByte is built at load before any frame is built or checked.
Imports System.IO

Public Class upgradeFrm

    ''' <summary>
    ''' Largest payload, in bytes, of one data frame; a 120-byte file is sent as blocks of 50, 50
    ''' and 20 bytes.
    ''' </summary>
    Private Const cst_SendSize As Integer = 50
    Private Const isDebug As Integer = 0

    Private CurStu As myStatus
    Private pByt() As Byte
    Private pStrByte() As String
    Private pRndByte() As String
    Private pPwdByte() As String

    Private pCurDataByte() As Byte
    Private pFilePathName As String
    ''' <summary>
    ''' 1-based file position of the next byte SendNextBlock will send; it advances by each block's
    ''' size and is reset to 0 by CtlVarStatusOver.
    ''' </summary>
    Private CurPst As Long
    ''' <summary>
    ''' Set by StartTran: StartPst is 0 for a whole-file send and is otherwise parsed from the
    ''' address boxes; EndPst is clipped to the file length, and in split mode SendNextBlock stops
    ''' before position EndPst.
    ''' </summary>
    Private StartPst As Long
    Private EndPst As Long
    ''' <summary>
    ''' Count of data frames sent so far; it is the frame number of the next data frame and the
    ''' count carried in the end frame.
    ''' </summary>
    Private SendCount As Long
    Private pCurFile As String
    Private pFiltType As Byte
    Private pFiltAllowOrNot As Byte

    ''' <summary>
    ''' Each code is a frame's two code bytes read as one big-endian number, e.g. UPDATA_HD_RST
    ''' 62881 = 0xF5A1, the bytes LookupPro sends; the four replies use 0xF5B1 to 0xF5B4.
    ''' </summary>
    Private Enum eMyCMD
        NullCmd = 0
        UPDATA_HD_RST = 62881
        UPDATA_HD_START = 62882
        UPDATA_HD_DATA = 62883
        UPDATA_HD_END = 62884

        UPDATA_RESP_RESET = 62897
        UPDATA_RESP_START = 62898
        UPDATA_RESP_DATA = 62899
        UPDATA_RESP_RESULT = 62900

        CRC_CHECK_ERROR = 62814
        PSW_CHECK_ERROR = 62815
        CMD_PC_TO_HD_BootApp = 63977
    End Enum
    Private Enum eInfo
        DeviceIP
        DevicePort
        DevicePhysicalAddr
        LocalPort
    End Enum
    ''' <summary>
    ''' Set to 1 by the look-up button; while it is 1, LookupPro toggles a connected device to
    ''' disconnected, and OverTime allows one automatic resend of the reset before clearing it.
    ''' </summary>
    Private pUpdateFlag As Byte

    ''' <summary>
    ''' State shared by the send routines, the timers and ReceivByteArray: CmdStaus and DevStatus
    ''' drive SetCtlStu, and CurrCmd names the last command sent so OverTime can pick its reaction.
    ''' </summary>
    Private Structure myStatus
        Public CurrCmd As eMyCMD

        Public CmdStaus As eCmdStatus
        Public DevStatus As eDevStatus
        Public Index As Long
        Public ClnList As Collection
        Public WaitRcvByt As Boolean

        Public ServerIP As String
        Public ServerPort As Long
        Public DevicePassword As String
        Public RandByte As Byte
    End Structure


    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLookUp.Click

        pUpdateFlag = 1
        LookupPro()
    End Sub
    ''' <summary>
    ''' Sends the reset command and arms a 3 s wait; the device counts as connected only once
    ''' ReceivByteArray gets the UPDATA_RESP_RESET reply.
    ''' </summary>
    Private Sub LookupPro()

        Dim pMyCmd As clsCmd
        Dim pBits() As Byte
        Dim pByt(6) As Byte

        ' A click while connected only marks the device disconnected; nothing is sent to it.
        If CurStu.DevStatus = otherMdl.eDevStatus.Connected And pUpdateFlag = 1 Then
            CurStu.DevStatus = otherMdl.eDevStatus.disConnected
            SetCtlStu()
            Exit Sub
        End If
        '查找usb设备
        If USBHID.FindTheHid() = False Then
            gMsgErr("Failed to find USB device!", "Message")
            Exit Sub
        End If
        '创建一条命令
        pMyCmd = New clsCmd

        With pMyCmd
            'command---->reset mcu
            .addBits(eCmdPstType.Header_CmdPstType, {&HBB, &H33})
            .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
            ' Code bytes F5 A1 make up UPDATA_HD_RST (62881).
            .addBits(eCmdPstType.Code_CmdPstType, {&HF5, &HA1})
            .addBits(eCmdPstType.Check_CmdPstType, {0, 0})
            .LenCacl_IpsConfig()
            .gCRC_IpsConfig(pStrByte)
            .GetCmdBits(pBits)
        End With
        pMyCmd = Nothing
        'command desplay
        If USBHID.WriteReport(pBits) = False Then
            CurStu.DevStatus = otherMdl.eDevStatus.disConnected
            CurStu.CmdStaus = otherMdl.eCmdStatus.Free
            SetCtlStu()
            Exit Sub
        End If

        '启动超时计时器
        WaitBegin(3000)
        ' Busy status makes SetCtlStu lock the buttons, and CurrCmd tells OverTime which command
        ' went unanswered.
        With CurStu
            .CmdStaus = otherMdl.eCmdStatus.Busy
            .CurrCmd = eMyCMD.UPDATA_HD_RST
        End With
        SetCtlStu()
    End Sub


    ''' <summary>
    ''' TimerOver bounds the wait for a reply while TimerRead polls for reports, so both are started
    ''' together.
    ''' </summary>
    Private Sub WaitBegin(Optional ByVal mInterval As Integer = 2000)
        TimerOver.Interval = mInterval
        TimerOver.Enabled = True
        TimerRead.Enabled = True
    End Sub

    ''' <summary>
    ''' Called on a valid reply or on timeout; with TimerOver off, a late tick cannot run OverTime
    ''' for a command already answered.
    ''' </summary>
    Private Sub WaitEnd()
        TimerOver.Enabled = False
        TimerRead.Enabled = False
    End Sub

    ''' <summary>
    ''' While a command is busy, the connect, file and update buttons are disabled. The file and
    ''' update buttons also need a connection.
    ''' </summary>
    Private Sub SetCtlStu()
        Dim bl As Boolean

        If CurStu.CmdStaus = otherMdl.eCmdStatus.Free Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            bl = True
        Else
            bl = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        End If
        cmdLookUp.Enabled = bl

        ' Tag and ImageKey on the look-up button mirror the connection state.
        If CurStu.DevStatus = otherMdl.eDevStatus.Connected Then
            cmdSelFile.Enabled = bl
            cmdUpdate.Enabled = bl

            cmdLookUp.Enabled = bl

            cmdLookUp.Tag = "1"
            cmdLookUp.ImageKey = "ON"
        Else
            cmdSelFile.Enabled = False
            cmdUpdate.Enabled = False

            cmdLookUp.Tag = "0"
            cmdLookUp.ImageKey = "OFF"
        End If

    End Sub

    ''' <summary>
    ''' Fills pStrByte with 256 four-digit hex strings, indexes 0 to 255; isCommandCheckOut uses it
    ''' as a lookup table, and every outgoing frame passes it to gCRC_IpsConfig.
    ''' </summary>
    Private Sub CreateByteAry()

        Dim strT As String
        strT = ""
        strT = strT & "0x0000, 0x1021, 0x2042, 0x3063, 0x4084, 0x50a5, 0x60c6, 0x70e7,"
        strT = strT & "0x8108, 0x9129, 0xa14a, 0xb16b, 0xc18c, 0xd1ad, 0xe1ce, 0xf1ef,"
        strT = strT & "0x1231, 0x0210, 0x3273, 0x2252, 0x52b5, 0x4294, 0x72f7, 0x62d6,"
        strT = strT & "0x9339, 0x8318, 0xb37b, 0xa35a, 0xd3bd, 0xc39c, 0xf3ff, 0xe3de,"
        strT = strT & "0x2462, 0x3443, 0x0420, 0x1401, 0x64e6, 0x74c7, 0x44a4, 0x5485,"
        strT = strT & "0xa56a, 0xb54b, 0x8528, 0x9509, 0xe5ee, 0xf5cf, 0xc5ac, 0xd58d,"
        strT = strT & "0x3653, 0x2672, 0x1611, 0x0630, 0x76d7, 0x66f6, 0x5695, 0x46b4,"
        strT = strT & "0xb75b, 0xa77a, 0x9719, 0x8738, 0xf7df, 0xe7fe, 0xd79d, 0xc7bc,"
        strT = strT & "0x48c4, 0x58e5, 0x6886, 0x78a7, 0x0840, 0x1861, 0x2802, 0x3823,"
        strT = strT & "0xc9cc, 0xd9ed, 0xe98e, 0xf9af, 0x8948, 0x9969, 0xa90a, 0xb92b,"
        strT = strT & "0x5af5, 0x4ad4, 0x7ab7, 0x6a96, 0x1a71, 0x0a50, 0x3a33, 0x2a12,"
        strT = strT & "0xdbfd, 0xcbdc, 0xfbbf, 0xeb9e, 0x9b79, 0x8b58, 0xbb3b, 0xab1a,"
        strT = strT & "0x6ca6, 0x7c87, 0x4ce4, 0x5cc5, 0x2c22, 0x3c03, 0x0c60, 0x1c41,"
        strT = strT & "0xedae, 0xfd8f, 0xcdec, 0xddcd, 0xad2a, 0xbd0b, 0x8d68, 0x9d49,"
        strT = strT & "0x7e97, 0x6eb6, 0x5ed5, 0x4ef4, 0x3e13, 0x2e32, 0x1e51, 0x0e70,"
        strT = strT & "0xff9f, 0xefbe, 0xdfdd, 0xcffc, 0xbf1b, 0xaf3a, 0x9f59, 0x8f78,"
        strT = strT & "0x9188, 0x81a9, 0xb1ca, 0xa1eb, 0xd10c, 0xc12d, 0xf14e, 0xe16f,"
        strT = strT & "0x1080, 0x00a1, 0x30c2, 0x20e3, 0x5004, 0x4025, 0x7046, 0x6067,"
        strT = strT & "0x83b9, 0x9398, 0xa3fb, 0xb3da, 0xc33d, 0xd31c, 0xe37f, 0xf35e,"
        strT = strT & "0x02b1, 0x1290, 0x22f3, 0x32d2, 0x4235, 0x5214, 0x6277, 0x7256,"
        strT = strT & "0xb5ea, 0xa5cb, 0x95a8, 0x8589, 0xf56e, 0xe54f, 0xd52c, 0xc50d,"
        strT = strT & "0x34e2, 0x24c3, 0x14a0, 0x0481, 0x7466, 0x6447, 0x5424, 0x4405,"
        strT = strT & "0xa7db, 0xb7fa, 0x8799, 0x97b8, 0xe75f, 0xf77e, 0xc71d, 0xd73c,"
        strT = strT & "0x26d3, 0x36f2, 0x0691, 0x16b0, 0x6657, 0x7676, 0x4615, 0x5634,"
        strT = strT & "0xd94c, 0xc96d, 0xf90e, 0xe92f, 0x99c8, 0x89e9, 0xb98a, 0xa9ab,"
        strT = strT & "0x5844, 0x4865, 0x7806, 0x6827, 0x18c0, 0x08e1, 0x3882, 0x28a3,"
        strT = strT & "0xcb7d, 0xdb5c, 0xeb3f, 0xfb1e, 0x8bf9, 0x9bd8, 0xabbb, 0xbb9a,"
        strT = strT & "0x4a75, 0x5a54, 0x6a37, 0x7a16, 0x0af1, 0x1ad0, 0x2ab3, 0x3a92,"
        strT = strT & "0xfd2e, 0xed0f, 0xdd6c, 0xcd4d, 0xbdaa, 0xad8b, 0x9de8, 0x8dc9,"
        strT = strT & "0x7c26, 0x6c07, 0x5c64, 0x4c45, 0x3ca2, 0x2c83, 0x1ce0, 0x0cc1,"
        strT = strT & "0xef1f, 0xff3e, 0xcf5d, 0xdf7c, 0xaf9b, 0xbfba, 0x8fd9, 0x9ff8,"
        strT = strT & "0x6e17, 0x7e36, 0x4e55, 0x5e74, 0x2e93, 0x3eb2, 0x0ed1, 0x1ef0"
        ' Spaces and 0x prefixes are removed so each entry is bare hex for gHexToLong; the last
        ' line has no trailing comma, so Split yields no empty 257th entry.
        strT = Replace(strT, " ", "")
        strT = Replace(strT, "0x", "")
        pStrByte = Split(strT, ",")

    End Sub

    Private Sub upgradeFrm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()

    End Sub

    Private Sub upgradeFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PB.Visible = False

        ' The table must exist before any frame is built or checked, so it is made at load.
        CreateByteAry()

    End Sub


    Private Sub TimerOver_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerOver.Tick
        'ignore newest waitFirst
        WaitEnd()
        ' WaitEnd runs first, so the tick fires once per armed wait; OverTime may then re-arm it
        ' through LookupPro.
        OverTime()
    End Sub

    ''' <summary>
    ''' Polls one report; a frame that starts at the report's second byte with a length byte under
    ''' 61 is copied out, trimmed to its length.
    ''' </summary>
    Private Sub TimerRead_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRead.Tick
        Dim pLen As Long
        Dim pBytRet() As Byte, pBytTmp() As Byte, pMax As Integer, i As Integer

        If USBHID.ReadReport(pByt) = True Then

            If pByt(1) = Val("&HBB") And pByt(2) = Val("&H33") And pByt(4) < 61 Then

                ' The copy holds pByt(4) + 2 bytes starting at pByt(1); e.g. pByt(4) = 8 copies
                ' pByt(1) through pByt(10).
                ReDim pBytTmp(CInt(pByt(4)) + 1)
                pMax = UBound(pBytTmp)
                For i = 0 To pMax
                    pBytTmp(i) = pByt(i + 1)
                Next
                ReceivByteArray(pBytTmp)

            Else
                ' Otherwise the raw buffer goes to ReceivByteArray, whose integrity test rejects
                ' it unless its own first two bytes are BB 33.
                ReceivByteArray(pByt)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs when TimerOver expires before a valid reply: it frees the command state and restores
    ''' the controls, then reacts to CurStu.CurrCmd, which still holds the unanswered command.
    ''' </summary>
    Private Sub OverTime()
        Dim mTmp As Integer

        With CurStu
            .CmdStaus = otherMdl.eCmdStatus.Free
            .Index = 0
            .WaitRcvByt = False
        End With

        If PB.Visible = True Then
            PB.Visible = False
        End If
        txtRecv.Enabled = True

        SetCtlStu()

        Select Case CurStu.CurrCmd
            Case eMyCMD.UPDATA_HD_RST
                ' On the first reset timeout after a click, the flag is cleared and the reset is
                ' resent once; a second timeout marks the device disconnected and reports the
                ' failure.
                If pUpdateFlag = 1 Then
                    pUpdateFlag = 0
                    LookupPro()
                    Exit Sub
                End If
                If CurStu.CurrCmd = eMyCMD.UPDATA_HD_RST Then
                    CurStu.DevStatus = otherMdl.eDevStatus.disConnected
                End If
                gMsgErr("连接设备失败! 请检查设备是否已经点亮红灯。", "Message")
            Case eMyCMD.UPDATA_HD_START, eMyCMD.UPDATA_HD_END, eMyCMD.UPDATA_HD_DATA
                gMsgErr("Overtime,Download failed!", "Message")
            Case Else
                gMsgErr("Overtime!", "Error")
        End Select

    End Sub
    ''' <summary>
    ''' Shows each received frame as hex in txtRecv, then acts on it only if the header and check
    ''' pass; invalid frames leave the timers running, so the wait still ends in OverTime.
    ''' </summary>
    Private Sub ReceivByteArray(ByVal mByte() As Byte)

        Dim strT As String
        Dim i As Integer, pBdRate As Long
        Dim pPst As Integer

        Err.Clear()
        ' The display is cleared once it passes 100 characters; each byte is shown as two hex
        ' digits, e.g. 10 as 0A.
        If Len(Me.txtRecv.Text) > 100 Then Me.txtRecv.Text = ""
        strT = IIf(Me.txtRecv.Text = "", "", Me.txtRecv.Text & vbCrLf)

        For i = LBound(mByte) To UBound(mByte)
            strT = strT & " " & gPreAddZero(Hex(mByte(i)), 2)
        Next
        Me.txtRecv.Text = strT

        If isCommandIntegrity(mByte) = False Then Exit Sub
        If isCommandCheckOut(mByte) = False Then Exit Sub

        'Stop the overtime waitFirst
        With CurStu
            .CmdStaus = eCmdStatus.Free
        End With
        ' A frame that passes both tests ends the wait here, whatever its code.
        WaitEnd()

        '处理收到的命令
        pBdRate = mByte(4) * 256 + mByte(5)
        pPst = mByte(3)

        ' pBdRate is the reply code from bytes 4 and 5, e.g. F5 B2 gives 245 * 256 + 178 = 62898,
        ' UPDATA_RESP_START.
        Select Case pBdRate
            Case eMyCMD.CRC_CHECK_ERROR
                CurStu.CmdStaus = eCmdStatus.Free
                SetCtlStu()
                gMsgErr("Parity error!", "Err")
            Case eMyCMD.PSW_CHECK_ERROR
                CurStu.CmdStaus = eCmdStatus.Free
                SetCtlStu()
                gMsgErr("Wrong password!", "Err")
            Case eMyCMD.UPDATA_RESP_RESET
                '更新状态
                CurStu.CmdStaus = eCmdStatus.Free
                CurStu.DevStatus = eDevStatus.Connected
                SetCtlStu()
                PB.Value = 0
                PB.Visible = True
                ' WaitEnd stopped TimerRead; it is restarted here with no deadline armed, so
                ' reports keep being polled while connected.
                TimerRead.Enabled = True

            Case eMyCMD.UPDATA_RESP_START, eMyCMD.UPDATA_RESP_DATA, eMyCMD.UPDATA_RESP_RESULT
                ' Byte 6 is the status: A5 accepts the frame, 1, 2 and 3 name specific rejects,
                ' and anything else is a general failure; every reject ends the transfer through
                ' CtlVarStatusOver.
                Select Case mByte(6)
                    Case &HA5
                        If pBdRate = eMyCMD.UPDATA_RESP_RESULT Then
                            CurStu.CmdStaus = eCmdStatus.Free
                            SetCtlStu()

                            gMsgOK("Update complete!", "Message")
                            lblProgress.Text = "Update complete!"
                            lblProgress.Visible = False
                            CtlVarStatusOver()
                            cmdUpdate.Enabled = False
                        Else
                            ' An accepted start or data frame triggers the next block, so the
                            ' transfer advances one reply at a time.
                            SendNextBlock()
                        End If

                    Case &H1
                        CurStu.CmdStaus = eCmdStatus.Free
                        SetCtlStu()
                        CtlVarStatusOver()
                        gMsgErr("Initial address error!", "Error")
                        Exit Sub
                    Case &H2
                        CurStu.CmdStaus = eCmdStatus.Free
                        SetCtlStu()
                        CtlVarStatusOver()
                        gMsgErr("The Number of Frame is wrong!", "Error")
                        Exit Sub
                    Case &H3
                        CurStu.CmdStaus = eCmdStatus.Free
                        SetCtlStu()
                        CtlVarStatusOver()
                        gMsgErr("Length error!", "Error")
                        Exit Sub
                    Case Else
                        CurStu.CmdStaus = eCmdStatus.Free
                        SetCtlStu()
                        CtlVarStatusOver()
                        gMsgErr("Update failed!", "Error")

                        Exit Sub
                End Select
            Case Else
                gMsgErr("Received command not defined!", "Error")

        End Select

    End Sub
    ''' <summary>
    ''' Accepts a frame of at least six bytes (upper bound 5, enough for header, length and code)
    ''' whose first two bytes are BB 33; any error while reading returns False.
    ''' </summary>
    Private Function isCommandIntegrity(ByRef mByte() As Byte) As Boolean
        On Error GoTo Err
        Dim i As Integer
        Dim pPst As Integer
        isCommandIntegrity = True
        If UBound(mByte) < 5 Then
            isCommandIntegrity = False
        Else
            pPst = mByte(3)
            If mByte(0) <> &HBB Or mByte(1) <> &H33 Then
                isCommandIntegrity = False
            End If
        End If
        Exit Function
Err:
        isCommandIntegrity = False
    End Function

    ''' <summary>
    ''' Recomputes the 16-bit check over bytes 2 to UBound - 2, which covers length, code and data
    ''' but not the header or the check itself, using the pStrByte table, and compares it with the
    ''' last two bytes, high byte first.
    ''' </summary>
    Private Function isCommandCheckOut(ByRef mByte() As Byte) As Boolean
        On Error GoTo Err
        Dim i As Integer
        isCommandCheckOut = True
        Dim strHex As Long

        strHex = 0
        Dim pFirst As Byte
        Dim pLast As Byte
        For i = 2 To UBound(mByte) - 2
            ' Each step takes the register's high byte, shifts the low byte up, and XORs in the
            ' table entry indexed by high byte XOR data byte; e.g. register 1234 hex gives pFirst
            ' 12 and becomes 3400 before that XOR.
            pFirst = CByte(strHex \ 256 Mod 256)
            strHex = (strHex Mod 256) * 256
            pLast = CByte(pFirst Xor mByte(i))
            strHex = strHex Xor gHexToLong(pStrByte(pLast))

        Next

        ' strHex \ 256 Mod 256 groups as (strHex \ 256) Mod 256, which is the high byte.
        If strHex \ 256 Mod 256 = mByte(UBound(mByte) - 1) And strHex Mod 256 = mByte(UBound(mByte) - 0) Then
            isCommandCheckOut = True
        Else
            isCommandCheckOut = False
        End If
        Exit Function
Err:
        isCommandCheckOut = False
    End Function
    ''' <summary>
    ''' Ends a transfer: CurPst 0 keeps SendNextBlock from sending more data, and the buttons are
    ''' re-enabled directly rather than through SetCtlStu.
    ''' </summary>
    Private Sub CtlVarStatusOver()
        CurPst = 0
        PB.Visible = False
        txtRecv.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        cmdUpdate.Tag = "0"

        cmdUpdate.Enabled = True
        cmdLookUp.Enabled = True
        cmdSelFile.Enabled = True

    End Sub
    ''' <summary>
    ''' Sends the block that starts at CurPst, reopening the file each time and skipping the bytes
    ''' already sent; once CurPst passes the last position it sends the end frame instead.
    ''' </summary>
    Private Sub SendNextBlock()
        Dim FileLen As Long
        Dim bl() As Byte
        Dim BlockSize As Long
        Dim pMyCmd As clsCmd
        Dim pBits() As Byte

        If CurStu.DevStatus = otherMdl.eDevStatus.disConnected Then Exit Sub

        If pFilePathName = "" Then Exit Sub

        Dim fs As FileStream
        Dim br As BinaryReader
        Dim ByteBlock() As Byte

        fs = New FileStream(pFilePathName, FileMode.Open, FileAccess.Read)
        br = New BinaryReader(fs)

        ' In split mode the last position sent is EndPst - 1 rather than the file's last byte.
        FileLen = fs.Length
        If chkSplit.Checked Then
            FileLen = EndPst - 1
        Else

        End If


        ' CurPst must be at least 1 and not past the last position; e.g. with 120 bytes and CurPst
        ' 101, 20 bytes remain, so BlockSize is 20.
        If FileLen >= 1 And FileLen >= CurPst And CurPst > 0 Then
            If (FileLen - CurPst + 1) < cst_SendSize Then
                BlockSize = FileLen - CurPst + 1
            Else
                BlockSize = cst_SendSize
            End If

            ReDim ByteBlock(BlockSize - 1)
            ' Positions are 1-based, so CurPst - 1 bytes are read and discarded to reach the
            ' block.
            If CurPst > 1 Then br.ReadBytes(CurPst - 1)
            ByteBlock = br.ReadBytes(BlockSize)

            pMyCmd = New clsCmd
            With pMyCmd

                .addBits(eCmdPstType.Header_CmdPstType, {&HBB, &H33})
                .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
                .addBits(eCmdPstType.Code_CmdPstType, {&HF5, &HA3})
                ' The data starts with the frame number and then the block size, each as two bytes
                ' with the high byte first; e.g. SendCount 300 gives 1 and 44.
                .addBits(eCmdPstType.Data_CmdPstType, {SendCount \ 256, SendCount Mod 256})
                .addBits(eCmdPstType.Data_CmdPstType, {BlockSize \ 256, BlockSize Mod 256})

                .addBytes(eCmdPstType.Data_CmdPstType, ByteBlock)
                .addBits(eCmdPstType.Check_CmdPstType, {0, 0})
                .LenCacl_IpsConfig()
                .gCRC_IpsConfig(pStrByte)
                .GetCmdBits(pBits)

            End With
            pMyCmd = Nothing

            'command desplay
            If USBHID.WriteReport(pBits) = False Then

                ' A failed write marks the device disconnected and closes the file before leaving,
                ' because the common close at the end is skipped.
                CurStu.DevStatus = otherMdl.eDevStatus.disConnected
                CurStu.CmdStaus = otherMdl.eCmdStatus.Free
                SetCtlStu()
                br.Close()
                fs.Close()

                Exit Sub
            End If

            WaitBegin(3000)
            With CurStu
                .CmdStaus = otherMdl.eCmdStatus.Busy
                .CurrCmd = eMyCMD.UPDATA_HD_DATA
            End With
            pBits = Nothing
            PB.Value = CInt(CurPst - StartPst)
            ' Position and frame count advance only after a successful write.
            CurPst = CurPst + BlockSize
            SendCount = SendCount + 1
            lblSendCount.Text = SendCount
        Else
            ' An empty file ends the transfer here; otherwise every block has been sent and the
            ' end frame follows.
            If FileLen < 1 Then
                gMsgErr("Empty file!", "Message")
                CtlVarStatusOver()
            Else
                '结束传输数据
                completeTran()
            End If
        End If
        br.Close()
        fs.Close()
        fs.Dispose()
    End Sub
    ''' <summary>
    ''' Sends the end frame with the total data-frame count and arms a 3 s wait; a
    ''' UPDATA_RESP_RESULT reply with status A5 completes the update in ReceivByteArray.
    ''' </summary>
    Private Sub completeTran()

        If CurStu.DevStatus = otherMdl.eDevStatus.disConnected Then Exit Sub

        Dim pMyCmd As clsCmd
        Dim pBits() As Byte

        '创建一条命令
        pMyCmd = New clsCmd

        With pMyCmd
            .addBits(eCmdPstType.Header_CmdPstType, {&HBB, &H33})
            .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
            .addBits(eCmdPstType.Code_CmdPstType, {&HF5, &HA4})
            .addBits(eCmdPstType.Data_CmdPstType, {SendCount \ 256, SendCount Mod 256})
            .addBits(eCmdPstType.Check_CmdPstType, {0, 0})

            .LenCacl_IpsConfig()
            .gCRC_IpsConfig(pStrByte)
            .GetCmdBits(pBits)
        End With
        pMyCmd = Nothing

        'command desplay
        If USBHID.WriteReport(pBits) = False Then

            CurStu.DevStatus = otherMdl.eDevStatus.disConnected
            CurStu.CmdStaus = otherMdl.eCmdStatus.Free
            SetCtlStu()

            Exit Sub
        End If

        '启动超时计时器
        WaitBegin(3000)
        With CurStu
            .CmdStaus = otherMdl.eCmdStatus.Busy
            .CurrCmd = eMyCMD.UPDATA_HD_END
        End With
        SetCtlStu()

        pBits = Nothing
    End Sub

    ''' <summary>
    ''' Picks the .bin file; any error jumps to the empty handler at the end.
    ''' </summary>
    Private Sub cmdSelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelFile.Click
        On Error GoTo err

        With CommonDialog1
            .Title = "Select file..."
            .Filter = "Bin Files(*.bin)|*.bin"
            .InitialDirectory = Application.StartupPath
            .FilterIndex = 1
            .ShowDialog()

            pFilePathName = .FileName
            ' An empty FileName leaves pFilePathName empty, which cmdUpdate_Click and
            ' SendNextBlock treat as no file selected.
            If pFilePathName = "" Then
                lblFilePath.Text = "<select file...>"
                Exit Sub
            End If
            lblFilePath.Text = pFilePathName
            ' CLng rounds halves to even, so 1536 bytes shows 2 KB and 2560 bytes also shows 2 KB.
            lblFileSize.Text = CLng(FileLen(pFilePathName) / 1024) & " KB"
            lblFileByteCount.Text = FileLen(pFilePathName) & " Byte"

        End With
        Exit Sub
err:
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click

        If pFilePathName = "" Then
            gMsgErr("Please first select the file you want to download!", "Message")
            Exit Sub
        End If
        Me.lblSendCount.Text = "0"
        lblSendCount.Refresh()
        txtRecv.Text = ""
        txtRecv.Enabled = False

        StartTran()
    End Sub
    ''' <summary>
    ''' Sets up the positions for a whole-file or split send, then sends the start frame with
    ''' address and byte count and arms a 15 s wait; an A5 reply leads to the first SendNextBlock.
    ''' </summary>
    Private Sub StartTran()

        Dim pFileLen As Long
        Dim bl() As Byte
        Dim BlockSize As Double
        Dim pMyCmd As clsCmd
        Dim pBits() As Byte


        If CurStu.DevStatus = otherMdl.eDevStatus.disConnected Then Exit Sub

        If chkSplit.Checked Then
            ' In split mode the address boxes are parsed from their second character onward.
            StartPst = gHexToLong(Mid(txtAddrStart.Text, 2))
            EndPst = gHexToLong(Mid(txtAddrEnd.Text, 2))

            pFileLen = FileLen(pFilePathName)
            If pFileLen < EndPst Then EndPst = pFileLen

            ' The byte count is EndPst - StartPst; a range of zero or less is refused before
            ' anything is sent.
            BlockSize = EndPst - StartPst
            If BlockSize < 1 Then
                gMsgErr("Application start/end address incorrect!", "Message")
                Exit Sub
            End If
            CurPst = StartPst
        Else
            ' A whole-file send starts at position 1 and counts every byte.
            pFileLen = FileLen(pFilePathName)
            StartPst = 0
            CurPst = 1
            BlockSize = pFileLen
        End If

        With PB
            .Maximum = BlockSize
            .Minimum = 0
            .Value = 0
            .Visible = True
        End With

        ' Frame numbering restarts at 0 for each transfer.
        SendCount = 0
        lblProgress.Visible = False

        cmdUpdate.Tag = "1"
        cmdUpdate.Enabled = False
        cmdLookUp.Enabled = False
        cmdSelFile.Enabled = False

        pMyCmd = New clsCmd
        Dim pd As Double
        With pMyCmd
            'command---->reset mcu address
            .addBits(eCmdPstType.Header_CmdPstType, {&HBB, &H33})
            .addBits(eCmdPstType.Len_CmdPstType, {0, 0})
            .addBits(eCmdPstType.Code_CmdPstType, {&HF5, &HA2})
            pd = gHexToLong(txtAddrStart.Text)
            ' Address and count are each sent as four bytes, most significant first, using the
            ' divisors 16777216, 65536 and 256.
            .addBits(eCmdPstType.Data_CmdPstType, {Int(pd / 16777216), Int(gMod(pd, 16777216) / 65536), Int(gMod(pd, 65536) / 256), gMod(pd, 256)})
            .addBits(eCmdPstType.Data_CmdPstType, {Int(BlockSize / 16777216), Int(BlockSize / 65536), Int(gMod(BlockSize, 65536) / 256), gMod(BlockSize, 256)})

            .addBits(eCmdPstType.Check_CmdPstType, {0, 0})
            .LenCacl_IpsConfig()
            .gCRC_IpsConfig(pStrByte)
            .GetCmdBits(pBits)
        End With
        pMyCmd = Nothing

        'check usb link
        If USBHID.WriteReport(pBits) = False Then
            ' On a failed write no wait is armed; the device is marked disconnected, and SetCtlStu
            ' then re-enables only the look-up button.
            CurStu.DevStatus = otherMdl.eDevStatus.disConnected
            CurStu.CmdStaus = otherMdl.eCmdStatus.Free
            SetCtlStu()
        Else
            WaitBegin(15000)
            With CurStu
                .CmdStaus = otherMdl.eCmdStatus.Busy
                .CurrCmd = eMyCMD.UPDATA_HD_START
            End With
            SetCtlStu()

            pBits = Nothing
        End If
    End Sub

End Class
