' Declares the Windows SetupAPI, kernel32 and hid.dll calls and the structures they take, for
' finding, opening, reading and writing HID devices, along with a message-pumping wait helper and
' fields shared across the program. The declarations cover the usual steps: get the HID interface
' GUID, list present interfaces with the SetupDi calls, read each interface's detail path, open it
' with CreateFile, then query its attributes and capabilities. Handles and pointers are all
' declared As Integer, so these signatures pass 32-bit values. The structures are passed ByRef, so
' their field order and types set the native layout.
Option Explicit On
Imports System
Imports System.IO
Imports System.Threading
Imports System.Math

Module modCommon

#Region "HID Communication"

#Region "setupapi"
    Declare Function SetupDiCreateDeviceInfoList Lib "setupapi.dll" (ByRef ClassGuid As Guid, ByVal hwndParent As Integer) As Integer
    ''' <summary>
    ''' Calls the ANSI entry point. With the DIGCF flags below it returns a device-information set
    ''' holding the present devices that expose interfaces of the given class GUID; that set is
    ''' released with SetupDiDestroyDeviceInfoList.
    ''' </summary>
    Declare Function SetupDiGetClassDevs Lib "setupapi.dll" Alias "SetupDiGetClassDevsA" (ByRef ClassGuid As Guid, ByVal Enumerator As String, ByVal hwndParent As Integer, ByVal Flags As Integer) As Integer
    Declare Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" (ByVal DeviceInfoSet As Integer, ByVal DeviceInfoData As Integer, ByRef InterfaceClassGuid As Guid, ByVal MemberIndex As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Integer
    ''' <summary>
    ''' The detail is written into a raw byte array rather than a structure, because the device path
    ''' that follows cbSize has variable length; RequiredSize reports how big that array must be.
    ''' </summary>
    Declare Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal DeviceInfoSet As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData() As Byte, ByVal DeviceInterfaceDetailDataSize As Integer, ByRef RequiredSize As Integer, ByVal DeviceInfoData As Integer) As Integer
    Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" (ByVal DeviceInfoSet As Integer) As Integer
    ''' <summary>
    ''' Combined with Or: DIGCF_PRESENT keeps only attached devices and DIGCF_DEVICEINTERFACE treats
    ''' the GUID as an interface class.
    ''' </summary>
    Public Const DIGCF_PRESENT = &H2
    Public Const DIGCF_DEVICEINTERFACE = &H10
#End Region

#Region "Kernel32"
    ''' <summary>
    ''' Three overloads of one native copy routine; VB picks one by the argument types. The second
    ''' takes src ByVal as an Integer, so that value is used as the address to copy from.
    ''' </summary>
    Declare Function RtlMoveMemory Lib "kernel32" (ByRef dest As Byte, ByRef src As Integer, ByVal count As Integer) As Integer
    Declare Function RtlMoveMemory Lib "kernel32" (ByRef dest As Integer, ByVal src As Integer, ByVal count As Integer) As Integer
    Declare Function RtlMoveMemory Lib "kernel32" (ByRef dest As Byte, ByRef src As SP_DEVICE_INTERFACE_DETAIL_DATA, ByVal count As Integer) As Integer
    Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' WaitForSingleObject returns this when the interval ends before the handle is signalled, and
    ''' WAIT_OBJECT_0 when it is signalled.
    ''' </summary>
    Public Const WAIT_TIMEOUT = &H102&
    Public Const WAIT_OBJECT_0 = ((0) + 0)
    Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Declare Function CreateEvent Lib "kernel32" Alias "CreateEventA" (ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal bManualReset As Integer, ByVal bInitialState As Integer, ByVal lpName As String) As Integer
    Declare Function ResetEvent Lib "kernel32" (ByVal hEvent As Integer) As Integer
    Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    ''' <summary>
    ''' lpBuffer is passed as the first element of a byte array, which gives the native call that
    ''' array's address, so the array must hold at least nNumberOfBytesToRead bytes.
    ''' </summary>
    Declare Function ReadFile Lib "kernel32" (ByVal hFile As Integer, ByRef lpBuffer As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByRef lpOverlapped As OVERLAPPED) As Integer
    ''' <summary>
    ''' Unlike ReadFile, the overlapped argument is a plain Integer, so callers pass either an
    ''' address or 0.
    ''' </summary>
    Declare Function WriteFile Lib "kernel32" (ByVal hFile As Integer, ByRef lpBuffer As Byte, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As Integer) As Integer
    Declare Function CancelIo Lib "kernel32" (ByVal hFile As Integer) As Integer
    ''' <summary>
    ''' On a handle opened with this flag, ReadFile can return before data arrives; completion then
    ''' signals OVERLAPPED.hEvent, which is waited on with WaitForSingleObject and abandoned with
    ''' CancelIo.
    ''' </summary>
    Public Const FILE_FLAG_OVERLAPPED = &H40000000
    Public Const FILE_SHARE_READ = &H1
    Public Const FILE_SHARE_WRITE = &H2
    ''' <summary>
    ''' Or-ed with GENERIC_WRITE to open a device for both directions.
    ''' </summary>
    Public Const GENERIC_READ = &H80000000
    Public Const GENERIC_WRITE = &H40000000
    Public Const OPEN_EXISTING = &H3
    Declare Function lstrcpy Lib "kernel32" Alias "lstrcpyA" (ByVal dest As String, ByVal source As Integer) As String
    ''' <summary>
    ''' Both take the address of an ANSI string as an Integer; lstrlen gives its length, lstrcpy
    ''' copies it into dest.
    ''' </summary>
    Declare Function lstrlen Lib "kernel32" Alias "lstrlenA" (ByVal source As Integer) As Integer
    Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (ByVal dwFlags As Integer, ByVal lpSource As Integer, ByVal dwMessageId As Integer, ByVal dwLanguageZId As Integer, ByVal ByvallpBuffer As String, ByVal nSize As Integer, ByVal Arguments As Integer) As Integer
    Public Const FORMAT_MESSAGE_FROM_SYSTEM = &H1000
    Public Const SPEED = 299792458
#End Region

#Region "hid"
    Declare Function HidD_GetHidGuid Lib "hid.dll" (ByRef HidGuid As Guid) As Integer
    Declare Function HidD_GetPreparsedData Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef PreparsedData As Integer) As Integer
    Declare Function HidD_FreePreparsedData Lib "hid.dll" (ByVal PreparsedData As Integer) As Integer
    Declare Function HidD_GetAttributes Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef Attributes As HIDD_ATTRIBUTES) As Integer
    Declare Function HidP_GetCaps Lib "hid.dll" (ByVal PreparsedData As Integer, ByRef Capabilities As HIDP_CAPS) As Integer
    ''' <summary>
    ''' ValueCaps is the first byte of a caller-sized buffer and ValueCapsLength is in/out: the
    ''' entry count the buffer can hold in, the count filled out. ReportType takes HidP_Input,
    ''' HidP_Output or HidP_Feature.
    ''' </summary>
    Declare Function HidP_GetValueCaps Lib "hid.dll" (ByVal ReportType As Short, ByRef ValueCaps As Byte, ByRef ValueCapsLength As Short, ByVal PreparsedData As Integer) As Integer
    Public Const HidP_Input = 0
    Public Const HidP_Output = 1
    Public Const HidP_Feature = 2
#End Region

#Region "HID Structure"
    Structure NewGuid
        Dim data1 As Integer
        Dim data2 As Short
        Dim data3 As Short
        Dim data4() As Byte
    End Structure
    Structure SP_DEVINFO_DATA
        Dim cbSize As Integer
        Dim ClassGuid As Guid
        Dim DevInst As Integer
        Dim Reserved As Integer
    End Structure
    Structure SP_DEVICE_INTERFACE_DATA
        Dim cbSize As Integer
        Dim InterfaceClassGuid As Guid
        Dim Flags As Integer
        Dim Reserved As Integer
    End Structure
    ''' <summary>
    ''' Only the header is typed here; DevicePath is the first byte of the path, so the full path is
    ''' read from the byte buffer filled by SetupDiGetDeviceInterfaceDetail.
    ''' </summary>
    Structure SP_DEVICE_INTERFACE_DETAIL_DATA
        Dim cbSize As Integer
        Dim DevicePath As Byte
    End Structure
    Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure
    ''' <summary>
    ''' For overlapped reads, hEvent carries the event handle that is signalled when the read
    ''' completes.
    ''' </summary>
    Structure OVERLAPPED
        Dim Internal As Integer
        Dim InternalHigh As Integer
        Dim Offset As Integer
        Dim OffsetHigh As Integer
        Dim hEvent As Integer
    End Structure
    ''' <summary>
    ''' Size is expected to hold the structure's byte size before HidD_GetAttributes is called.
    ''' </summary>
    Structure HIDD_ATTRIBUTES
        Dim Size As Integer
        Dim VendorID As Short
        Dim ProductID As Short
        Dim VersionNumber As Short
    End Structure
    Structure HIDP_CAPS
        Dim Usage As Short
        Dim UsagePage As Short
        Dim InputReportByteLength As Short
        Dim OutputReportByteLength As Short
        Dim FeatureReportByteLength As Short
        ''' <summary>
        ''' Marshalled inline as 17 Shorts, so the fields after it land at fixed offsets.
        ''' </summary>
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=17)> Dim Reserved() As Short
        Dim NumberLinkCollectionNodes As Short
        Dim NumberInputButtonCaps As Short
        Dim NumberInputValueCaps As Short
        Dim NumberInputDataIndices As Short
        Dim NumberOutputButtonCaps As Short
        Dim NumberOutputValueCaps As Short
        Dim NumberOutputDataIndices As Short
        Dim NumberFeatureButtonCaps As Short
        Dim NumberFeatureValueCaps As Short
        Dim NumberFeatureDataIndices As Short
    End Structure
    Structure HidP_Value_Caps
        Dim UsagePage As Short
        Dim ReportID As Byte
        Dim IsAlias As Integer
        Dim BitField As Short
        Dim LinkCollection As Short
        Dim LinkUsage As Short
        Dim LinkUsagePage As Short
        Dim IsRange As Integer
        Dim IsStringRange As Integer
        Dim IsDesignatorRange As Integer
        Dim IsAbsolute As Integer
        Dim HasNull As Integer
        Dim Reserved As Byte
        Dim BitSize As Short
        Dim ReportCount As Short
        Dim Reserved2 As Short
        Dim Reserved3 As Short
        Dim Reserved4 As Short
        Dim Reserved5 As Short
        Dim Reserved6 As Short
        Dim LogicalMin As Integer
        Dim LogicalMax As Integer
        Dim PhysicalMin As Integer
        Dim PhysicalMax As Integer
        Dim UsageMin As Short
        Dim UsageMax As Short
        Dim StringMin As Short
        Dim StringMax As Short
        Dim DesignatorMin As Short
        Dim DesignatorMax As Short
        Dim DataIndexMin As Short
        Dim DataIndexMax As Short
    End Structure
#End Region
#End Region

    ''' <summary>
    ''' Waits at least d_ms milliseconds while keeping the UI responsive, then returns True every
    ''' time. E.g. bwait(50) loops until more than 50 ms have passed; a value of zero or less exits
    ''' after one pass.
    ''' </summary>
    Public Function bwait(ByVal d_ms As Double) As Boolean
        Dim d1 As Date
        Dim d2 As Date
        Dim c As TimeSpan
        ' Elapsed time is measured with the wall clock, so a change to the system time during the
        ' wait lengthens or shortens it.
        d1 = Now
        Do
            ' Runs queued window messages on each pass, so event handlers can run, and re-enter
            ' code, while the wait is in progress; the loop also keeps the CPU busy.
            System.Windows.Forms.Application.DoEvents()
            d2 = Now
            c = (d2 - d1)
            If (c.TotalMilliseconds > d_ms) Then Exit Do

        Loop
        bwait = True
    End Function

    ''' <summary>
    ''' Each array has five elements, indexes 0 to 4.
    ''' </summary>
    Public RightRef(4) As String, LeftRef(4) As String
    Public blnRefHave As Boolean = False
    ''' <summary>
    ''' Starts True, so no sweep counts as running until something sets it False.
    ''' </summary>
    Public blnStopSweep As Boolean = True
    Public dblExit3D As Boolean = False
    Public dblStep3D As Double
    Public nAcq As Integer
    Public tStart As DateTime
    Public fList, fLog As StreamWriter
    Public strRLData() As String
    Public srXML As StreamReader

    ''' <summary>
    ''' Start as one-element arrays holding an empty string rather than Nothing, so reading element
    ''' 0 or UBound works before any data is stored.
    ''' </summary>
    Public strLinRPData() As String = {""}
    Public strLinRLData() As String = {""}
    Public blnLinRPOK As Boolean = False
    Public blnLinRLOK As Boolean = False
    Public blnLinStop As Boolean = False


End Module
