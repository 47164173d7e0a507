' Copies the rows of seven dictionary tables from the database reached through STRU.Cnx into the
' one reached through HCNX.Cnx, building one INSERT per source row. The tables are copied in a
' fixed order (DCN_TABELA, DCN_CAMPO, DCN_INDICE, DCN_CMPINDICE, DCN_TIPODADO, DCN_RELATORIO,
' DCN_IMPORTACAO), and oProgresso is updated with a per-table title and a running row count. Every
' value passes through fChecaCampo before it is concatenated into the statement. Any runtime error
' ends the whole copy, shows a message and makes the function return False. A checkbox handler
' also enables or disables the controls used to pick the structure database.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VBLibrary
Imports System.ComponentModel
Partial Friend Class ATU_ConvBD
	Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Returns True only when all seven tables have been read and inserted without a runtime error.
    ''' </summary>
    Function fDBCopiaDicion() As Boolean

        Dim SQL As String = ""

        ' From here on, any error jumps to the handler; the cursor is set after this so both exit
        ' paths restore it.
        On Error GoTo Erro_Executar_SQL
        Me.MousePointer = VBRUN.MousePointerConstants.vbHourglass

        '--------------------------------------------------------------------------
        'Copiando do Estrutura para as bases do DocImage
        '--------------------------------------------------------------------------
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_TABELA"
        ' Empty text with stage 0 marks the first table; the stage value stays fixed per table and
        ' steps by 15, from 0 up to 90 across the seven tables.
        Call oProgresso.CR_SetProgresso("", 0)

        Dim J As Integer
        Dim RSS As ADODB.Recordset
        J = 0

        SQL = "SELECT * FROM DCN_TABELA"

        ' The recordset is walked forward until EOF; an empty source table skips the loop and
        ' inserts nothing.
        RSS = STRU.Cnx.Execute(SQL, , 0)

        Do While Not RSS.EOF

            ' J counts rows copied from the current table and is shown as the progress text.
            J = J + 1
            Call oProgresso.CR_SetProgresso(CStr(J), 0)

            ' No column list is given, so the values below must follow the destination table's
            ' column order exactly; adding or reordering columns there breaks the insert.
            SQL = "INSERT INTO DCN_TABELA "
            SQL = SQL & "VALUES ("
            ' Concatenating with "" turns a Null field into an empty string before fChecaCampo
            ' sees it.
            SQL = SQL & fChecaCampo("" & RSS.Fields("TabNome").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("tabDescricao").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("tabObserv").Value, 10)
            ' This is string concatenation, not addition: a value of 7 becomes "07" and Null
            ' becomes "0", so numeric fields never reach fChecaCampo empty.
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("TabClasse").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabOcorrencias").Value, 4)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabTamRegistro").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("tabNomeExterno").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabTipo").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("tabNomeSegmento").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabFatorIndividual").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabDono").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabPodeImportar").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("TabFamiliaDados").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("TabOrdemImport").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabGeraChave").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tabMantemConteudo").Value, 3) & ")"

            ' A failing insert, such as a duplicate key, jumps to the handler; nothing here undoes
            ' rows already inserted for this or earlier tables.
            HCNX.Cnx.Execute(SQL)
            ' Advancing before the next EOF test is what ends the loop; without it the same row
            ' would be inserted forever.
            RSS.MoveNext()
            DoEvents6()

        Loop

        ' Second table; its stage value moves to 15.
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_CAMPO"
        Call oProgresso.CR_SetProgresso("", 15)

        ' The counter is reset so the progress text counts rows of this table only.
        J = 0

        SQL = "SELECT * FROM DCN_CAMPO"

        RSS = STRU.Cnx.Execute(SQL, , 0)

        Do While Not RSS.EOF

            J = J + 1
            Call oProgresso.CR_SetProgresso(CStr(J), 15)

            ' Same column-order rule as DCN_TABELA: fourteen values in destination column order.
            SQL = "INSERT INTO DCN_CAMPO "
            SQL = SQL & "VALUES ("
            SQL = SQL & fChecaCampo("" & RSS.Fields("cmpTabNome").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpNroCampo").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("cmpNome").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("cmpDescricao").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpTipo").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpTamanho").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpTamLayOut").Value, 6)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpChaveEstrang").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("cmpTabChvEstrang").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("cmpObserv").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpChavePrimaria").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpObrigatorio").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("cmpAlias").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cmpLista").Value, 3) & ")"

            HCNX.Cnx.Execute(SQL)
            RSS.MoveNext()
            DoEvents6()

        Loop

        ' Third table, stage 30.
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_INDICE"
        Call oProgresso.CR_SetProgresso("", 30)

        J = 0

        SQL = "SELECT * FROM DCN_INDICE"

        RSS = STRU.Cnx.Execute(SQL, , 0)

        Do While Not RSS.EOF

            J = J + 1
            Call oProgresso.CR_SetProgresso(CStr(J), 30)

            ' Six values in destination column order.
            SQL = "INSERT INTO DCN_INDICE "
            SQL = SQL & "VALUES ("
            SQL = SQL & fChecaCampo("" & RSS.Fields("idxTabNome").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("IdxNome").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("idxUnico").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("idxPrimario").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("idxObserv").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("idxNomeSegmento").Value, 10) & ")"

            HCNX.Cnx.Execute(SQL)
            RSS.MoveNext()
            DoEvents6()

        Loop

        ' Fourth table, stage 45.
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_CMPINDICE"
        Call oProgresso.CR_SetProgresso("", 45)

        J = 0

        SQL = "SELECT * FROM DCN_CMPINDICE"

        RSS = STRU.Cnx.Execute(SQL, , 0)

        Do While Not RSS.EOF

            J = J + 1
            Call oProgresso.CR_SetProgresso(CStr(J), 45)

            ' Five values in destination column order.
            SQL = "INSERT INTO DCN_CMPINDICE "
            SQL = SQL & "VALUES ("
            SQL = SQL & fChecaCampo("" & RSS.Fields("cixTabNome").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("cixIdxNome").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cixPosicao").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("CixNomeCampo").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("cixOrdClassif").Value, 3) & ")"

            HCNX.Cnx.Execute(SQL)
            RSS.MoveNext()
            DoEvents6()

        Loop

        ' Fifth table, stage 60.
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_TIPODADO"
        Call oProgresso.CR_SetProgresso("", 60)

        J = 0

        SQL = "SELECT * FROM DCN_TIPODADO"

        RSS = STRU.Cnx.Execute(SQL, , 0)

        Do While Not RSS.EOF

            J = J + 1
            Call oProgresso.CR_SetProgresso(CStr(J), 60)

            ' Three values, starting with two numeric fields, in destination column order.
            SQL = "INSERT INTO DCN_TIPODADO "
            SQL = SQL & "VALUES ("
            SQL = SQL & fChecaCampo(0 & RSS.Fields("tpdTipoBanco").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("tpdTipoDadoVB").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("tpdTipoDadoODBC").Value, 10) & ")"

            HCNX.Cnx.Execute(SQL)
            RSS.MoveNext()
            DoEvents6()

        Loop

        ' Sixth table, stage 75; all three of its fields are treated as text.
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_RELATORIO"
        Call oProgresso.CR_SetProgresso("", 75)

        J = 0

        SQL = "SELECT * FROM DCN_RELATORIO"

        RSS = STRU.Cnx.Execute(SQL, , 0)

        Do While Not RSS.EOF

            J = J + 1
            Call oProgresso.CR_SetProgresso(CStr(J), 75)

            SQL = "INSERT INTO DCN_RELATORIO "
            SQL = SQL & "VALUES ("
            SQL = SQL & fChecaCampo("" & RSS.Fields("relCodigo").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("relTipo").Value, 10)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("relDescricao").Value, 10) & ")"

            HCNX.Cnx.Execute(SQL)
            RSS.MoveNext()
            DoEvents6()

        Loop

        ' Last table, stage 90.
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_IMPORTACAO"
        Call oProgresso.CR_SetProgresso("", 90)

        J = 0

        SQL = "SELECT * FROM DCN_IMPORTACAO"

        RSS = STRU.Cnx.Execute(SQL, , 0)

        Do While Not RSS.EOF

            J = J + 1
            Call oProgresso.CR_SetProgresso(CStr(J), 90)

            ' Five values in destination column order.
            SQL = "INSERT INTO DCN_IMPORTACAO "
            SQL = SQL & "VALUES ("
            SQL = SQL & fChecaCampo(0 & RSS.Fields("impFamiliadados").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("impTabela").Value, 10)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("impOrdem").Value, 3)
            SQL = SQL & "," & fChecaCampo(0 & RSS.Fields("impGeraChave").Value, 3)
            SQL = SQL & "," & fChecaCampo("" & RSS.Fields("impNomeExterno").Value, 10) & ")"

            HCNX.Cnx.Execute(SQL)
            RSS.MoveNext()
            DoEvents6()

        Loop

        ' Reached only after all seven loops finish; the error path sets False instead.
        fDBCopiaDicion = True

Exit_Executar_SQL:

        ' Shared exit for success and failure, so the hourglass set at the start is always
        ' cleared.
        Me.MousePointer = VBRUN.MousePointerConstants.vbDefault

        Exit Function

Erro_Executar_SQL:

        ' Shows the error number and description under the copy's title, then marks the whole copy
        ' as failed.
        MsgBox6("(" & Err.Number & ")-" & Err.Description, MsgBoxStyle.Critical, "Cópia do Dicionário")
        fDBCopiaDicion = False
        ' Resuming at the exit label clears the error state, restores the cursor and returns the
        ' False just set.
        Resume Exit_Executar_SQL
        Resume

    End Function

	
	''' <summary>
	''' Keeps the structure-database frame, browse button and label usable only while the checkbox
	''' is checked.
	''' </summary>
	Private Sub chkAtuDicion_Click() Handles chkAtuDicion.Click
		
		' Only the checked state enables the three controls; unchecked or any other state disables
		' them.
		If chkAtuDicion.Value = VBRUN.CheckBoxConstants.vbChecked Then
			frBDEstrutura.Enabled = True
			cmdBuscaBDEstrutura.Enabled = True
			lblBDEstrut.Enabled = True
		Else
			frBDEstrutura.Enabled = False
			cmdBuscaBDEstrutura.Enabled = False
			lblBDEstrut.Enabled = False
		End If
		
	End Sub
End Class
