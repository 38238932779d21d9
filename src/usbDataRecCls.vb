''' <summary>
''' One frame read from the adapter. It stays in the list until the monitor has shown it and
''' ReceivByteArray has handled it.
''' </summary>
Public Class usbDataRecCls
    Public DataByte() As Byte
    Public Showed_ As Boolean
    Public Handled_ As Boolean
End Class
