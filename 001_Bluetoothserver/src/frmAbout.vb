''' <summary>
''' Fills the About dialog's caption and labels when the form loads, taking each value from one
''' AssemblyInfo instance and prefixing the caption with "About" and the version with "Version".
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim asmInfo As New AssemblyInfo
        Me.Text = "About " & asmInfo.Title
        lblTitle.Text = asmInfo.Product
        lblVersion.Text = "Version " & asmInfo.Version
        lblCopyright.Text = asmInfo.Copyright
        lblCompany.Text = asmInfo.Company
        lblDescription.Text = asmInfo.Description
    End Sub
End Class
