''' <summary>
''' Shows the running assembly's version in the version label on load.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version " & GetType(frmAbout).Assembly.GetName().Version.ToString()
    End Sub
End Class
