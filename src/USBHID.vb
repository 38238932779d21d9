Imports System.Runtime.InteropServices

''' <summary>
''' Finds the adapter among the HID devices and carries its 65-byte reports: byte 0 is the report
''' ID (0), bytes 1 to 64 the frame, zero-padded. Built on the Win32 declarations in modCommon.
''' </summary>
Public Module USBHID

    Public Const VendorID As Short = &H483
    Public Const ProductID As Short = &H5750
    Public Const ReportLength As Integer = 65

    Private WriteHandle As Integer
    Private ReadHandle As Integer
    Private EventObject As Integer
    Private HIDOverlapped As OVERLAPPED

    ''' <summary>
    ''' Walks the HID interfaces and keeps the one whose VendorID and ProductID match. Any handles
    ''' from an earlier call are closed first, so each form may call this again to reopen.
    ''' </summary>
    Public Function FindTheHid() As Boolean
        Dim HidGuid As Guid
        Dim Security As SECURITY_ATTRIBUTES
        Dim InterfaceData As SP_DEVICE_INTERFACE_DATA
        Dim Attributes As HIDD_ATTRIBUTES
        Dim DeviceInfoSet As Integer
        Dim MemberIndex As Integer = 0
        Dim Needed As Integer
        Dim DevicePath As String
        Dim Handle As Integer

        CloseHandles()
        Security.nLength = Marshal.SizeOf(Security)
        HidD_GetHidGuid(HidGuid)
        DeviceInfoSet = SetupDiGetClassDevs(HidGuid, "", 0, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
        Do
            InterfaceData.cbSize = Marshal.SizeOf(InterfaceData)
            If SetupDiEnumDeviceInterfaces(DeviceInfoSet, 0, HidGuid, MemberIndex, InterfaceData) = 0 Then Exit Do
            MemberIndex += 1

            ' The first call only asks for the size. The path follows the 4-byte cbSize field.
            SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, InterfaceData, Nothing, 0, Needed, 0)
            Dim Detail(Needed - 1) As Byte
            Detail(0) = 5
            If SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, InterfaceData, Detail, Needed, Needed, 0) = 0 Then Continue Do
            DevicePath = System.Text.Encoding.ASCII.GetString(Detail, 4, Needed - 4).TrimEnd(Chr(0))

            Handle = CreateFile(DevicePath, GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, Security, OPEN_EXISTING, 0, 0)
            If Handle = -1 Then Continue Do
            Attributes.Size = Marshal.SizeOf(Attributes)
            If HidD_GetAttributes(Handle, Attributes) <> 0 AndAlso Attributes.VendorID = VendorID AndAlso Attributes.ProductID = ProductID Then
                WriteHandle = Handle
                ReadHandle = CreateFile(DevicePath, GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, Security, OPEN_EXISTING, FILE_FLAG_OVERLAPPED, 0)
                EventObject = CreateEvent(Security, 1, 1, "")
                HIDOverlapped.hEvent = EventObject
                Exit Do
            End If
            CloseHandle(Handle)
        Loop
        SetupDiDestroyDeviceInfoList(DeviceInfoSet)
        Return WriteHandle <> 0
    End Function

    Private Sub CloseHandles()
        If WriteHandle <> 0 Then CloseHandle(WriteHandle)
        If ReadHandle <> 0 Then CloseHandle(ReadHandle)
        If EventObject <> 0 Then CloseHandle(EventObject)
        WriteHandle = 0
        ReadHandle = 0
        EventObject = 0
    End Sub

    ''' <summary>
    ''' Sends one frame of at most 64 bytes as one output report.
    ''' </summary>
    Public Function WriteReport(ByVal mByte() As Byte) As Boolean
        Dim Report(ReportLength - 1) As Byte
        Dim Written As Integer
        Array.Copy(mByte, 0, Report, 1, Math.Min(mByte.Length, ReportLength - 1))
        Return WriteFile(WriteHandle, Report(0), ReportLength, Written, 0) <> 0
    End Function

    ''' <summary>
    ''' Fills mByte, resized to 65 bytes, with the next input report. It waits at most gUsbWaitMs
    ''' milliseconds and returns False when none came.
    ''' </summary>
    Public Function ReadReport(ByRef mByte() As Byte) As Boolean
        Dim Read As Integer
        ReDim mByte(ReportLength - 1)
        ResetEvent(EventObject)
        ReadFile(ReadHandle, mByte(0), ReportLength, Read, HIDOverlapped)
        If WaitForSingleObject(EventObject, gUsbWaitMs) = WAIT_OBJECT_0 Then Return True
        CancelIo(ReadHandle)
        Return False
    End Function

End Module
