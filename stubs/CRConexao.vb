' Stand-ins for the maker's connection components: the registered connection (CRCfgMgr80) and the
' connection manager that opens it (CRCnxMgr80). The connection is read from
' HKLM\SOFTWARE\Humanus\<version>\Conexao (FonteDados, TipoBD, UserID, UserPWD).

Namespace CRCfgMgr80

    Public Class CRRegConexao
        Public Property FonteDados As String = ""
        Public Property TipoBD As Short
        Public Property UserID As String = ""
        Public Property UserPWD As String = ""
    End Class

End Namespace

Namespace CRCnxMgr80

    Public Class CRGerenciadorConexao
        Public Property CR_Versao As String = ""
        Public Property CR_BDConexao As New ADODB.Connection
        Public Property CR_BDCnxString As String = ""
        Public Property CR_BDRegConexao As CRCfgMgr80.CRRegConexao

        ''' <summary>
        ''' Opens CR_BDConexao with the registered connection; with none registered,
        ''' CR_BDRegConexao stays Nothing and nothing is opened.
        ''' </summary>
        Public Sub CR_AbreConexao(ByVal pModo As Integer, ByVal pMostraTela As Boolean, ByVal pOwner As Object, ByVal pTrocaConexao As Boolean)
            Dim reg As New CRRegMgr80.CRRegistry With {.CR_PermanentKey = "SOFTWARE", .CR_SubKey = "Humanus\" & CR_Versao}
            CR_BDRegConexao = Nothing
            If reg.CR_LeValor("Conexao", "FonteDados") = "" Then Return
            Dim cfg As New CRCfgMgr80.CRRegConexao With {
                .FonteDados = reg.CR_LeValor("Conexao", "FonteDados"),
                .TipoBD = CShort(Val(reg.CR_LeValor("Conexao", "TipoBD"))),
                .UserID = reg.CR_LeValor("Conexao", "UserID"),
                .UserPWD = reg.CR_LeValor("Conexao", "UserPWD")}
            CR_BDCnxString = "DSN=" & cfg.FonteDados & ";UID=" & cfg.UserID & ";PWD=" & cfg.UserPWD
            CR_BDConexao.Open(CR_BDCnxString)
            CR_BDRegConexao = cfg
        End Sub
    End Class

End Namespace
