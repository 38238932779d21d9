''' <summary>
''' Holds one page's number and type together with a Collection of four sections. The constructor
''' creates the sections with zero types, zero split and empty captions. Because it is a VB
''' Collection, the sections are reached at indexes 1 to 4.
''' </summary>
Public Class clsTFTpage
    Public pPageIndex As Integer               '页面编号 （0~41）
    Public pPageType As ePageType            '页面类型
    Public pSetnCllt As Collection            '设置集合

    ''' <summary>
    ''' Only the split, caption and section-type fields are set here; the main type, dimming, font
    ''' sizes, image strings and indexes keep their defaults of zero or Nothing.
    ''' </summary>
    Sub New()
        pSetnCllt = New Collection
        Dim pSection As clsTFTsection
        Dim i As Integer
        For i = 1 To 4
            pSection = New clsTFTsection
            With pSection
                .pSplit = 0
                .pCaptionAText = ""
                .pCaptionAType = 0
                .pSectionAType = 0
                .pCaptionBText = ""
                .pCaptionBType = 0
                .pSectionBType = 0
            End With
            pSetnCllt.Add(pSection)
        Next

    End Sub

    Private Sub Finalize()
        pSetnCllt.Clear()
        pSetnCllt = Nothing
    End Sub

End Class
