Option Strict Off
Option Explicit On
Module DBMAIN

    Public Sub Main()
        On Error GoTo L1
        Application.EnableVisualStyles()

        Dim sCommand As String
        Dim IPOSICAO, IPOSICAO2 As Short

        sCommand = Command()

        ' Modal parameter screen. If it leaves I_sCommand empty, the program ends without opening
        ' the main window.
        ATU_Parametros.Show(1)
        If I_sCommand = "" Then
            Exit Sub
        End If
        sCommand = I_sCommand
        'LOCALIZA SERVICO
        IPOSICAO = InStr(sCommand, "SERV=")
        IPOSICAO2 = InStr(IPOSICAO, sCommand, " ")
        If IPOSICAO2 = 0 Then IPOSICAO2 = Len(sCommand) + 1
        ' The service number runs from after "SERV=" to the next space or the end. "SERV=3 DIC=S"
        ' gives Mid(s, 6, 1) = "3".
        I_iNroServico = CShort(Mid(sCommand, IPOSICAO + 5, IPOSICAO2 - (IPOSICAO + 5)))

        I_fAtualizaDicion = False
        'LOCALIZA PARAMETRO DE RECRIACAO DE DICIONARIOS
        IPOSICAO = InStr(sCommand, "DIC=")
        If IPOSICAO Then
            ' Only an uppercase S right after "DIC=" turns on dictionary rebuild.
            If Mid(sCommand, IPOSICAO + 4, 1) = "S" Then
                I_fAtualizaDicion = True
            End If
        End If

        ' Major.Minor picks the registry key, for example 8.0 reads HKLM\SOFTWARE\Humanus\8.0.
        I_sVersao = CStr(VisualBasic6_Support.App6.Major) & "." & CStr(VisualBasic6_Support.App6.Minor)
        'LOCALIZACAO DO APLICATIVO NO REGISTRO
        With oRegistry
            .CR_HKEY = CRRegMgr80.crEnumTipoHKEY.crHKEY_LOCAL_MACHINE
            .CR_PermanentKey = "SOFTWARE"
            .CR_SubKey = "Humanus\" & I_sVersao
            I_sSisPath = .CR_LeValor("Aplicativo", "DirSistema")
            'SE PATH NAO ESTIVER REGISTRADO
            If I_sSisPath = "" Then
                VBLibrary.VB6Methods.MsgBox6("Versão 8.0 do Humanus não está instalada!", MsgBoxStyle.Critical, "Inicialização")
                Exit Sub
            End If

            I_sTmpPath = .CR_LeValor("Aplicativo", "DirTemp")

            If Right(I_sSisPath, 1) <> "\" Then I_sSisPath = I_sSisPath & "\"

            'SE DIRETÓRIO DE TEMPORÁRIOS NÃO ESTIVER REGISTRADO
            If I_sTmpPath = "" Then I_sTmpPath = I_sSisPath
            'DIRETORIO DE TEMPORARIOS DEVE TERMINAR COM A BARRA INVERTIDA
            If Right(I_sTmpPath, 1) <> "\" Then I_sTmpPath = I_sTmpPath & "\"
        End With


        'DEFINICAO DO FORMATO DE DATA A SER APRESENTADO NO SISTEMA
        oLib.CR_MascaraData = "mm/dd/yyyy"

        '    REDIRECIONA PARA O MODULO DE ATUALIZACAO DE ESTRUTURAS DO PRODUTO
        MDIDBAtuMgr.Show(0)
        Exit Sub

L1:
        ' A failure while starting ends the program instead of going on without its service or paths.
        VBLibrary.VB6Methods.MsgBox6("(" & Err.Number & ")-" & Err.Description, MsgBoxStyle.Critical, "Inicialização")
    End Sub


    Public Sub SetaConexao(ByRef pBDConexaoDestino As ADODB.Connection)
        ' An already open connection keeps its own connection string. The Oracle date format is
        ' still set on every call.
        If IsNothing(pBDConexaoDestino) Then
            pBDConexaoDestino = New ADODB.ConnectionClass
        End If
        With pBDConexaoDestino
            If Not (.State = ADODB.ObjectStateEnum.adStateOpen) Then
                .ConnectionTimeout = 300
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .Open(HCNX.BDCnxStr)
            End If

            If HCNX.BDTipo = 1 Then
                'ORACLE
                .Execute("ALTER SESSION SET NLS_DATE_FORMAT='DD/MM/YYYY'")
            End If
        End With
    End Sub
End Module
