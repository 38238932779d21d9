Public Class DeviceRecCls
    ''' <summary>
    ''' All fields are Byte, so each value stays within 0 to 255.
    ''' </summary>
    Public Addr_ As Byte
    Public Status_ As Byte     '1--normal, 0--absent
    Public Type_ As Byte      '1 for output  12 for input    2 for ripv2.0
    Public Group_0_7 As Byte
    Public Group_8_15 As Byte    '测试用，实际bit7为ripv2.0,v1.0不用
    Public Scene_ As Byte
End Class
