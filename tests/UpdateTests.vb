''' <summary>
''' Tests of the update window's service checks and of Atualiza. Each test starts the program with a
''' service number and logs in as ADMIN to open the update window. Results are read from the
''' window's controls, the prompts Ui recorded, the last service stored in CR_CONTROLE and the lines
''' added to the audit file. cmdAlteraServico shows the parameters form again, so its action is
''' registered anew before each click. The constructor resets Ui and reruns the database setup,
''' which leaves 20 as the last service run.
''' </summary>
Public Class UpdateTests
    Public Sub New()
        Ui.Reset()
        Ui.Setup()
    End Sub

    ''' <summary>
    ''' With 20 as the last service, 20 itself is refused as already applied and 23 as skipping 21.
    ''' Each prompt appears twice: once at login and once on the change back.
    ''' </summary>
    <Theory>
    <InlineData("20", "O Banco de Dados já está atualizado por este serviço!")>
    <InlineData("23", "O Banco de Dados não está atualizado com o serviço de atualização anterior! - (Último serviço executado: 20 - Serviço atual: 23). Verifique com a área de TI.")>
    Public Sub UpdateWindowRefusesAppliedAndOutOfSequenceServices(ByVal servico As String, ByVal prompt As String)
        Ui.StartMain(servico, Sub(m)
                                  Ui.Login(m, "ADMIN", "admin")
                                  Dim f As ATU_ConvBD = Ui.ConvBD(m)
                                  Assert.False(f.cmdAtualiza.Enabled)
                                  ' A refused change after an accepted one turns Atualiza off again.
                                  For Each nro In {"21", servico}
                                      Ui.OnShow(Of ATU_Parametros)(Sub(p)
                                                                       p.txNroServico.Text = nro
                                                                       p.cmdContinue.PerformClick()
                                                                   End Sub)
                                      ' Changing to 21 gives no prompt because it follows 20. The
                                      ' change back repeats the refusal's prompt.
                                      f.cmdAlteraServico.PerformClick()
                                      Assert.Equal(nro = "21", f.cmdAtualiza.Enabled)
                                  Next
                              End Sub)
        Assert.Equal({prompt, prompt}, Ui.Prompts)
    End Sub

    <Fact>
    Public Sub UpdateWindowAcceptsServicesFrom500OutOfSequenceAndRefusesOtherVersions()
        ' 614 does not follow 20, yet it is accepted without a prompt, as services from 500 up
        ' are.
        Ui.StartMain("614", Sub(m)
                                Ui.Login(m, "ADMIN", "admin")
                                Assert.True(Ui.ConvBD(m).cmdAtualiza.Enabled)
                            End Sub)
        Assert.Empty(Ui.Prompts)
        ' Storing another version in CR_CONTROLE makes login refuse the database with a prompt
        ' that names that version.
        Ui.Scalar("UPDATE CR_CONTROLE SET ctlVersao = '760'")
        Ui.StartMain("21", Sub(m) Ui.Login(m, "ADMIN", "admin"))
        Assert.Equal({"Banco de Dados de versão anterior: 760. Deve ser convertido a partir do Gerenciador do Dicionário! "}, Ui.Prompts)
    End Sub

    <Fact>
    Public Sub AtualizaAppliesTheServiceThenChangeServiceRefusesItAndAppliesTheNext()
        ' The audit file may already hold lines from earlier runs. Its length is taken first so
        ' that only the lines added by this test are searched.
        Dim linhas As Integer = If(IO.File.Exists(CRAudit80.CRTrilhaAuditoria.CR_Arquivo), IO.File.ReadAllLines(CRAudit80.CRTrilhaAuditoria.CR_Arquivo).Length, 0)
        Ui.StartMain("21", Sub(m)
                               Ui.Login(m, "ADMIN", "admin")
                               Dim f As ATU_ConvBD = Ui.ConvBD(m)
                               f.cmdAtualiza.PerformClick()
                               Assert.Equal("Concluido com sucesso!", f.stBar.Panels(1).Text)
                               ' After applying, Atualiza is off and the database records 21 as
                               ' the last service.
                               Assert.False(f.cmdAtualiza.Enabled)
                               Assert.Equal(21, CInt(Ui.Scalar("SELECT ctlUltimoServico FROM CR_CONTROLE")))
                               ' 21 is now refused as already applied, which is the only prompt.
                               ' 22 is then accepted as the next service and shown in the label.
                               For Each nro In {"21", "22"}
                                   Ui.OnShow(Of ATU_Parametros)(Sub(p)
                                                                    p.txNroServico.Text = nro
                                                                    p.cmdContinue.PerformClick()
                                                                End Sub)
                                   f.cmdAlteraServico.PerformClick()
                               Next
                               Assert.Equal("22", f.lblServPack.Caption)
                               f.cmdAtualiza.PerformClick()
                               Assert.Equal("Concluido com sucesso!", f.stBar.Panels(1).Text)
                           End Sub)
        Assert.Equal({"O Banco de Dados já está atualizado por este serviço!"}, Ui.Prompts)
        Assert.Equal(22, CInt(Ui.Scalar("SELECT ctlUltimoServico FROM CR_CONTROLE")))
        Dim novas = IO.File.ReadAllLines(CRAudit80.CRTrilhaAuditoria.CR_Arquivo).Skip(linhas).ToArray()
        ' Each applied service appends a line ending with its number and the dictionary flag; only
        ' the line endings are compared.
        Assert.Contains(novas, Function(l) l.EndsWith(" Atualização de Banco de Dados - Atualiza Serviço: 21  Atualiza Dicionário: Não"))
        Assert.Contains(novas, Function(l) l.EndsWith(" Atualização de Banco de Dados - Atualiza Serviço: 22  Atualiza Dicionário: Não"))
    End Sub
End Class
