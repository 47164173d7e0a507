Imports VBLibrary

''' <summary>
''' Tests of the dictionary update. The program starts with the dictionary box checked, and a
''' structure database is chosen through the open dialog handler. After Atualiza is clicked, table
''' counts in the customer database are compared with counts read straight from the structure file.
''' </summary>
Public Class DictionaryTests
    ''' <summary>
    ''' This is the structure database the tests open. Its file name part is what the program
    ''' checks, as the first test shows, and ContagemEstrutura reads it directly with the SQLite3
    ''' ODBC driver.
    ''' </summary>
    Private Shared ReadOnly Estrutura As String = "/opt/humanus/HumBDIni77.mdb"

    Public Sub New()
        ' Reset comes first so the message box and form handlers record into Ui. Setup then
        ' restores the databases, because these tests write to them.
        Ui.Reset()
        Ui.Setup()
    End Sub

    ''' <summary>Starts with the dictionary box checked, logs in and acts on the update window.</summary>
    Private Shared Sub ComDicionario(ByVal pServico As String, ByVal acao As Action(Of ATU_ConvBD))
        ' This is registered before Run because DBMAIN.Main shows the parameters form and Ui runs
        ' this action while it waits. The service number and the checked box set the start-up
        ' values, as StartTests checks.
        Ui.OnShow(Of ATU_Parametros)(Sub(f)
                                         f.txNroServico.Text = pServico
                                         f.chkAtualizaDicionario.Value = 1
                                         f.cmdContinue.PerformClick()
                                     End Sub)
        ' The main window's action logs in, which opens the update window, and hands that window
        ' to acao. An exception inside it is kept by Ui and rethrown by Run once Main returns.
        Ui.OnShow(Of MDIDBAtuMgr)(Sub(m)
                                      Ui.Login(m, "ADMIN", "admin")
                                      acao(Ui.ConvBD(m))
                                  End Sub)
        Ui.Run(AddressOf DBMAIN.Main)
    End Sub

    ''' <summary>Picks pArquivo as structure database and runs Atualiza with the dictionary.</summary>
    Private Shared Sub Atualiza(ByVal pServico As String, ByVal pArquivo As String, ByVal onDone As Action(Of ATU_ConvBD))
        ComDicionario(pServico, Sub(f)
                                    ' The open dialog answers with pArquivo without showing
                                    ' anything. It must be set before the browse click, because
                                    ' Atualiza only becomes enabled once the file is accepted.
                                    VB6CommonDialog.OpenHandler = Function(d) pArquivo
                                    f.cmdBuscaBDEstrutura.PerformClick()
                                    ' Atualiza returns only after the copy ends, so onDone sees
                                    ' the final status bar text.
                                    f.cmdAtualiza.PerformClick()
                                    onDone(f)
                                End Sub)
    End Sub

    ''' <summary>
    ''' Counts rows through a named ODBC data source. The dsn argument lets the Access-type test
    ''' count in its own source.
    ''' </summary>
    Private Shared Function Contagem(ByVal tabela As String, Optional ByVal dsn As String = "HUMANUS") As Integer
        Return CInt(Ui.Scalar("SELECT COUNT(*) FROM " & tabela, dsn))
    End Function

    ''' <summary>
    ''' Counts the same table in the structure file itself, so the reference does not depend on how
    ''' the program reads that file.
    ''' </summary>
    Private Shared Function ContagemEstrutura(ByVal tabela As String) As Integer
        Using cnx As New Data.Odbc.OdbcConnection("Driver=SQLite3;Database=" & Estrutura), cmd As New Data.Odbc.OdbcCommand("SELECT COUNT(*) FROM " & tabela, cnx)
            cnx.Open()
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    <Fact>
    Public Sub StructureDatabaseChoiceIgnoresCancelRefusesOtherNamesAndOpensTheRealFile()
        ' Each entry holds three flags: browse enabled, Atualiza enabled, structure database open.
        Dim estados As New List(Of String)
        ComDicionario("21", Sub(f)
                                ' Nothing is what a cancelled dialog returns, and it changes
                                ' nothing without a prompt. The second path has the wrong file
                                ' name and gives the only prompt. Only the third enables Atualiza,
                                ' disables browse and opens the database.
                                For Each escolha In {Nothing, "/tmp/Outro.mdb", Estrutura}
                                    VB6CommonDialog.OpenHandler = Function(d) escolha
                                    f.cmdBuscaBDEstrutura.PerformClick()
                                    estados.Add(f.cmdBuscaBDEstrutura.Enabled & " " & f.cmdAtualiza.Enabled & " " & DBAtuLib.STRU.BDAberto)
                                Next
                            End Sub)
        Assert.Equal({"True False False", "True False False", "False True True"}, estados)
        Assert.Equal({"Banco de inicialização deve ser HumBDIni77.mdb"}, Ui.Prompts)
    End Sub

    <Fact>
    Public Sub AtualizaWithDictionaryRebuildsItAndCopiesTheReferenceTables()
        ' These customer rows exist before the update. RUBHOMLG must keep exactly its own row and
        ' name, while VINCULO must end with exactly the structure file's count.
        Ui.Scalar("INSERT INTO RUBHOMLG VALUES ('99', 'Do cliente', NULL)")
        Ui.Scalar("INSERT INTO VINCULO VALUES ('77', 'Do cliente', NULL)")
        Atualiza("21", Estrutura, Sub(f) Assert.Equal("Concluido com sucesso!", f.stBar.Panels(1).Text))
        Assert.Empty(Ui.Prompts)
        ' These are the dictionary tables and reference tables; each must end with as many rows as
        ' the structure file holds.
        For Each tabela In {"DCN_TABELA", "DCN_CAMPO", "DCN_INDICE", "DCN_CMPINDICE", "DCN_TIPODADO", "DCN_RELATORIO", "DCN_IMPORTACAO",
                            "SITUACAO", "VINCULO", "TPLOGRAD", "SAU_CIPA_DIMEN", "SAU_TUSS", "TPFORNEC"}
            Assert.True(ContagemEstrutura(tabela) = Contagem(tabela), tabela)
        Next
        Assert.Equal(1, Contagem("GRL_INFOR_ALVO_N"))
        Assert.Equal(1, Contagem("RUBHOMLG"))
        Assert.Equal("Do cliente", Ui.Scalar("SELECT cadDenominacao FROM RUBHOMLG"))
        ' The apostrophe checks that text values are copied with their quote intact; RuleTests
        ' shows the doubling.
        Assert.Equal("Travessa d'Ajuda", Ui.Scalar("SELECT cadDenominacao FROM TPLOGRAD WHERE cadCodDetAssunto = 'TV'"))
        ' 18.2 checks that a decimal size keeps its fractional part through the copy.
        Assert.Equal(18.2D, CDec(Ui.Scalar("SELECT cmpTamLayOut FROM DCN_CAMPO WHERE cmpNome = 'uneValorMeta'")))
        ' The service number given at start is recorded as the last one run.
        Assert.Equal(21, CInt(Ui.Scalar("SELECT ctlUltimoServico FROM CR_CONTROLE")))
    End Sub

    <Theory>
    <InlineData("614", "GRL_INFOR_ALVO_N", False, 2)>
    <InlineData("627", "TPLOGRAD", True, 3)>
    <InlineData("659", "SAU_CIPA_DIMEN", False, 2)>
    <InlineData("699", "SAU_TUSS", True, 120)>
    <InlineData("857", "AREA", False, 1)>
    <InlineData("858", "NVLIDMLE", False, 1)>
    Public Sub SpecificServicesRunOnlyTheirOwnCopy(ByVal servico As String, ByVal tabela As String, ByVal comLinhaDoCliente As Boolean, ByVal esperado As Integer)
        ' Only TPLOGRAD and SAU_TUSS get an extra customer row, keyed '999' in the key column each
        ' table uses. Their expected counts already include it.
        If comLinhaDoCliente Then Ui.Scalar("INSERT INTO " & tabela & " (" & If(tabela = "SAU_TUSS", "Codigo", "cadCodDetAssunto") & ") VALUES ('999')")
        Atualiza(servico, Estrutura, Sub(f) Assert.Equal("Concluido com sucesso!", f.stBar.Panels(1).Text))
        Assert.Equal(esperado, Contagem(tabela))
        ' These services copy only their own table. SITUACAO stays empty, and DCN_TABELA gets rows
        ' only for 614.
        Assert.Equal(0, Contagem("SITUACAO"))
        Assert.Equal(If(servico = "614", 2, 0), Contagem("DCN_TABELA"))
    End Sub

    <Fact>
    Public Sub ASecondClickOnAtualizaWhileItCopiesDoesNotRunItAgain()
        ComDicionario("857", Sub(f)
                                 VB6CommonDialog.OpenHandler = Function(d) Estrutura
                                 f.cmdBuscaBDEstrutura.PerformClick()
                                 ' BeginInvoke queues a second Atualiza click for when the form
                                 ' next handles its messages. That click must not repeat the copy,
                                 ' so AREA ends with one row.
                                 f.BeginInvoke(New MethodInvoker(AddressOf f.cmdAtualiza.PerformClick))
                                 f.cmdAtualiza.PerformClick()
                                 Assert.Equal("Concluido com sucesso!", f.stBar.Panels(1).Text)
                             End Sub)
        Assert.Equal(1, Contagem("AREA"))
    End Sub

    <Fact>
    Public Sub AccessTypeCustomerAlsoAllowsEmptyStrings()
        Try
            ' Mode "access" sets up the Access-type customer. Finally restores the default setup
            ' for tests that do not run Setup themselves.
            Ui.Setup("access")
            Atualiza("21", Estrutura, Sub(f) Assert.Equal("Concluido com sucesso!", f.stBar.Panels(1).Text))
            Assert.Equal("MS ACCESS", DBAtuLib.HCNX.BDModelo)
            Assert.Empty(Ui.Prompts)
            ' These counts are read through the Access-type data source and must still match the
            ' structure file.
            Assert.Equal(ContagemEstrutura("SAU_TUSS"), Contagem("SAU_TUSS", "HUMANUS_ACCESS"))
            Assert.Equal(ContagemEstrutura("DCN_CAMPO"), Contagem("DCN_CAMPO", "HUMANUS_ACCESS"))
        Finally
            Ui.Setup()
        End Try
    End Sub

    <Fact>
    Public Sub BrokenStructureDatabaseStopsAtualizaWithTheCopysMessage()
        ' The broken copy lives in its own temp folder so it keeps the required file name and is
        ' accepted. Dropping VINCULO then makes the copy fail on that table.
        Dim quebrada As String = IO.Path.Combine(IO.Path.GetTempPath(), "quebrada", "HumBDIni77.mdb")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(quebrada))
        IO.File.Copy(Estrutura, quebrada, True)
        Using cnx As New Data.Odbc.OdbcConnection("Driver=SQLite3;Database=" & quebrada), cmd As New Data.Odbc.OdbcCommand("DROP TABLE VINCULO", cnx)
            cnx.Open()
            cmd.ExecuteNonQuery()
        End Using
        ' After the failure, Atualiza stays enabled for another try and the status bar shows the
        ' error text. The single message box carries the copy step's title and names the missing
        ' table.
        Atualiza("21", quebrada, Sub(f)
                                     Assert.Equal("Interrompido por erro!", f.stBar.Panels(1).Text)
                                     Assert.True(f.cmdAtualiza.Enabled)
                                 End Sub)
        Assert.Equal({"Cópia das Tabelas Privativas"}, Ui.Titles)
        Assert.Contains("VINCULO", Ui.Prompts(0), StringComparison.OrdinalIgnoreCase)
    End Sub
End Class
