' Shared module for the structure update program, holding the global objects, connection
' descriptors, paths and flags that Main in DBMAIN fills, plus small string and system helpers.
' Main reads I_sCommand after the parameters form closes, derives the service number and
' dictionary flag, then sets the paths before the main form opens. Code that uses these globals
' depends on that order.
Option Strict Off
Option Explicit On
Module DBAtuLib

    Public Const DB_SYSTEMOBJECT As Integer = -2147483646

    ' Tipos de dado do dicionário (números de tipo de campo do DAO)
    Public Const TDB_SInteger As Short = 3
    Public Const TDB_Inteiro As Short = 4
    Public Const TDB_Decimal As Short = 6
    Public Const TDB_Numerico As Short = 7
    Public Const TDB_Data As Short = 8
    Public Const TDB_VChar As Short = 10
    Public Const TDB_Blob As Short = 11
    Public Const TDB_LVChar As Short = 12
    Public UsuarioControle As Boolean

    Declare Function GetComputerName Lib "kernel32.dll" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer


    ''' <summary>
    ''' Fills a 255-space buffer and returns "Unknown" when the call reports failure. Otherwise it
    ''' keeps the text before the first null character.
    ''' </summary>
    Public Function CR_fGetNomeComputador() As String
        On Error Resume Next
        Dim sBuffer As String
        Dim lBufferLen As Integer
        Dim lResult As Integer

        sBuffer = Space(255)
        lBufferLen = 255

        lResult = GetComputerName(sBuffer, lBufferLen)
        If lResult = 0 Then
            CR_fGetNomeComputador = "Unknown"
        Else
            CR_fGetNomeComputador = Left(sBuffer, InStr(sBuffer, Chr(0)) - 1)
        End If
    End Function
    Public CR_COPYRIGHT As String = ""


    Public oErr As New CRErro80.CRGerenciadorDeErros
    Public oLib As New CRLib80.CRBiblioteca
    Public oProgresso As New CRProg80.CRProgresso
    Public gobjSvcPck As New CRSvcPack.CRServicePack

    ''' <summary>
    ''' SetaConexao in DBMAIN opens connections with HCNX.BDCnxStr and sets the Oracle date format
    ''' when HCNX.BDTipo is 1.
    ''' </summary>
    Public HCNX As TD_Conexao
    Public STRU As TD_Conexao

    Public I_iNroEstacao As Short

    Public I_iUsrNivel As Short

    Public I_sVersao As String = ""

    ''' <summary>
    ''' Main reads both paths from the registry and adds a trailing backslash to each. The temp path
    ''' falls back to the system path when it is not registered.
    ''' </summary>
    Public I_sSisPath As String = ""
    Public I_sTmpPath As String = ""

    Public I_sTSDADOS As String = ""
    Public I_sTSINDEX As String = ""
    Public I_iNroServico As Short
    ''' <summary>
    ''' Main stops when this is empty, then parses SERV= into I_iNroServico and DIC=S into
    ''' I_fAtualizaDicion.
    ''' </summary>
    Public I_sCommand As String = ""

    Public I_fAtualizaDicion As Boolean

    Public oRegistry As New CRRegMgr80.CRRegistry
    Public FMDI As VBLibrary.VB6MdiForm
    Public I_vBDNome() As String
    Public oLgnMgr As New CRLgnMgr80.CRGerenciadorLogin
    Public oFAD As New CRLibFAD80.CRFncAccessoDados
    Public oAudit As New CRAudit80.CRTrilhaAuditoria

    Public gfMostraTitulo As Boolean

    ''' <summary>
    ''' Returns the text after "DBQ=" up to the next semicolon or the end. "DBQ=C:\x.mdb;UID=a"
    ''' gives iPos 1, iPos2 13 and length 8, so the result is "C:\x.mdb". Empty input, no DBQ, or
    ''' any error returns "".
    ''' </summary>
    Public Function fGetDBQ(ByVal pConexao As String) As String
        On Error GoTo Trata_Erro

        Dim iPos As Short
        Dim iPos2 As Short
        Dim iTam As Short

        fGetDBQ = ""
        If Trim(pConexao) = "" Then Exit Function
        iPos = InStr(pConexao, "DBQ")
        If iPos Then
            iPos2 = InStr(iPos, pConexao, ";")
            If iPos2 = 0 Then
                iTam = VBLibrary.VB6Methods.Len6(pConexao) - (iPos + 3)
            Else
                iTam = iPos2 - (iPos + 4)
            End If
        End If
        If iPos > 0 Then fGetDBQ = Mid(pConexao, iPos + 4, iTam)

Trata_Erro:

    End Function

    ''' <summary>
    ''' Scans backward for the last backslash, so "C:\d\a.txt" gives i 5, path "C:\d\" and name
    ''' "a.txt". Without a backslash the loop ends with i 0, so the path is empty and the name is
    ''' the whole string.
    ''' </summary>
    Public Sub sExtraiPathNome(ByVal pEnder As Object, ByRef pNome As Object, ByRef pPath As Object)
        'PROCEDIMENTO PARA SEPARAR NOME E PATH DE UM ARQUIVO
        Dim i As Short

        Dim vTam As Short
        Dim sNome As String
        Dim sPath As String
        sNome = ""
        If pEnder = "" Then
            pNome = ""
            pPath = ""
            Exit Sub
        End If
        sPath = ""
        vTam = VBLibrary.VB6Methods.Len6(pEnder)
        For i = vTam To 1 Step -1
            If Mid(CStr(pEnder), i, 1) = "\" Then
                Exit For
            End If
        Next
        sPath = Left(CStr(pEnder), i)
        sNome = Right(CStr(pEnder), vTam - i)
        pNome = sNome
        pPath = sPath
    End Sub

    ''' <summary>
    ''' Only pParam 1 (Oracle) changes the session date format, and other values do nothing. A
    ''' failing statement is shown in a message box rather than raised.
    ''' </summary>
    Public Sub sBDSetData(ByRef pCnx As ADODB.Connection, ByVal pParam As Short)
        On Error GoTo Trata_Erro

        Dim sCommand As String

        sCommand = ""

        If pParam = 1 Then
            'Oracle
            sCommand = "ALTER SESSION SET NLS_DATE_FORMAT='DD-MM-YYYY'"
            pCnx.Execute(sCommand)

        End If
        Exit Sub
Trata_Erro:
        VBLibrary.VB6Methods.MsgBox6("(" & Err.Number & ")-" & Err.Description, MsgBoxStyle.Critical, "Função: Oracle Set DateFormat")
    End Sub
    Public Function fGetNomeComputador() As String
        On Error Resume Next
        Dim sBuffer As String
        Dim lBufferLen As Integer
        Dim lResult As Integer

        sBuffer = Space(255)
        lBufferLen = 255

        lResult = GetComputerName(sBuffer, lBufferLen)
        If lResult = 0 Then
            fGetNomeComputador = "Unknown"
        Else
            fGetNomeComputador = Left(sBuffer, InStr(sBuffer, Chr(0)) - 1)
        End If
    End Function
End Module
