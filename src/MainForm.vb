''' <summary>
''' Shows the login window as a modal dialog as soon as the main window loads.
''' </summary>
Public Class MainForm
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoginForm.ShowDialog()
    End Sub
End Class
