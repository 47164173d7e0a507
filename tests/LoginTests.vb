''' <summary>
''' Tests of login and logout from the main window. Each test starts the program with service 21
''' through Ui.StartMain and answers the login form with an action registered through Ui.OnShow. It
''' then clicks menus and checks which menus and toolbar buttons are enabled and whether Ui.ConvBD
''' finds the update window. Refused logins leave the login form open, while ADMIN and SUPORTE open
''' the update window. The constructor resets Ui and reruns the database setup, so every test starts
''' from the same rows.
''' </summary>
Public Class LoginTests
    Public Sub New()
        Ui.Reset()
        Ui.Setup()
    End Sub

    <Fact>
    Public Sub LoginRefusesMissingFieldsWrongPasswordAndLevelOne()
        Dim stillOpen As New List(Of Boolean)
        Ui.StartMain("21", Sub(m)
                               Ui.OnShow(Of ATU_Login)(Sub(f)
                                                           ' The clicks come in order: empty user, then a user
                                                           ' without a password, then a wrong password. The
                                                           ' first two give the missing-field prompts; the
                                                           ' wrong password adds no prompt and the form stays
                                                           ' open.
                                                           f.cmdLogin.PerformClick()
                                                           f.txUserID.Text = "ADMIN"
                                                           f.cmdLogin.PerformClick()
                                                           f.txUserPWD.Text = "errada"
                                                           f.cmdLogin.PerformClick()
                                                           stillOpen.Add(Not f.IsDisposed)
                                                           ' CONSULTA has the right password, but its level is
                                                           ' refused with the privilege prompt, and the form is
                                                           ' still not closed.
                                                           f.txUserID.Text = "CONSULTA"
                                                           f.txUserPWD.Text = "consulta"
                                                           f.cmdLogin.PerformClick()
                                                           stillOpen.Add(Not f.IsDisposed)
                                                       End Sub)
                               ' The first File entry opens the login form, and the action above
                               ' runs while it waits. After the refusals, the operation menu, the
                               ' second File entry and the update window stay unavailable.
                               m.mnuArqOpc(0).PerformClick()
                               Assert.False(m.mnuOperacao.Enabled Or m.mnuArqOpc(1).Enabled)
                               Assert.Null(Ui.ConvBD(m))
                           End Sub)
        Assert.Equal({"Falta Identificação do usuário!", "Falta Senha do usuário!", "Usuário não tem privilégio para executar atualização do Sistema!"}, Ui.Prompts)
        Assert.Equal({True, True}, stillOpen)
    End Sub

    <Theory>
    <InlineData("ADMIN", "admin")>
    <InlineData("SUPORTE", "suporte")>
    Public Sub LevelZeroAndTwoUnlockTheMenusAndOpenTheUpdateWindow(ByVal user As String, ByVal password As String)
        Ui.StartMain("21", Sub(m)
                               Ui.Login(m, user, password)
                               ' A successful login enables the operation menu, the second File
                               ' entry and the ATUALIZA button, and disables the Login entry.
                               Assert.True(m.mnuOperacao.Enabled And m.mnuArqOpc(1).Enabled And m.Toolbar1.Buttons("ATUALIZA").Enabled)
                               Assert.False(m.mnuArqOpc(0).Enabled)
                               Dim f As ATU_ConvBD = Ui.ConvBD(m)
                               ' The label values come from the default setup: the service given
                               ' at start, version 770 and a PostgreSQL database.
                               Assert.Equal({"21", "770", "POSTGRESQL"}, {f.lblServPack.Caption, f.lblBDVersao.Caption, f.lblTpBanco.Caption})
                               Assert.True(f.cmdAtualiza.Enabled)
                           End Sub)
        Assert.Empty(Ui.Prompts)
    End Sub

    <Fact>
    Public Sub LogoutClosesTheUpdateWindowAndTheConnectionAndLoginAgainUpdates()
        Ui.StartMain("21", Sub(m)
                               Ui.Login(m, "ADMIN", "admin")
                               ' Toolbar item 2 logs out. It closes the update window, sets the
                               ' connection to Nothing and returns the menus to their logged-out
                               ' state.
                               m.Toolbar1_Control.Items(2).PerformClick()
                               Assert.Null(Ui.ConvBD(m))
                               Assert.Null(DBAtuLib.HCNX.Cnx)
                               Assert.False(m.mnuOperacao.Enabled Or m.mnuArqOpc(1).Enabled)
                               Assert.True(m.mnuArqOpc(0).Enabled)
                               ' A second login in the same run must give a working update window
                               ' again. Its Atualiza applies 21, which is checked after Main
                               ' returns.
                               Ui.Login(m, "ADMIN", "admin")
                               Ui.ConvBD(m).cmdAtualiza.PerformClick()
                               Assert.Equal("Concluido com sucesso!", Ui.ConvBD(m).stBar.Panels(1).Text)
                           End Sub)
        Assert.Equal(21, CInt(Ui.Scalar("SELECT ctlUltimoServico FROM CR_CONTROLE")))
    End Sub

    <Fact>
    Public Sub SairButtonsOfLoginAndUpdateWindowCloseThem()
        Ui.StartMain("21", Sub(m)
                               ' Sair on the login form closes it without logging in. No
                               ' connection opens, the menus stay off, and no message box appears.
                               Ui.OnShow(Of ATU_Login)(Sub(f) Ui.ClickSair(f.CRTBAR1))
                               m.mnuArqOpc(0).PerformClick()
                               Assert.False(DBAtuLib.HCNX.BDAberto)
                               Assert.False(m.mnuOperacao.Enabled)
                               Ui.Login(m, "ADMIN", "admin")
                               ' ClickSair clicks the first item of the ToolStrip inside the
                               ' window's CRTBAR.
                               Ui.ClickSair(Ui.ConvBD(m).CRTBAR1)
                               Assert.Null(Ui.ConvBD(m))
                           End Sub)
        Assert.Empty(Ui.Prompts)
    End Sub
End Class
