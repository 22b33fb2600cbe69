''' <summary>
''' The About box: the splash screen with the program's version.
''' </summary>
Public Class About
    Inherits Splash

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About General File Merge"
        Label1.Text = "General File Merge " & GetType(About).Assembly.GetName().Version.ToString(3)
    End Sub

End Class
