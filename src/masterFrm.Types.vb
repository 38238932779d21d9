Imports TFT26PageSetting.otherMdl

Partial Public Class masterFrm
    Inherits System.Windows.Forms.Form

#Region " delegate method"
    Private Delegate Sub getUsbDataDelegate()

    Private Delegate Sub readUsbDataDelegate()
#End Region

#Region " Type define"
    ''' <summary>
    ''' Structure is a value type, so assigning it copies every field. ClnList is a Collection
    ''' reference, though, so all copies share one list.
    ''' </summary>
    Private Structure myStatus
        Dim CurrCmd As Byte
        Dim CmdStaus As eCmdStatus
        Dim DevStatus As eDevStatus
        ''' <summary>
        ''' Long is 64-bit here, unlike the Integer counters below.
        ''' </summary>
        Dim Index As Long
        Dim ClnList As Collection
        Dim WaitRcvByt As Boolean
        Dim ServerIP As String
        Dim ServerPort As Long
        Dim DevicePassword As String
        Dim RandByte As Byte
        'Dali status
        Dim CmdDaliStaus As eCmdStatus
        Dim isScan As Boolean
        Dim isSpecialCmd As Boolean
        Dim cmdFinal As Integer
        Dim addr_ As Byte
        Dim DTR_ As Byte
        Dim ExeCount As Byte
        Dim DaliReturn As Byte
        Dim DaliIsReturn As Boolean
        Dim Cancel_ As Boolean
        Dim AssignAddressType As eAssignType
        Dim BeginAssign As Boolean
        Dim Group0_7 As Byte
        Dim cmdTop As Integer
        Dim AssignAddr As Byte
        Dim readUsbData As Boolean
    End Structure

    ''' <summary>
    ''' Members run 0 to 8 in declaration order, so each equals a column position. The nine match
    ''' the nine command grid columns; reordering either side breaks the mapping.
    ''' </summary>
    Private Enum eCmdCol
        ID_ = 0
        Type_
        Addr_
        Value_
        Commnad_
        Delay_
        cmd_index
        addr_in
        cmd_in
    End Enum
    ''' <summary>
    ''' With no explicit start, Addr_ is 0 and the rest follow in order.
    ''' </summary>
    Private Enum eDevCol
        Addr_
        Status_
        Name_
        Type_
    End Enum

    Private Enum eGroupCol
        GroupNo_ = 0
        DeviceList_
    End Enum

    ''' <summary>
    ''' Six members, 0 to 5, one per monitor grid column. Keep their order in step with the columns.
    ''' </summary>
    Private Enum eMonitorCol
        index_
        Type_
        Time_
        Content_
        Addr_
        Property_
    End Enum

    ''' <summary>
    ''' Members after Null_ count up from it: GetEdition is &amp;H8002 and ReadParaSetting is
    ''' &amp;H8003.
    ''' </summary>
    Private Enum eFinalCmd
        Null_ = &H8001
        GetEdition
        ReadParaSetting
    End Enum

    ''' <summary>
    ''' Non-DALI states for OverTime and DaLiReturn. No command code, and no level that the
    ''' slider, Twinkle or AddCommandFrm sends, takes these values in CurStu.CurrCmd, so a
    ''' timed-out DALI command reaches "Overtime!".
    ''' </summary>
    Private Enum eCmd
        Monitor_Cmd = &HF8
        WriteParam = &HFA
        BbReadWriteOnline = &HFC
        WriteBuBuData = &HFD
        DaLiSet = &HFF
    End Enum

    ''' <summary>
    ''' The chain that CurStu.cmdFinal tags, as ReceivByteArray reads it: the read chain, each
    ''' parameter write by the "store DTR as" command that the &amp;H98 branch sends, and the
    ''' delete that only &amp;H80 finishes.
    ''' </summary>
    Private Enum eCmdFinal
        readPara = eFinalCmd.ReadParaSetting
        UpdatePowerOnLevel_Ok1 = &H2D
        UpdateFailerLevel_Ok2 = &H2C
        UpdateFadetime_Ok3 = &H2E
        UpdateFadeRate_Ok4 = &H2F
        UpdateMinLevel_Ok5 = &H2B
        UpdatePhMaxLevel_Ok6 = &H2A
        DeleteAllAddr = &H80
    End Enum

    ''' <summary>
    ''' NullCmd is implicitly 0, so a zeroed command value reads as NullCmd.
    ''' </summary>
    Private Enum eMyCMD
        NullCmd

        '------------------- User Area ---------------------
        UPDATA_HD_RST = &HF5A1
        UPDATA_HD_START = &HF5A2
        UPDATA_HD_DATA = &HF5A3
        UPDATA_HD_END = &HF5A4

        ''' <summary>
        ''' Each RESP code is &amp;H10 above its HD code with the same last digit, e.g. &amp;HF5A2
        ''' and &amp;HF5B2.
        ''' </summary>
        UPDATA_RESP_RESET = &HF5B1
        UPDATA_RESP_START = &HF5B2
        UPDATA_RESP_DATA = &HF5B3
        UPDATA_RESP_RESULT = &HF5B4

        CRC_CHECK_ERROR = &HF55E
        PSW_CHECK_ERROR = &HF55F

        CMD_PC_TO_HD_BootApp = &HF9E9

    End Enum

    ''' <summary>
    ''' Values are fixed at 0 and 1 so they stay stable if stored.
    ''' </summary>
    Private Enum eDaLiCmdType
        Brightness_value = 0
        DaLi_Command = 1
    End Enum

    ''' <summary>
    ''' All values are odd, stepping by 2 from &amp;HA1 to &amp;HB9. Adding one that breaks this
    ''' pattern would stand out from the set.
    ''' </summary>
    Private Enum eDaLiSpecialCmdAddr
        Terminate_Addr = &HA1
        SaveToDTR_Addr = &HA3
        VerifyShortAddr = &HB9
        Initialise_ = &HA5
        Randomise_ = &HA7
        Compare_ = &HA9
        WithDraw_ = &HAB
        SearchAddrH = &HB1
        SearchAddrM = &HB3
        SearchAddrL = &HB5
        ProgramAddr_ = &HB7

    End Enum
#End Region

End Class
