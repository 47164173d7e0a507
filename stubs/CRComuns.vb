' Stand-ins for the maker's small shared components: the audit trail (CRAudit80), the error
' display (CRErro80), the text and number helpers (CRLib80) and the progress window (CRProg80).

Namespace CRAudit80

    Public Class CRTrilhaAuditoria
        ''' <summary>The audit file: DBAtuMgr80-auditoria.log in the temporary folder.</summary>
        Public Shared ReadOnly Property CR_Arquivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "DBAtuMgr80-auditoria.log")

        ''' <summary>Appends one line with date, time and the text.</summary>
        Public Sub CR_Registra(ByVal pTexto As String)
            IO.File.AppendAllText(CR_Arquivo, Format(Now, "dd/MM/yyyy HH:mm:ss") & " " & pTexto & Environment.NewLine)
        End Sub
    End Class

End Namespace

Namespace CRErro80

    Public Class CRGerenciadorDeErros
        Public Function CR_ExibeErros(ByVal pNumero As Integer, ByVal pDescricao As String, ByVal pEstilo As MsgBoxStyle, ByVal pTitulo As String, ByVal pLinha As Integer) As Short
            Return CShort(VBLibrary.VB6Methods.MsgBox6("(" & pNumero & ")-" & pDescricao, pEstilo, pTitulo))
        End Function
    End Class

End Namespace

Namespace CRLib80

    Public Class CRBiblioteca
        Public Property CR_MascaraData As String = ""

        ''' <summary>The text made safe inside '...': single quotes doubled.</summary>
        Public Function CR_fCheckTexto(ByVal pTexto As String) As String
            Return Replace(pTexto, "'", "''")
        End Function

        ''' <summary>A number formatted in the current culture ("1.234,56" in pt-BR) as a SQL literal ("1234.56").</summary>
        Public Function CR_fDesformatVlr(ByVal pValor As String) As String
            Dim fmt As Globalization.NumberFormatInfo = Globalization.NumberFormatInfo.CurrentInfo
            Return Replace(Replace(pValor, fmt.NumberGroupSeparator, ""), fmt.NumberDecimalSeparator, ".")
        End Function
    End Class

End Namespace

Namespace CRProg80

    ''' <summary>A small progress window, shown by CR_SetProgresso and closed by CR_Termina.</summary>
    Public Class CRProgresso
        Public Property CR_iTituloJanela As String = ""
        Public Property CR_iTituloProcesso As String = ""
        Public Property CR_iPermiteInterromper As Boolean
        Public Property CR_iAtivaGlobal As Boolean

        Private janela As Form
        Private ReadOnly rotulo As New Label With {.Dock = DockStyle.Top, .Height = 24}
        Private ReadOnly barra As New ProgressBar With {.Dock = DockStyle.Bottom}

        ''' <summary>Shows pTexto (a text or a count) and the percentage; False: not interrupted.</summary>
        Public Function CR_SetProgresso(ByVal pTexto As Object, ByVal pPercentual As Integer) As Boolean
            If janela Is Nothing Then
                janela = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .ClientSize = New Size(360, 56), .StartPosition = FormStartPosition.CenterScreen, .TopMost = True, .ShowInTaskbar = False}
                janela.Controls.Add(rotulo)
                janela.Controls.Add(barra)
                janela.Show()
            End If
            janela.Text = CR_iTituloJanela
            rotulo.Text = CR_iTituloProcesso & " " & pTexto
            barra.Value = Math.Max(0, Math.Min(100, pPercentual))
            janela.Refresh()
            Return False
        End Function

        Public Sub CR_Termina()
            If janela Is Nothing Then Return
            janela.Controls.Clear()
            janela.Close()
            janela.Dispose()
            janela = Nothing
        End Sub
    End Class

End Namespace
