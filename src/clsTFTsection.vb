''' <summary>
''' Holds the settings for one page section, which is split into areas A and B. Each area has a
''' section type, caption type, caption text, font size, and two image strings with matching
''' indexes. The section also carries shared caption images, a split value, a main-control type and
''' dimming compensation.
''' </summary>
Public Class clsTFTsection
    Public pSectionAType As Integer
    Public pCaptionAType As Integer
    Public pCaptionAText As String
    Public pSplit As Integer
    Public pSectionBType As Integer
    Public pCaptionBType As Integer
    Public pCaptionBText As String
    Public pSecMainType As Integer                  '主控类型
    Public pSecDimming As Integer                   '调光补偿
    Public pSecA1ImgDataStr As String
    Public pSecA2ImgDataStr As String
    Public pSecB1ImgDataStr As String
    Public pSecB2ImgDataStr As String
    Public pSecAFontSize As Integer                 '区域A大小 0-8
    Public pSecBFontSize As Integer                 '区域B大小 0-8
    Public pSec1CapImgDataStr As String
    Public pSec2CapImgDataStr As String
    Public pSecA1ImgIndex As Integer
    Public pSecB1ImgIndex As Integer
    Public pSecA2ImgIndex As Integer
    Public pSecB2ImgIndex As Integer
    Public pCaptionA_Index As Byte
    Public pCaptionB_Index As Byte
End Class
