' Stand-in for the maker's sign-in service (CRLgnMgr80). The service itself is not rebuilt: users
' are looked up in the CR_USUARIO table of the customer database (stubs/stubs.sql). Also the
' stand-in for the maker's data-access helpers (CRLibFAD80), whose options come from the registry.

Namespace CRLgnMgr80

    Public Class CRPerfil
        Public Property CR_UserID As String = ""
        Public Property CR_UserNivel As Short
        Public Property CR_UserPrivilegioNivel As String = ""
    End Class

    Public Class CRGerenciadorLogin
        Public Property CR_BDConexao As ADODB.Connection
        Public Property CR_BDCnxStr As String = ""
        Public Property CR_DefUserID As String = ""
        Public Property CR_NroModulo As Short
        Public Property CR_NomeEstacao As String = ""
        Public Property CR_NroEstacao As Short

        ''' <summary>The user's profile, or Nothing for an unknown user or a wrong password.</summary>
        Public Function CR_LoginDicionario(ByVal pTipoBD As Short, ByVal pConexao As ADODB.Connection, ByVal pUserID As String, ByVal pSenha As String) As CRPerfil
            Using cmd As New OdbcCommand("SELECT usrID, usrNivel, usrPrivilegio FROM CR_USUARIO WHERE usrID = ? AND usrSenha = ?", pConexao.Odbc)
                cmd.Parameters.AddWithValue("usrID", pUserID)
                cmd.Parameters.AddWithValue("usrSenha", pSenha)
                Using reader As OdbcDataReader = cmd.ExecuteReader()
                    If Not reader.Read() Then Return Nothing
                    Return New CRPerfil With {.CR_UserID = reader.GetString(0), .CR_UserNivel = CShort(reader.GetValue(1)), .CR_UserPrivilegioNivel = reader.GetValue(2) & ""}
                End Using
            End Using
        End Function
    End Class

End Namespace

Namespace CRLibFAD80

    Public Class CRFncAccessoDados
        ''' <summary>
        ''' Fills pValor with option pOpcao of module pModulo, registered as value "&lt;module&gt;.&lt;option&gt;" of
        ''' HKLM\SOFTWARE\Humanus\Opcoes ("" when unset); returns 0.
        ''' </summary>
        Public Function CR_fGetOpcaoModulo(ByVal pModulo As Short, ByVal pOpcao As Short, ByRef pValor As String) As Short
            Dim reg As New CRRegMgr80.CRRegistry With {.CR_PermanentKey = "SOFTWARE", .CR_SubKey = "Humanus"}
            pValor = reg.CR_LeValor("Opcoes", pModulo & "." & pOpcao)
            Return 0
        End Function
    End Class

End Namespace
