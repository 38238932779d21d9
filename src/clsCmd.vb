''' <summary>
''' Builds a command as a growing byte array, pBit, by appending pieces in order. The first time
''' each kind of piece is appended, its start index is recorded in pCT. The length and check
''' routines rely on those indexes to write values back into the finished buffer. Pieces must be
''' appended before the length or check is calculated, and GetCmdBits copies the result out.
''' </summary>
Public Class clsCmd

    Private pBit() As Byte
    Private Structure MyType
        Dim HeaderPst As Integer        '包头位置
        Dim CodePst As Integer          '指令码位置
        Dim LenPst As Integer           '长度位置
        Dim DataPst As Integer          '数据位置
        Dim chkPst As Integer           '校验位置
    End Structure
    ''' <summary>
    ''' Each position is -1 until the first piece of that kind is appended; later pieces of the same
    ''' kind do not move it.
    ''' </summary>
    Private pCT As MyType

    ''' <summary>
    ''' When gGetArrayLen gives -1 the buffer is treated as empty and the item is placed from index
    ''' 0. Otherwise the item starts at the reported index and the new upper bound is that index
    ''' plus UBound(mItem); for example, a reported 3 and a 2-byte item fill indexes 3 and 4.
    ''' </summary>
    Sub addBits(ByVal mCpt As eCmdPstType, ByVal mItem() As Byte)
        Dim preLen As Integer = gGetArrayLen(pBit)
        Dim curIndex As Integer
        If preLen = -1 Then
            preLen = UBound(mItem)
            curIndex = 0
        Else
            curIndex = preLen
            preLen = preLen + UBound(mItem)
        End If

        With pCT
            Select Case mCpt
                Case eCmdPstType.Code_CmdPstType
                    If .CodePst < 0 Then .CodePst = curIndex
                Case eCmdPstType.Len_CmdPstType
                    If .LenPst < 0 Then .LenPst = curIndex
                Case eCmdPstType.Header_CmdPstType
                    If .HeaderPst < 0 Then .HeaderPst = curIndex
                Case eCmdPstType.Data_CmdPstType
                    If .DataPst < 0 Then .DataPst = curIndex
                Case eCmdPstType.Check_CmdPstType
                    If .chkPst < 0 Then .chkPst = curIndex
            End Select
        End With

        ReDim Preserve pBit(preLen)
        Dim i As Integer
        For i = 0 To UBound(mItem)
            pBit(curIndex + i) = mItem(i)
        Next

    End Sub
    ''' <summary>
    ''' An empty source is ignored. The copy starts at the source's LBound, so arrays whose bounds
    ''' do not start at 0 are still copied in full.
    ''' </summary>
    Sub addBytes(ByVal mCpt As eCmdPstType, ByRef mBit() As Byte)
        Dim preLen As Integer
        Dim curIndex As Integer
        Dim mbitLen As Integer = gGetArrayLen(mBit)
        If mbitLen = -1 Then Exit Sub
        preLen = gGetArrayLen(pBit)
        If preLen = -1 Then
            preLen = UBound(mBit)
            curIndex = 0
        Else
            curIndex = preLen
            preLen = preLen + UBound(mBit)
        End If

        With pCT
            Select Case mCpt
                Case eCmdPstType.Code_CmdPstType
                    If .CodePst < 0 Then .CodePst = curIndex
                Case eCmdPstType.Len_CmdPstType
                    If .LenPst < 0 Then .LenPst = curIndex
                Case eCmdPstType.Header_CmdPstType
                    If .HeaderPst < 0 Then .HeaderPst = curIndex
                Case eCmdPstType.Data_CmdPstType
                    If .DataPst < 0 Then .DataPst = curIndex
                Case eCmdPstType.Check_CmdPstType
                    If .chkPst < 0 Then .chkPst = curIndex
            End Select
        End With

        ReDim Preserve pBit(preLen)
        Dim i As Integer
        If mbitLen = 1 Then
            pBit(curIndex) = mBit(LBound(mBit))
        Else
            Dim StartChar As Integer
            Dim TotalChar As Integer
            StartChar = LBound(mBit)
            TotalChar = UBound(mBit) - LBound(mBit) + 1
            For i = 0 To TotalChar - 1
                pBit(curIndex + i) = mBit(StartChar + i)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends mLen bytes taken from mBit starting at mIndex. If mBit has a single element, only
    ''' that byte is written and any other new slots stay zero.
    ''' </summary>
    Sub addBytes_new(ByVal mCpt As eCmdPstType, ByRef mBit() As Byte, ByVal mIndex As Integer, ByVal mLen As Integer)
        Dim preLen As Integer
        Dim curIndex As Integer
        Dim mbitLen As Integer = gGetArrayLen(mBit)
        If mbitLen = -1 Then Exit Sub
        preLen = gGetArrayLen(pBit)
        If preLen = -1 Then
            preLen = mLen - 1
            curIndex = 0
        Else
            curIndex = preLen
            preLen = preLen + mLen - 1
        End If

        With pCT
            Select Case mCpt
                Case eCmdPstType.Code_CmdPstType
                    If .CodePst < 0 Then .CodePst = curIndex
                Case eCmdPstType.Len_CmdPstType
                    If .LenPst < 0 Then .LenPst = curIndex
                Case eCmdPstType.Header_CmdPstType
                    If .HeaderPst < 0 Then .HeaderPst = curIndex
                Case eCmdPstType.Data_CmdPstType
                    If .DataPst < 0 Then .DataPst = curIndex
                Case eCmdPstType.Check_CmdPstType
                    If .chkPst < 0 Then .chkPst = curIndex
            End Select
        End With

        ReDim Preserve pBit(preLen)
        Dim i As Integer
        If mbitLen = 1 Then
            pBit(curIndex) = mBit(LBound(mBit))
        Else
            For i = 0 To (mLen - 1)
                pBit(curIndex + i) = mBit(mIndex + i)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Writes a one-byte length counting the bytes after the length byte up to, but not including,
    ''' the last byte. For example, 10 bytes with LenPst 2 gives 9 - 1 - 2 = 6.
    ''' </summary>
    Sub LenCacl_liu()
        If pCT.LenPst < 0 Then
            gMsgErr("Lenght position donot define!", "Error")
        Else
            Dim lv As Integer
            lv = UBound(pBit) - 1 - pCT.LenPst
            pBit(pCT.LenPst) = lv Mod 256
        End If
    End Sub

    ''' <summary>
    ''' Writes a two-byte length, high byte first. For example, UBound 20 with LenPst 3 gives 20 - 2
    ''' - 3 - 1 = 14, stored as 0 and 14.
    ''' </summary>
    Sub LenCacl_RCU_Para()
        If pCT.LenPst < 0 Then
            gMsgErr("Lenght position donot define!", "Error")
        Else
            Dim lv As Integer
            lv = UBound(pBit) - 2 - pCT.LenPst - 1
            pBit(pCT.LenPst) = lv \ 256
            pBit(pCT.LenPst + 1) = lv Mod 256
        End If
    End Sub

    ''' <summary>
    ''' The value is the total byte count minus 4 whatever LenPst is, stored high byte first. For
    ''' example, 30 bytes gives 26.
    ''' </summary>
    Sub LenCacl_IpsConfig()
        If pCT.LenPst < 0 Then
            gMsgErr("Lenght position donot define!", "Error")
        Else
            Dim lv As Integer
            lv = UBound(pBit) + 1 - 4
            pBit(pCT.LenPst) = lv \ 256
            pBit(pCT.LenPst + 1) = lv Mod 256
        End If
    End Sub

    ''' <summary>
    ''' Counts from the length field to the end and stores the low byte first. For example, 12 bytes
    ''' with LenPst 4 gives 8, stored as 8 and 0.
    ''' </summary>
    Sub LenCacl()
        Dim lv As Integer
        If pCT.LenPst < 0 Then
            gMsgErr("Lenght position donot define!", "Error")
        Else
            lv = UBound(pBit) + 1 - pCT.LenPst
            pBit(pCT.LenPst) = lv Mod 256
            pBit(pCT.LenPst + 1) = lv \ 256
        End If
    End Sub

    ''' <summary>
    ''' Runs a table-driven 16-bit CRC over bytes 2 through UBound - 2. Each step shifts the
    ''' register left one byte, XORs the outgoing high byte with the data byte, and XORs in the
    ''' table entry at that index, parsed from hex. The result is stored high byte first at chkPst
    ''' and the byte after it.
    ''' </summary>
    Sub gCRC_IpsConfig(ByRef mStrAry() As String)
        Dim CRCReg As Long = 0
        Dim mBit As Byte
        Dim Cval As Byte
        Dim k As Integer
        Dim crcBit As Long

        For k = 2 To (UBound(pBit) - 2) Step 1  'crcValue不参与CRC校验
            mBit = CRCReg \ 256 Mod 256
            CRCReg = (CRCReg Mod 256) * 256
            Cval = mBit Xor (pBit(k))
            crcBit = gHexToLong(mStrAry(Cval))
            CRCReg = CRCReg Xor crcBit
        Next

        pBit(pCT.chkPst) = CRCReg \ 256
        pBit(pCT.chkPst + 1) = CRCReg Mod 256
    End Sub

    ''' <summary>
    ''' If no check byte exists yet, a zero byte is appended first, so it is zero when gXOR_Cacl
    ''' reads the buffer.
    ''' </summary>
    Sub Check_Xor(Optional ByVal pstStart As Integer = 0)
        If pCT.chkPst < 0 Then addBits(eCmdPstType.Check_CmdPstType, New Byte() {0})
        pBit(pCT.chkPst) = gXOR_Cacl(pBit, pstStart)
    End Sub

    ''' <summary>
    ''' Adds modulo 256; for example, a check byte of 250 plus 10 becomes 4.
    ''' </summary>
    Sub CheckBit_AddValue(ByVal mValue As Byte)
        Dim tmpValue As Integer
        If pCT.chkPst < 0 Then addBits(eCmdPstType.Check_CmdPstType, New Byte() {0})
        tmpValue = CInt(pBit(pCT.chkPst)) + mValue
        pBit(pCT.chkPst) = tmpValue Mod 256
    End Sub

    ''' <summary>
    ''' Inverts every bit of the check byte; for example, 15 becomes 240.
    ''' </summary>
    Sub CheckBit_Reverse()
        If pCT.chkPst < 0 Then addBits(eCmdPstType.Check_CmdPstType, New Byte() {0})
        pBit(pCT.chkPst) = Not pBit(pCT.chkPst)
    End Sub

    ''' <summary>
    ''' mBit is replaced with a new array of the same size as the buffer, so the caller gets a copy
    ''' rather than pBit itself.
    ''' </summary>
    Sub GetCmdBits(ByRef mBit() As Byte)
        Dim ub As Integer
        ub = UBound(pBit)
        ReDim mBit(ub)
        Dim i As Integer
        For i = 0 To ub
            mBit(i) = pBit(i)
        Next
    End Sub

    Sub New()
        With pCT
            .chkPst = -1
            .CodePst = -1
            .DataPst = -1
            .HeaderPst = -1
            .LenPst = -1
        End With
    End Sub

End Class
