' Stand-in for the maker's service-pack runner (CRSvcPack). Its service scripts can't be had: it
' reads the database version and last service from the CR_CONTROLE table (stubs/stubs.sql) and
' records each service applied there.

Namespace CRSvcPack

    Public Class CRServicePack
        Public CR_Conexao As ADODB.Connection
        Public Property CR_ClasseBD As Short
        Public Property CR_Versao As String = ""
        Public Property CR_TableSpaceDados As String = ""
        Public Property CR_TableSpaceIndex As String = ""
        Public Property CR_DBVersao As String = ""
        Public Property CR_DBUltimoServico As Short
        Public Property CR_MsgErro As String = ""

        Public Function CR_Inicializa() As Boolean
            Try
                Dim rs As ADODB.Recordset = CR_Conexao.Execute("SELECT ctlVersao, ctlUltimoServico FROM CR_CONTROLE")
                If rs.EOF Then
                    CR_MsgErro = "Tabela de controle CR_CONTROLE vazia."
                    Return False
                End If
                CR_DBVersao = rs.Fields("ctlVersao").Value & ""
                CR_DBUltimoServico = CShort(rs.Fields("ctlUltimoServico").Value)
                Return True
            Catch ex As Exception
                CR_MsgErro = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>Records pServico as the last service applied.</summary>
        Public Function CR_ExecSrvPack(ByVal pServico As Short) As Boolean
            Try
                Using cmd As New OdbcCommand("UPDATE CR_CONTROLE SET ctlUltimoServico = ?", CR_Conexao.Odbc)
                    cmd.Parameters.AddWithValue("ctlUltimoServico", CInt(pServico))
                    cmd.ExecuteNonQuery()
                End Using
                CR_DBUltimoServico = pServico
                Return True
            Catch ex As Exception
                CR_MsgErro = ex.Message
                Return False
            End Try
        End Function
    End Class

End Namespace
