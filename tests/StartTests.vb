Imports Microsoft.Win32

''' <summary>
''' Tests of start-up: the parameters form that takes the service number and the dictionary flag,
''' and the install-folder check that can end the program before the main window opens.
''' </summary>
Public Class StartTests
    Public Sub New()
        Ui.Reset()
    End Sub

    <Fact>
    Public Sub ParametrosRefusesBadNumbersThenMainWindowOpensWithLoginAndSairOnly()
        Dim mainSeen As Boolean
        Ui.OnShow(Of ATU_Parametros)(Sub(f)
                                         ' The texts are tried in order on the same form. "abc"
                                         ' and "" are refused as not a number, and "1" is below
                                         ' the range 2 to 999. " 21" is accepted despite its
                                         ' leading space, which closes the form.
                                         For Each nro In {"abc", "", "1", " 21"}
                                             f.txNroServico.Text = nro
                                             f.cmdContinue.PerformClick()
                                         Next
                                     End Sub)
        Ui.OnShow(Of MDIDBAtuMgr)(Sub(m)
                                      mainSeen = True
                                      ' Before login, only Login and Sair are enabled, in both the
                                      ' File menu and the toolbar.
                                      Assert.True(m.mnuArqOpc(0).Enabled And m.mnuArqOpc(3).Enabled)
                                      Assert.True(m.Toolbar1.Buttons("LOGIN").Enabled And m.Toolbar1.Buttons("SAI").Enabled)
                                      Assert.False(m.mnuArqOpc(1).Enabled Or m.mnuOperacao.Enabled)
                                      Assert.False(m.Toolbar1.Buttons("LOGOUT").Enabled Or m.Toolbar1.Buttons("ATUALIZA").Enabled)
                                  End Sub)
        Ui.Run(AddressOf DBMAIN.Main)
        Assert.True(mainSeen)
        Assert.Equal({"Número do Serviço faltando ou inválido!", "Número do Serviço faltando ou inválido!", "Número do Serviço deve estar entre 2 e 999!"}, Ui.Prompts)
        ' The accepted number and the unchecked box stay in the global start-up values after Main
        ' returns.
        Assert.Equal(21, DBAtuLib.I_iNroServico)
        Assert.False(DBAtuLib.I_fAtualizaDicion)
    End Sub

    <Fact>
    Public Sub ParametrosWithDictionaryBoxSetsTheFlag()
        Ui.OnShow(Of ATU_Parametros)(Sub(f)
                                         f.txNroServico.Text = "614"
                                         f.chkAtualizaDicionario.Value = 1
                                         f.cmdContinue.PerformClick()
                                     End Sub)
        ' The main window closes at once through its Sair entry so that Main returns.
        Ui.OnShow(Of MDIDBAtuMgr)(Sub(m) m.mnuArqOpc(3).PerformClick())
        Ui.Run(AddressOf DBMAIN.Main)
        Assert.Equal(614, DBAtuLib.I_iNroServico)
        Assert.True(DBAtuLib.I_fAtualizaDicion)
    End Sub

    <Fact>
    Public Sub ParametrosSairEndsTheProgram()
        Dim mainSeen As Boolean
        ' Sair on the parameters form ends Main before the main window opens and leaves the
        ' command value empty.
        Ui.OnShow(Of ATU_Parametros)(Sub(f) Ui.ClickSair(f.CRTBAR1))
        Ui.OnShow(Of MDIDBAtuMgr)(Sub(m) mainSeen = True)
        Ui.Run(AddressOf DBMAIN.Main)
        Assert.False(mainSeen)
        Assert.Equal("", DBAtuLib.I_sCommand)
    End Sub

    <Fact>
    Public Sub WithoutAReadableInstallFolderTheProgramSaysSoAndEnds()
        Dim mainSeen As Boolean
        ' The install folder value is first deleted, then replaced by a multi-string value. The
        ' saved value is written back in Finally.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Humanus\8.0\Aplicativo")
            Dim saved As Object = key.GetValue("DirSistema")
            Try
                key.DeleteValue("DirSistema", False)
                Ui.StartMain("21", Sub(m) mainSeen = True)
                ' A value that is not a string can't be read as the folder.
                key.SetValue("DirSistema", New String() {"/opt/humanus"})
                Ui.StartMain("21", Sub(m) mainSeen = True)
            Finally
                key.SetValue("DirSistema", saved)
            End Try
        End Using
        Assert.False(mainSeen)
        ' Neither run reaches the main window. The missing value gives the not-installed message,
        ' the unreadable one a message starting with "(13)-", and both use the start-up title.
        Assert.Equal("Versão 8.0 do Humanus não está instalada!", Ui.Prompts(0))
        Assert.StartsWith("(13)-", Ui.Prompts(1))
        Assert.Equal({"Inicialização", "Inicialização"}, Ui.Titles)
    End Sub
End Class
