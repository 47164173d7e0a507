' Rebuilds the data dictionary tables on the HCNX connection and checks whether a database update
' service may run against it. When the form loads, sInicializa reads the database version and last
' applied service through gobjSvcPck, compares them with I_iNroServico, and enables the update
' controls only when the checks pass. fDBCriaDicion drops the seven DCN_ tables, ignoring errors,
' then recreates them from column fragments built by fTpDado and keys built by fConstraint,
' reporting progress through oProgresso. cmdBuscaBDEstrutura opens an Access file into STRU, which
' Form_Unload closes; cmdAlteraServico reads new service parameters and reruns sInicializa.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VBLibrary.VB6Methods

Partial Friend Class ATU_ConvBD
	Inherits VBLibrary.VB6Form
    '---------------------------------------------------------------------*
    ' SISTEMA: DESENVOLVIMENTO DE SISTEMAS                                *
    ' SUBSISTEMA: DICIONÁRIO DE DADOS                                     *
    ' ARQUIVO: dbconver.frm                                               *
    '---------------------------------------------------------------------*
    Private objCnx As New ADODB.ConnectionClass

    Private objAtu As New ADODB.ConnectionClass

    Private lsDSNAtu As String = ""
    Private lsPathBD As String = ""
    Private lsNomeBD As String = ""

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub InitializeComponents()
        MyBase.ObjectIsInitializing = True
        InitializeComponent()
        MyBase.ObjectIsInitializing = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The designer components are released only on an explicit dispose, and the base
            ' Dispose sits in Finally so it runs even if that release throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '---------------------------------------------------------------------------------------------*
    Public Function fDBCriaDicion() As Boolean
        ' Returns True only when every CREATE statement after the drops succeeds. The drops run
        ' under Resume Next so that a table that does not exist yet does not stop the rebuild.
        On Error Resume Next
        Dim lsSQL As String = ""
        Dim lsMsg As String = ""
        Dim lsTbl As String = ""
        Dim lsEstilo As String = ""

        oProgresso.CR_iTituloProcesso = "Removendo o antigo"

        ' For BDTipo 4 each statement reads "CREATE  COLUMN  TABLE ..."; for any other type
        ' lsEstilo stays empty and the statement reads "CREATE  TABLE ..." with an extra space.
        If HCNX.BDTipo = 4 Then
            lsEstilo = " COLUMN "
        End If

        HCNX.Cnx.Execute("DROP TABLE DCN_TABELA")
        If Err.Number <> 0 Then
            Resume Next
        End If

        HCNX.Cnx.Execute("DROP TABLE DCN_CAMPO")
        If Err.Number <> 0 Then
            Resume Next
        End If

        HCNX.Cnx.Execute("DROP TABLE DCN_INDICE")
        If Err.Number <> 0 Then
            Resume Next
        End If

        HCNX.Cnx.Execute("DROP TABLE DCN_CMPINDICE")
        If Err.Number <> 0 Then
            Resume Next
        End If

        HCNX.Cnx.Execute("DROP TABLE DCN_TIPODADO")
        If Err.Number <> 0 Then
            Resume Next
        End If

        HCNX.Cnx.Execute("DROP TABLE DCN_RELATORIO")
        If Err.Number <> 0 Then
            Resume Next
        End If

        HCNX.Cnx.Execute("DROP TABLE DCN_IMPORTACAO")
        If Err.Number <> 0 Then
            Resume Next
        End If

        Call oProgresso.CR_SetProgresso("Removendo...", 10)

        DoEvents6()

        ' From here any error jumps to L1. lsTbl is set before each table's statements, so the
        ' message names the table whose CREATE or index failed, and tables created before it stay
        ' in place.
        On Error GoTo L1

        lsTbl = "DCN_TABELA"
        lsSQL = "CREATE " & lsEstilo & " TABLE " & lsTbl & " ("
        ' Each column's type text comes from fTpDado: 10 with a length for text columns, and 3, 4
        ' or 6 with length 0 for the others; key columns pass True as the third argument. Nothing
        ' here adds commas or the closing parenthesis, so those must come from fTpDado and
        ' fConstraint.
        lsSQL = lsSQL & "tabNome " & fTpDado(10, 40, True, 0)
        lsSQL = lsSQL & "tabDescricao " & fTpDado(10, 60, False, 0)
        lsSQL = lsSQL & "tabObserv " & fTpDado(10, 255, False, 0)
        lsSQL = lsSQL & "tabClasse " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabOcorrencias " & fTpDado(4, 0, False, 0)
        lsSQL = lsSQL & "tabTamRegistro " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabNomeExterno " & fTpDado(10, 12, False, 0)
        lsSQL = lsSQL & "tabTipo " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabNomeSegmento " & fTpDado(10, 30, False, 0)
        lsSQL = lsSQL & "tabFatorIndividual " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabDono " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabPodeImportar " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabFamiliaDados " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabOrdemImport " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabGeraChave " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "tabMantemConteudo " & fTpDado(3, 0, False, 0)
        ' fConstraint ends the column list with the primary key, here over tabNome alone; the
        ' composite keys below pass their columns as one comma-separated string.
        lsSQL = lsSQL & fConstraint("PK_DCN_TABELA", "tabNome")
        HCNX.Cnx.Execute(lsSQL)

        lsTbl = "DCN_CAMPO"
        lsSQL = "CREATE " & lsEstilo & " TABLE " & lsTbl & " ("
        lsSQL = lsSQL & "cmpTabNome " & fTpDado(10, 40, True, 0)
        lsSQL = lsSQL & "cmpNroCampo " & fTpDado(3, 0, True, 0)
        lsSQL = lsSQL & "cmpNome " & fTpDado(10, 40, True, 0)
        lsSQL = lsSQL & "cmpDescricao " & fTpDado(10, 60, False, 0)
        lsSQL = lsSQL & "cmpTipo " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "cmpTamanho " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "cmpTamLayOut " & fTpDado(6, 0, False, 0)
        lsSQL = lsSQL & "cmpChaveEstrang " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "cmpTabChvEstrang " & fTpDado(10, 40, False, 0)
        lsSQL = lsSQL & "cmpObserv " & fTpDado(10, 255, False, 0)
        lsSQL = lsSQL & "cmpChavePrimaria " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "cmpObrigatorio " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "cmpAlias " & fTpDado(10, 5, False, 0)
        lsSQL = lsSQL & "cmpLista " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & fConstraint("PK_DCN_CAMPO", "cmpTabNome,cmpNroCampo,cmpNome")
        HCNX.Cnx.Execute(lsSQL)
        ' A TABLESPACE clause naming I_sTSINDEX is added to index statements only when BDTipo is
        ' 1.
        lsSQL = "CREATE INDEX IX1_DCN_CAMPO ON DCN_CAMPO(cmpTabChvEstrang)"
        If HCNX.BDTipo = 1 Then
            lsSQL = lsSQL & " TABLESPACE " & I_sTSINDEX
        End If
        HCNX.Cnx.Execute(lsSQL)

        ' The progress title changes only after the two largest tables exist, and the bar then
        ' moves to 20, 50 and finally 100.
        oProgresso.CR_iTituloProcesso = "Criando o novo"

        Call oProgresso.CR_SetProgresso("Recriando...", 20)

        lsTbl = "DCN_INDICE"
        lsSQL = "CREATE " & lsEstilo & " TABLE " & lsTbl & " ("
        lsSQL = lsSQL & "idxTabNome " & fTpDado(10, 40, True, 0)
        lsSQL = lsSQL & "idxNome " & fTpDado(10, 15, True, 0)
        lsSQL = lsSQL & "idxUnico " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "idxPrimario " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "idxObserv " & fTpDado(10, 255, False, 0)
        lsSQL = lsSQL & "idxNomeSegmento " & fTpDado(10, 30, False, 0)
        lsSQL = lsSQL & fConstraint("PK_DCN_INDICE", "idxTabNome,idxNome")
        HCNX.Cnx.Execute(lsSQL)

        lsTbl = "DCN_CMPINDICE"
        lsSQL = "CREATE " & lsEstilo & " TABLE " & lsTbl & " ("
        lsSQL = lsSQL & "cixTabNome " & fTpDado(10, 40, True, 0)
        lsSQL = lsSQL & "cixIdxNome " & fTpDado(10, 15, True, 0)
        lsSQL = lsSQL & "cixPosicao " & fTpDado(3, 0, True, 0)
        lsSQL = lsSQL & "cixNomeCampo " & fTpDado(10, 40, False, 0)
        lsSQL = lsSQL & "cixOrdClassif " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & fConstraint("PK_DCN_CMPINDICE", "cixTabNome,cixIdxNome,cixPosicao")
        HCNX.Cnx.Execute(lsSQL)

        Call oProgresso.CR_SetProgresso("Recriando...", 50)

        lsTbl = "DCN_TIPODADO"
        lsSQL = "CREATE " & lsEstilo & " TABLE " & lsTbl & " ("
        lsSQL = lsSQL & "tpdTipoBanco " & fTpDado(3, 0, True, 0)
        lsSQL = lsSQL & "tpdTipoDadoVB " & fTpDado(3, 0, True, 0)
        lsSQL = lsSQL & "tpdTipoDadoODBC " & fTpDado(10, 20, False, 0)
        lsSQL = lsSQL & fConstraint("PK_DCN_TIPODADO", "tpdTipoBanco,tpdTipoDadoVB")
        HCNX.Cnx.Execute(lsSQL)
        ' The index name depends on the database type: DcnTpd2Idx for BDTipo 0 and
        ' IX1_DCN_TIPODADO for every other type.
        lsSQL = "CREATE INDEX " & If(HCNX.BDTipo = 0, "DcnTpd2Idx", "IX1_DCN_TIPODADO")
        lsSQL = lsSQL & " ON DCN_TIPODADO(tpdTipoDadoVB)"
        If HCNX.BDTipo = 1 Then
            lsSQL = lsSQL & " TABLESPACE " & I_sTSINDEX
        End If
        HCNX.Cnx.Execute(lsSQL)

        lsTbl = "DCN_RELATORIO"
        lsSQL = "CREATE " & lsEstilo & " TABLE " & lsTbl & " ("
        lsSQL = lsSQL & "relCodigo " & fTpDado(10, 30, True, 0)
        lsSQL = lsSQL & "relTipo " & fTpDado(10, 1, False, 0)
        lsSQL = lsSQL & "relDescricao " & fTpDado(10, 50, False, 0)
        lsSQL = lsSQL & fConstraint("PK_DCN_RELATORIO", "relCodigo")
        HCNX.Cnx.Execute(lsSQL)

        lsTbl = "DCN_IMPORTACAO"
        lsSQL = "CREATE " & lsEstilo & " TABLE " & lsTbl & " ("
        lsSQL = lsSQL & "impFamiliaDados " & fTpDado(3, 0, True, 0)
        lsSQL = lsSQL & "impTabela " & fTpDado(10, 30, True, 0)
        lsSQL = lsSQL & "impOrdem " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "impGeraChave " & fTpDado(3, 0, False, 0)
        lsSQL = lsSQL & "impNomeExterno " & fTpDado(10, 12, False, 0)
        lsSQL = lsSQL & fConstraint("PK_DCN_IMPORTACAO", "impFamiliaDados,ImpTabela")
        HCNX.Cnx.Execute(lsSQL)

        Call oProgresso.CR_SetProgresso("Recriando...", 100)

        DoEvents6()

        fDBCriaDicion = True
L0:
        Exit Function
' The handler shows the error number and description under the failing table's name, sets the
' result to False and leaves through Resume L0, which also ends the error state.
L1:
        lsMsg = "Erro na criação da tabela: " & lsTbl & vbNewLine
        lsMsg = lsMsg & "Erro:(" & Err.Number & ")-" & Err.Description

        Call MsgBox6(lsMsg, MsgBoxStyle.Critical, "Criação do Dicionário")

        fDBCriaDicion = False

        Resume L0
    End Function

    '---------------------------------------------------------------------------------------------*
    Private Function fChecaCampo(ByVal pCampo As String, ByVal pTipo As Short) As String
        ' Turns a field value into an SQL literal according to pTipo. A null value gives NULL for
        ' any type. Empty text gives NULL for the integer, decimal and VChar types. Decimal values
        ' pass through oLib.CR_fDesformatVlr, text is quoted after oLib.CR_fCheckTexto, and other
        ' types go in unchanged. For example, TDB_VChar with ABC gives 'ABC', and TDB_Inteiro with
        ' an empty string gives NULL.
        On Error Resume Next

        Dim lsCampo1 As String

        If IsNull6(pCampo) Then
            fChecaCampo = "NULL"
            Exit Function
        End If

        Select Case pTipo
            Case TDB_SInteger, TDB_Inteiro
                If (pCampo = "") Then
                    lsCampo1 = "NULL"
                Else
                    lsCampo1 = pCampo
                End If
            Case TDB_Decimal, TDB_Numerico
                If (pCampo = "") Then
                    lsCampo1 = "NULL"
                Else
                    lsCampo1 = oLib.CR_fDesformatVlr(pCampo)
                End If
            Case TDB_VChar
                If pCampo = "" Then
                    lsCampo1 = "NULL"
                Else
                    lsCampo1 = "'" & oLib.CR_fCheckTexto(pCampo) & "'"
                End If
            Case Else
                lsCampo1 = pCampo
        End Select

        fChecaCampo = lsCampo1

        Exit Function
    End Function

    '---------------------------------------------------------------------------------------------*
    Private Sub sInicializa()
10000:  On Error GoTo L1
10005:  Dim liServPack As Short
        ' Only version "770" goes on; older databases are refused. A service already applied, or
        ' service 1, is refused too. Below service 500 the number must be the last applied plus
        ' one, unless the database has none yet. Atualiza, the dictionary box and the structure
        ' frame start off here, so a refused service keeps them off.
        Dim lsMsgBox As String = ""
10010:  cmdAtualiza.Enabled = False
10015:  chkAtuDicion.Enabled = False
        ' Each run clears STRU.BDAberto and makes a new gobjSvcPck, so a rerun from
        ' cmdAlteraServico starts fresh. lblServPack finally shows I_iNroServico. For example, on
        ' version 770 with last service 41, service 42 passes and 43 is refused; 43 would pass if
        ' the last service were 0 or the number were 500 or more. Once the checks pass, BDTipo 1
        ' enables the tablespace frame, and chkAtuDicion_Click then runs with the box's new value.
        frBDEstrutura.Enabled = False
10020:  stBar.Panels(1).Text = ""
10025:  STRU.BDAberto = False
10030:  gobjSvcPck = New CRSvcPack.CRServicePack
10035:  With gobjSvcPck
10040:      .CR_ClasseBD = HCNX.BDTipo
10045:      .CR_Versao = I_sVersao
10050:      DBMAIN.SetaConexao(.CR_Conexao)
10055:      If Not .CR_Inicializa() Then
10060:          Call MsgBox6(.CR_MsgErro, MsgBoxStyle.Critical, "Inicialização")
10065:          Exit Sub
            End If
10075:      liServPack = .CR_DBUltimoServico
10080:      lblServPack.Caption = liServPack + 1
10085:      lblServPack.Caption = I_iNroServico
10090:      lblBDVersao.Caption = .CR_DBVersao
10095:      lblTpBanco.Caption = HCNX.BDModelo
        End With
10100:
10105:  If lblBDVersao.Caption <> "770" Then
10110:      Call MsgBox6("Banco de Dados de versão anterior: " & lblBDVersao.Caption & ". Deve ser convertido a partir do Gerenciador do Dicionário! ", MsgBoxStyle.Critical, "Crítica")
10115:
        Else
10125:      If liServPack = I_iNroServico Or I_iNroServico = 1 Then
10130:          Call MsgBox6("O Banco de Dados já está atualizado por este serviço!", MsgBoxStyle.Critical, "Crítica")
10135:
            Else
10145:          If (I_iNroServico < 500) And (gobjSvcPck.CR_DBUltimoServico <> 0) Then
10150:              If (gobjSvcPck.CR_DBUltimoServico + 1) <> I_iNroServico Then
10155:                  lsMsgBox = "O Banco de Dados não está atualizado com o serviço de atualização anterior!"
10160:                  lsMsgBox = lsMsgBox & " - (Último serviço executado: " & gobjSvcPck.CR_DBUltimoServico
10165:                  lsMsgBox = lsMsgBox & " - Serviço atual: " & I_iNroServico
10170:                  lsMsgBox = lsMsgBox & "). Verifique com a área de TI."
10175:                  Call MsgBox6(lsMsgBox, MsgBoxStyle.Critical, "Crítica")
10180:                  Exit Sub
                    End If
10190:
                End If
10195:          If HCNX.BDTipo = 1 Then
10200:              lfTblSpc = True
10205:              frTabSpc.Enabled = True
10210:              Label5.Enabled = True
10215:              Label6.Enabled = True
10220:              txTblSpcData.Enabled = True
10225:              txTblSpcIdx.Enabled = True
10230:
                End If
10235:          lfCnxDBI = False
10240:          If I_fAtualizaDicion Then
10245:              chkAtuDicion.Enabled = True
10250:              chkAtuDicion.Value = VBLibrary.VBRUN.CheckBoxConstants.vbChecked
10255:
                Else
10260:              cmdAtualiza.Enabled = True
10265:              chkAtuDicion.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked
10270:
                End If
10275:          Call chkAtuDicion_Click()
10280:
            End If
        End If
L0:
10285:  Exit Sub
' Any runtime error lands here. Erl gives the numbered label of the failing statement, shown in
' the title, and Resume L0 leaves through the single exit.
L1:
10295:  Call MsgBox6("(" & Err.Number & ")-" & Err.Description, MsgBoxStyle.Critical, "Abertura de Conexão Lin.: " & Erl)
10300:  Resume L0
    End Sub

    Private Sub cmdBuscaBDEstrutura_Click() Handles cmdBuscaBDEstrutura.Click

        ' Banco de dados HumBDIni77.mdb
        On Error GoTo L0
        With CMDialog1
            ' With CancelError set, pressing Cancel raises error 32755, which the L0 handler lets
            ' pass without a message.
            .CancelError = True
            .DefaultExt = ".mdb"
            .FileName = "HumBDIni77.mdb"
            .DialogTitle = "Abre BD MS Access"
            .Filter = "MS Access (*.mdb)|*.mdb"
            .InitDir = VisualBasic6_Support.App6.Path
            Call .ShowOpen()
            txBDEstrutura.Text = .FileName
        End With

        ' The name check is a case-insensitive substring test on the whole path, so
        ' C:\dados\humbdini77.mdb is accepted as well.
        If InStr(UCase(txBDEstrutura.Text), "HUMBDINI77.MDB") = 0 Then
            Call MsgBox6("Banco de inicialização deve ser HumBDIni77.mdb", MsgBoxStyle.Critical, "Crítica")
            Exit Sub

        Else
            ' STRU is opened as type 0 through the Jet provider, with client-side cursors and no
            ' connection timeout. Once it is open, the browse button is locked and Atualiza is
            ' enabled, and Form_Unload later closes this connection.
            STRU.Cnx = New ADODB.Connection
            With STRU
                .BDTipo = 0
                .BDCnxStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txBDEstrutura.Text
                .BDModelo = I_vBDNome(.BDTipo)
                .Cnx.ConnectionTimeout = 0
                .Cnx.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .Cnx.ConnectionString = .BDCnxStr
                .Cnx.Open()
                .BDAberto = True
            End With
            cmdBuscaBDEstrutura.Enabled = False
            cmdAtualiza.Enabled = True

        End If
        Exit Sub

L0:
        ' Every other error shows its number and description, and the form stays as it was.
        If Err.Number <> 32755 Then
            Call MsgBox6("(" & Err.Number & ")-" & Err.Description, MsgBoxStyle.Critical, "Conversão")
            Exit Sub
            Resume
        End If
        Exit Sub

    End Sub

    Private Sub CRTBAR1_Clicado(ByVal Button As Object) Handles CRTBAR1.Clicado
        On Error GoTo L1
        ' Only the SAI key is handled, and it unloads the form; any other key falls through to L0,
        ' which restores the default mouse pointer.
        Select Case Button.Key
            Case "SAI"
                Unload6(Me)
                Exit Sub
        End Select
L0:
        Me.MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
        Exit Sub
L1:
        ' Errors go to oErr.CR_ExibeErros, and Resume L0 then restores the pointer.
        Call oErr.CR_ExibeErros(Err.Number, Err.Description, MsgBoxStyle.Critical, "Operação", 0)
        Resume L0
        Resume
    End Sub


    Private Sub Form_Load() Handles MyBase.Load

        Me.Top = 45
        Me.Left = 45
        CRTBAR1.CR_MostraTitulo(gfMostraTitulo)

        CRTBAR1.CR_SetBarra("0")

        ' The controls start disabled and lfTblSpc starts False before sInicializa decides what to
        ' enable. Because sInicializa handles its own errors, oAudit records the opening whatever
        ' the checks decide.
        lfTblSpc = False
        frBDEstrutura.Enabled = False
        chkAtuDicion.Enabled = False
        chkAtuDicion.Value = VBLibrary.VBRUN.CheckBoxConstants.vbUnchecked

        Call sInicializa()

        Call oAudit.CR_Registra("Atualização de Banco de Dados")

    End Sub


    Private Sub Form_Unload(ByRef Cancel As Short) Handles MyBase.Unload
        On Error Resume Next

        If Not IsNothing(STRU.Cnx) Then
            ' Only an open connection is closed.
            If (STRU.Cnx.State = ADODB.ObjectStateEnum.adStateOpen) Then
                Call STRU.Cnx.Close()
            End If
        End If

        ' The reference is cleared even when the connection was never opened, so a later IsNothing
        ' test sees no connection.
        STRU.Cnx = Nothing

        ' These shared objects are replaced when this window closes; VB6's As New re-created them
        ' on their next use.
        gobjSvcPck = New CRSvcPack.CRServicePack
        oLib = New CRLib80.CRBiblioteca
        oProgresso = New CRProg80.CRProgresso
        oRegistry = New CRRegMgr80.CRRegistry
    End Sub

    Private Sub cmdAlteraServico_Click() Handles cmdAlteraServico.Click
        Dim lsCommand As String = ""
        Dim liInicio As Short = -1
        Dim liFim As Short = 0

        ' ATU_Parametros is shown modally and leaves its result in I_sCommand; an empty result
        ' leaves the service, the flags and the form untouched.
        Call ATU_Parametros.Show(1, Nothing)
        If I_sCommand <> "" Then
            lsCommand = I_sCommand
        Else
            Exit Sub
        End If
        ' The number is read from after "SERV=" to the next space or the end; without "SERV=" the
        ' current service is kept. For "SERV=12 DIC=S", liInicio is 1 and liFim is 8, so
        ' Mid(lsCommand, 6, 2) gives "12".
        liInicio = InStr(lsCommand, "SERV=")
        If liInicio = 0 Then Exit Sub
        liFim = InStr(liInicio, lsCommand, " ")
        ' With no space after the number, liFim points one past the end, so Mid takes the rest of
        ' the text: for "SERV=7", liInicio is 1 and liFim is 7, giving Mid(lsCommand, 6, 1) = "7".
        If liFim = 0 Then liFim = Len(lsCommand) + 1
        I_iNroServico = CShort(Mid(lsCommand, liInicio + 5, liFim - (liInicio + 5)))

        ' The dictionary flag is reset for each new command and set only when the character right
        ' after DIC= is an uppercase S, so "DIC=s" leaves it False. sInicializa then rechecks the
        ' database against the new service number.
        I_fAtualizaDicion = False

        liInicio = InStr(lsCommand, "DIC=")
        If liInicio Then
            If Mid(lsCommand, liInicio + 4, 1) = "S" Then
                I_fAtualizaDicion = True
            End If
        End If

        ' Banco de Dados do Sistema
        Call sInicializa()
    End Sub


End Class
