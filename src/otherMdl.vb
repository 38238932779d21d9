' General helpers shared across the program: zero padding, message boxes, hex parsing, an XOR
' checksum, truncating modulo, grid renumbering, lookups of child controls and XML children, and
' escaping spaces in text. It also defines enums for command status, command frame field types,
' device connection state, page types and DALI command codes, plus a native memory-copy
' declaration. The functions keep no state between calls.
Option Explicit On
Imports System
Imports System.Math

Public Module otherMdl


#Region "Common Method"
    Public Enum eAssignType
        AllAddr_ = 0
        AssignLess_ = 1
        Someone_ = 2
    End Enum

    ''' <summary>
    ''' Trims the text, then left-pads it with zeros to mCount characters; longer text is returned
    ''' unchanged. E.g. " 5 " with mCount 3 gives "005", "7" gives "07", and "123" with the default
    ''' 2 stays "123".
    ''' </summary>
    Public Function gPreAddZero(ByVal mStr As String, Optional ByVal mCount As Integer = 2)
        Dim mTmp As String = Trim(mStr)
        Dim mLen As Integer = Len(mTmp)
        Dim mZero As String = ""
        Dim i As Integer
        For i = mLen To mCount - 1
            mZero = mZero & "0"
        Next
        Return mZero & mTmp
    End Function

    Public Sub gMsgErr(ByVal mMasg As String, Optional ByVal mTitl As String = "Message")
        MsgBox(mMasg, vbExclamation, mTitl)
    End Sub

    Public Sub gMsgOK(ByVal mMsg As String, Optional ByVal mTitl As String = "Message")
        MsgBox(mMsg, vbInformation, mTitl)
    End Sub

    ' 获取数组长度
    Public Function gGetArrayLen(ByRef mArray() As Byte) As Integer
        ' Returns the element count, or -1 for Nothing or any error. An empty array has UBound -1,
        ' so it gives 0.
        On Error GoTo L0
        If mArray Is Nothing Then
            Return -1
        End If
        Dim mLen As Integer
        mLen = UBound(mArray)
        Return mLen + 1
L0:
        Return -1
    End Function

    ''' <summary>
    ''' All three are Byte, because gTmpInt takes its type from the As clause that follows it.
    ''' </summary>
    Public gTmpByte As Byte, gTmpInt, gTmpLong As Byte

    ''' <summary>
    ''' 代码十六进制转换为数值 Long
    ''' </summary>
    Public Function gHexToLong(ByVal mStr As String) As Double
        ' Parses hex text into a Double; blank input counts as "0". On a parse error a message box
        ' is shown and the default 0 is returned.
        On Error GoTo L0
        mStr = Trim(mStr)
        If mStr = "" Then mStr = "0"
        Dim mVal As Double, mMax As Double
        mMax = 4294967295

        mVal = CDbl("&H" & mStr)
        If mVal < 0 Then
            ' Adds 2^32 to a negative result, moving it into 0 to 4294967295; e.g. -1 becomes
            ' 4294967295 + (-1) + 1 = 4294967295.
            mVal = mMax + mVal + 1
        Else
            mVal = mVal
        End If

        Return mVal
L0:
        If Err.Number <> 0 Then
            gMsgErr(Err.Description)
        End If
    End Function

    ''' <summary>
    ''' Place values of the second, third and fourth byte (256, 65536, 16777216); dividing by one of
    ''' them shifts a value right by 8, 16 or 24 bits.
    ''' </summary>
    Public Const gHex1Byte = &H100
    Public Const gHex2Byte = &H10000
    Public Const gHex3Byte = &H1000000

    ' 异或算法
    Public Function gXOR_Cacl(ByRef mByte() As Byte, Optional ByVal mStartPst As Integer = -1) As Byte
        Dim mXORVal As Byte, i As Integer
        ' XORs from the start position up to the element before the last, leaving the final byte
        ' out; a start past the end gives 0.
        If mStartPst > UBound(mByte) Then Return 0
        If mStartPst = -1 Then
            mXORVal = mByte(LBound(mByte))
            ' E.g. {1, 2, 3, 9} gives 1 Xor 2 Xor 3 = 0, with 9 excluded. If the start is the last
            ' index, the result is that byte alone because the loop does not run.
            For i = (LBound(mByte) + 1) To (UBound(mByte) - 1)
                mXORVal = mXORVal Xor mByte(i)
            Next
        Else
            mXORVal = mByte(mStartPst)
            For i = (mStartPst + 1) To (UBound(mByte) - 1)
                mXORVal = mXORVal Xor mByte(i)
            Next
        End If
        Return mXORVal
    End Function

    ''' <summary>
    ''' Truncating remainder whose sign follows a: gMod(7, 3) = 1 and gMod(-7, 3) = -7 - (-2)*3 =
    ''' -1. The Double result is converted to Integer, so gMod(7.5, 2) = 1.5 rounds to 2; b = 0
    ''' gives NaN, which cannot convert and throws.
    ''' </summary>
    Public Function gMod(ByVal a As Double, ByVal b As Double) As Integer
        Return a - Fix(a / b) * b
    End Function

    ''' <summary>
    ''' Writes 1-based row numbers into the given column. RowCount includes the grid's new-row
    ''' placeholder when adding rows is allowed, so that row is numbered too.
    ''' </summary>
    Public Sub gRefreshDataGridIndex(ByRef mDataGrid As DataGridView, ByVal mcolumnIndex As Integer)
        Dim i As Integer
        For i = 0 To mDataGrid.RowCount - 1
            mDataGrid.Rows(i).Cells(mcolumnIndex).Value = i + 1
        Next
    End Sub
    ''' <summary>
    ''' Wait intervals in milliseconds; gUsbWaitMs holds the one currently in use.
    ''' </summary>
    Public Const gUsbMonitorWaitMs = 0
    Public Const gUsbUpgradeWaitMs = 1000
    Public gUsbWaitMs As Integer

#End Region

#Region "Dynamic Create Control"
    ''' <summary>
    ''' Compares names case-insensitively and searches only the direct children of mParent, not
    ''' nested ones; it returns the first match, or Nothing.
    ''' </summary>
    Public Function getControlByName(ByVal mName As String, ByRef mParent As Control) As Control
        Dim mCon As Control = Nothing

        For Each c As Control In mParent.Controls
            If c.Name.ToLower = mName.ToLower Then
                mCon = c
                Exit For
            End If
        Next c

        Return mCon
    End Function

    ''' <summary>
    ''' The element is created by mXD but not attached; the caller must append it to a node.
    ''' </summary>
    Public Function CreateField(ByRef mXD As System.Xml.XmlDocument, ByVal mName As String, ByVal mTxt As String) As System.Xml.XmlElement
        Dim mElement As System.Xml.XmlElement = mXD.CreateElement(mName)
        mElement.InnerText = mTxt
        Return mElement
    End Function

    ''' <summary>
    ''' Replaces each space with a marker, and ASCToSpace reverses it. Text that already contains
    ''' the marker comes back with spaces in its place.
    ''' </summary>
    Public Function SpaceToASC(ByVal mText As String) As String
        Return Replace(mText, " ", "/ASC32/")
    End Function
    Public Function ASCToSpace(ByVal mText As String) As String
        Return Replace(mText, "/ASC32/", " ")
    End Function

#End Region

#Region "Common Method In SystemSetting"
    Public Function getChildNodeByName(ByRef mNode As System.Xml.XmlNode, ByVal mName As String, Optional ByVal mIndex As Integer = -1) As System.Xml.XmlNode
        Dim mTmpNode As System.Xml.XmlNode = Nothing
        ' An index of 0 or more selects the child by position and ignores mName; a position past
        ' the end gives Nothing.
        If mIndex > -1 Then
            If mIndex <= mNode.ChildNodes.Count - 1 Then
                mTmpNode = mNode.ChildNodes.Item(mIndex)
            Else
                Return Nothing
            End If
        Else
            ' Without an index, returns the first child whose name matches case-insensitively, or
            ' Nothing if none does.
            For i As Integer = 0 To mNode.ChildNodes.Count - 1
                If LCase(mNode.ChildNodes.Item(i).Name) = LCase(mName) Then
                    mTmpNode = mNode.ChildNodes.Item(i)
                    Exit For
                End If
            Next i
        End If
        Return mTmpNode
    End Function

    ''' <summary>
    ''' Same lookup as getChildNodeByName, but returns the child's InnerText, and "" where that
    ''' returns Nothing.
    ''' </summary>
    Public Function getChildNodeTextByName(ByRef mNode As System.Xml.XmlNode, ByVal mName As String, Optional ByVal mIndex As Integer = -1) As String
        Dim mText As String = ""
        If mIndex > -1 Then
            If mIndex < mNode.ChildNodes.Count Then
                mText = mNode.ChildNodes.Item(mIndex).InnerText
            Else
                mText = ""
            End If
        Else
            For i As Integer = 0 To mNode.ChildNodes.Count - 1
                If LCase(mNode.ChildNodes.Item(i).Name) = LCase(mName) Then
                    mText = mNode.ChildNodes.Item(i).InnerText
                    Return mText
                End If
            Next i
            mText = ""
        End If
        Return mText
    End Function
#End Region

#Region "CmdPst and CmdStatus"
    Public Enum eCmdStatus
        Free = 0
        Busy = 10
    End Enum

    ' Header Code Data
    Public Enum eCmdPstType
        Header_CmdPstType = 0   '-------帧头方式
        Code_CmdPstType = 1 '-----------功能码方式
        Len_CmdPstType = 2 '------------长度方式
        Data_CmdPstType = 3 '-----------数据方式
        Fixed_CmdPstType = 4 '----------固定数值方式
        Check_CmdPstType = 9
        Other_CmdPstType = 10   '-----------其他方式
    End Enum

#End Region

#Region "USB Device connect return Value"
    Public Enum eDevStatus
        Connected = 1
        disConnected = 0
    End Enum
#End Region

#Region "Com Page Type"
    Public Enum ePageType
        Null_pageType = 0
        Dimming_pageType = 1
        Curtain_pageType = 2
        Switch_pageType = 3
        Scene_pageType = 4
    End Enum
#End Region

#Region "DaLi"
    Public Enum eDaLiCmd
        GetVersionNumber = &H97
        Off_dimming = &H0
        Up_dimming = &H1
        Down_dimming = &H2
        StepUp_dimming = &H3
        StepDown_dimming = &H4
        Max_dimming = &H5
        Min_dimming = &H6
        Reset_dimming = &H20
        UpdateDTR_asAddr = &H80
        GetStatus = &H90
        GetDTR_value = &H98
        GetDeviceType = &H99
        GetGroup0_7 = &HC0
        GetGroup8_15 = &HC1
        AddGroup_ = &H60
        DelGroup_ = &H70
        AddScene_ = &H40
        DelScene_ = &H50
        GetScene_ = &HB0
        useScene_ = &H10
        ValueCurrent_ = &HA0
        ValueMax_ = &HA1
        ValueMin_ = &HA2
        ValuePowerUp_ = &HA3
        ValueFailuer_ = &HA4
        FadeTimeRate_ = &HA5
        ValuePhyscMin_ = &H9A
        DTR_as_MaxValue_ = 42
        DTR_as_MinValue_ = 43
        DTR_as_FailureValue_ = 44
        DTR_as_PowerOnValue_ = 45
        DTR_as_FadeTime_ = 46
        DTR_as_FadeRate_ = 47

    End Enum

#End Region

#Region "usbhid Camera Parameter"
    Public Const gIsThread = &H0

#End Region

#Region "winmm.dll"
    Declare Function timeGetTime Lib "winmm.dll" () As Long
    ''' <summary>
    ''' Both arrays are passed as pointers to their data, and ByteLen bytes are copied, so each
    ''' array must hold at least ByteLen bytes.
    ''' </summary>
    Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal pDst() As Byte, ByVal pSrc() As Byte, ByVal ByteLen As Integer)
#End Region

End Module
