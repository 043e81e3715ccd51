''' <summary>
''' Checks that showing the main form opens the login window with the version label filled in and
''' the login panel hidden and its button disabled, then closes the main form.
''' </summary>
Public Class StartTests
    <Fact>
    Sub MainFormOpensLoginWindowWithVersionAndLoginHidden()
        Dim Shown As Boolean = False
        Dim Main As MainForm = LoginWindow.Run(Sub(Login)
                                                   Shown = Login.Visible
                                                   Assert.Equal("Version : 1.0.0.0", Login.LblVersion.Text)
                                                   Assert.False(Login.PnlLogin.Visible)
                                                   Assert.False(Login.BtnLogin.Enabled)
                                               End Sub)
        ' Shown is captured inside the callback and checked only after Run returns, which rethrows
        ' any assertion that failed while the login window was open.
        Assert.True(Shown)
        Main.Close()
    End Sub
End Class
