''' <summary>
''' Shows the program's name and version from its own assembly information.
''' </summary>
Public Class AboutFrm

    Private Sub AboutFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim info As New ApplicationServices.AssemblyInfo(GetType(AboutFrm).Assembly)
        lblName.Text = info.ProductName
        lblVersion.Text = "Version " & info.Version.ToString
    End Sub

End Class
