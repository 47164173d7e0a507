' Refreshes a fixed set of rows in the HCNX database with the matching rows read from STRU, for
' six tables in turn: target-information rows, their clauses, and the DCN_TABELA, DCN_CAMPO,
' DCN_INDICE and DCN_CMPINDICE entries for UNIDADE_NEGOCIO and UNIDADE_NEGOCIO_X_LOTACAO. Each
' table follows the same pattern: delete the selected rows in HCNX, select the same rows in STRU,
' then insert them one at a time with values built by fChecaCampo. oProgresso shows which table is
' being copied and a running row count. When lblServPack reads 614, two extra codes, SCOLPFF and
' SFINANC, are added to the target-information selection.
Option Strict Off
Option Explicit On
Imports VBLibrary
Partial Friend Class ATU_ConvBD
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' Returns True unless a runtime error occurs, in which case L1 reports it and returns False.
	''' The steps run in a fixed order, and the clause step depends on the first step having already
	''' refilled GRL_INFOR_ALVO_N in HCNX.
	''' </summary>
	Private Function fDBCopiaTabPrivativas614() As Boolean
        ' Set before any database work, so an error from either connection ends up in L1.
        On Error GoTo L1
        '
        Dim sSQL As String
        Dim sArqOrigem As String
        ' Reused for every source query; each assignment replaces the previous recordset.
        Dim rsOrigem As ADODB.Recordset
        ' Counts the rows copied for the current table and is shown as progress text; it is reset
        ' to zero before each table.
        Dim lContReg As Integer
        '
        fDBCopiaTabPrivativas614 = True
        '
        MousePointer = VBRUN.MousePointerConstants.vbHourglass
        lContReg = 0
        '
        sArqOrigem = "GRL_INFOR_ALVO_N"
        '
        oProgresso.CR_iTituloProcesso = "Copiando..." & sArqOrigem
        ' Sends empty text with the same second argument that this table's row updates use, so the
        ' new step shows before the first row arrives.
        Call oProgresso.CR_SetProgresso("", 72)
        'DELETA A GRL_INFOR_ALVO_N no BD Orig
        sSQL = "DELETE FROM " & sArqOrigem
        sSQL = sSQL & " WHERE griPropSentenca=1"
        ' AND binds tighter than OR, so in the 614 case the filter reads (griPropSentenca=1 AND
        ' griTipoBanco<10) OR code in the list; the listed codes match whatever their other values
        ' are.
        sSQL = sSQL & " AND griTipoBanco < 10"
        'Verifica se eh o ServPack 02
        If Val(lblServPack.Caption) = 614 Then
            ' The same condition is added to the SELECT below, so the rows deleted here are the
            ' same set that gets copied back from STRU.
            sSQL = sSQL & " OR (griCodInfAlvo IN ('SCOLPFF','SFINANC'))"
        End If
        '
        HCNX.Cnx.Execute(sSQL)
        '
        sSQL = "SELECT * FROM " & sArqOrigem
        sSQL = sSQL & " WHERE griPropSentenca=1"
        sSQL = sSQL & " AND griTipoBanco < 10"
        'Verifica se eh o ServPack 02
        If Val(lblServPack.Caption) = 614 Then
            sSQL = sSQL & " OR (griCodInfAlvo IN ('SCOLPFF','SFINANC'))"
        End If
        '
        'Cria RecordSET com os dados da sArqOrigem do STRU
        rsOrigem = STRU.Cnx.Execute(sSQL)
        '
        Do While Not rsOrigem.EOF
            ' The counter is an Integer, so it can count at most 32767 rows for one table.
            lContReg = lContReg + 1
            Call oProgresso.CR_SetProgresso(CStr(lContReg), 72)
            'Insere o registro no BD Orig
            sSQL = "INSERT INTO " & sArqOrigem
            sSQL = sSQL & " VALUES ("
            ' The values are positional, with no column list, so their order must match the column
            ' order of the HCNX table. Prefixing text fields with "" turns a Null into an empty
            ' string.
            sSQL = sSQL & fChecaCampo("" & rsOrigem("griCodInfAlvo").Value, 10)
            ' Prefixing numeric fields with 0 turns a Null into "0", while a value such as 7 is
            ' passed as "07"; either way fChecaCampo receives text.
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("griTipoBanco").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("griDenominacao").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("griPropSentenca").Value, 3)
            sSQL = sSQL & ")"
            '
            HCNX.Cnx.Execute(sSQL)
            '
            rsOrigem.MoveNext()
            '
            VB6Methods.DoEvents6()
        Loop
        '
        sArqOrigem = "GRL_INFALVO_CLAUSULA"
        '
        oProgresso.CR_iTituloProcesso = "Copiando..." & sArqOrigem
        Call oProgresso.CR_SetProgresso("", 80)
        '
        lContReg = 0
        ' This DELETE runs in HCNX, so its subquery reads GRL_INFOR_ALVO_N as the first step has
        ' just refilled it.
        sSQL = "DELETE FROM " & sArqOrigem
        sSQL = sSQL & " WHERE griCodInfAlvo IN"
        sSQL = sSQL & " (SELECT griCodInfAlvo FROM GRL_INFOR_ALVO_N "
        sSQL = sSQL & "  WHERE griPropSentenca=1 AND griTipoBanco < 10)"
        'Verifica se eh o ServPack 02
        If Val(lblServPack.Caption) = 614 Then
            ' Strips the subquery's closing parenthesis so that the OR lands inside it. For
            ' example, "...griTipoBanco < 10)" becomes "...griTipoBanco < 10", and then " OR
            ' (griCodInfAlvo IN ('SCOLPFF','SFINANC')))" adds the list, closes it, and closes the
            ' subquery again.
            sSQL = Strings.Left(sSQL, VB6Methods.Len6(sSQL) - 1)
            sSQL = sSQL & " OR (griCodInfAlvo IN ('SCOLPFF','SFINANC')))"
        End If
        '
        HCNX.Cnx.Execute(sSQL)
        '
        sSQL = "SELECT * FROM " & sArqOrigem & " IC"
        sSQL = sSQL & " WHERE IC.griCodInfAlvo IN"
        sSQL = sSQL & " (SELECT IA.griCodInfAlvo FROM GRL_INFOR_ALVO_N  IA"
        ' griTipoBanco is unqualified, and inside the subquery it resolves to the IA table.
        sSQL = sSQL & "  WHERE IA.griPropSentenca=1 AND griTipoBanco < 10)"
        'Verifica se eh o ServPack 02
        If Val(lblServPack.Caption) = 614 Then
            ' Uses the same trimming as the DELETE above, so the OR, which uses the IA alias,
            ' stays inside the subquery.
            sSQL = Strings.Left(sSQL, VB6Methods.Len6(sSQL) - 1)
            sSQL = sSQL & " OR (IA.griCodInfAlvo IN ('SCOLPFF','SFINANC')))"
        End If
        '
        'Cria RecordSET com os dados da sArqOrigem do STRU
        rsOrigem = STRU.Cnx.Execute(sSQL)
        '
        Do While Not rsOrigem.EOF
            lContReg = lContReg + 1
            Call oProgresso.CR_SetProgresso(CStr(lContReg), 80)
            'Insere o registro no BD Orig
            sSQL = "INSERT INTO " & sArqOrigem
            sSQL = sSQL & " VALUES ("
            sSQL = sSQL & fChecaCampo("" & rsOrigem("griCodInfAlvo").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("griTipoBanco").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("griCodClausula").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("griNroSegmento").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("griTextoSegmento").Value, 10)
            sSQL = sSQL & ")"
            '
            HCNX.Cnx.Execute(sSQL)
            '
            rsOrigem.MoveNext()
            '
            VB6Methods.DoEvents6()
        Loop
        '
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_TABELA"
        ' The second argument is 0 here and 15, 30 and 45 for the next three tables, and it is
        ' passed unchanged to every row update of that table.
        Call oProgresso.CR_SetProgresso("", 0)
        '
        lContReg = 0
        '
        'Deleta os Registros das tabelas 'UNIDADE_NEGOCIO','UNIDADE_NEGOCIO_X_LOTACAO' no HCNX
        sSQL = "DELETE FROM DCN_TABELA WHERE tabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        ' Only the entries for these two table names are replaced; rows in DCN_TABELA for any
        ' other table are left alone.
        HCNX.Cnx.Execute(sSQL)
        '
        'Cria RecordSET com os dados da DCN_Tabela do STRU
        sSQL = "SELECT * FROM DCN_TABELA WHERE tabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        rsOrigem = STRU.Cnx.Execute(sSQL)
        '
        Do While Not rsOrigem.EOF
            lContReg = lContReg + 1
            Call oProgresso.CR_SetProgresso(CStr(lContReg), 0)
            'Insere o registro no BD Orig
            sSQL = "INSERT INTO DCN_TABELA "
            sSQL = sSQL & "VALUES ("
            ' The second argument of fChecaCampo varies by field: text fields pass 10, most
            ' numeric fields pass 3, and tabOcorrencias passes 4.
            sSQL = sSQL & fChecaCampo("" & rsOrigem("TabNome").Value, 10)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("tabDescricao").Value, 10)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("tabObserv").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("TabClasse").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabOcorrencias").Value, 4)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabTamRegistro").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("tabNomeExterno").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabTipo").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("tabNomeSegmento").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabFatorIndividual").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabDono").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabPodeImportar").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("TabFamiliaDados").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("TabOrdemImport").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabGeraChave").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("tabMantemConteudo").Value, 3)
            sSQL = sSQL & ")"
            '
            HCNX.Cnx.Execute(sSQL)
            '
            rsOrigem.MoveNext()
            '
            VB6Methods.DoEvents6()
        Loop
        '
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_CAMPO"
        Call oProgresso.CR_SetProgresso("", 15)
        '
        lContReg = 0
        '
        'Deleta os Registros das tabelas 'UNIDADE_NEGOCIO','UNIDADE_NEGOCIO_X_LOTACAO' no BD Orig
        sSQL = "DELETE FROM DCN_CAMPO WHERE cmpTabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        ' DCN_CAMPO is filtered by cmpTabNome, DCN_INDICE by idxTabNome and DCN_CMPINDICE by
        ' cixTabNome, each on the same two table names.
        HCNX.Cnx.Execute(sSQL)
        '
        'Cria RecordSET com os dados da DCN_CAMPO do STRU
        sSQL = "SELECT * FROM DCN_CAMPO WHERE cmpTabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        rsOrigem = STRU.Cnx.Execute(sSQL)
        '
        Do While Not rsOrigem.EOF
            lContReg = lContReg + 1
            Call oProgresso.CR_SetProgresso(CStr(lContReg), 15)
            'Insere o registro no BD Orig
            sSQL = "INSERT INTO DCN_CAMPO "
            sSQL = sSQL & "VALUES ("
            sSQL = sSQL & fChecaCampo("" & rsOrigem("cmpTabNome").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cmpNroCampo").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("cmpNome").Value, 10)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("cmpDescricao").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cmpTipo").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cmpTamanho").Value, 3)
            ' cmpTamLayOut is read with the "" prefix and passes 6, unlike the numeric size field
            ' cmpTamanho above it.
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("cmpTamLayOut").Value, 6)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cmpChaveEstrang").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("cmpTabChvEstrang").Value, 10)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("cmpObserv").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cmpChavePrimaria").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cmpObrigatorio").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("cmpAlias").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cmpLista").Value, 3)
            sSQL = sSQL & ")"
            '
            HCNX.Cnx.Execute(sSQL)
            '
            rsOrigem.MoveNext()
            '
            VB6Methods.DoEvents6()
        Loop
        '
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_INDICE"
        Call oProgresso.CR_SetProgresso("", 30)
        '
        lContReg = 0
        '
        'Deleta os Registros das tabelas 'UNIDADE_NEGOCIO','UNIDADE_NEGOCIO_X_LOTACAO' no BD Orig
        sSQL = "DELETE FROM DCN_INDICE WHERE idxTabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        ' The DELETE and SELECT share the same IN list, so the set of rows removed matches the set
        ' copied back.
        HCNX.Cnx.Execute(sSQL)
        '
        'Cria RecordSET com os dados da DCN_INDICE do STRU
        sSQL = "SELECT * FROM DCN_INDICE WHERE idxTabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        rsOrigem = STRU.Cnx.Execute(sSQL)
        '
        Do While Not rsOrigem.EOF
            lContReg = lContReg + 1
            Call oProgresso.CR_SetProgresso(CStr(lContReg), 30)
            'Insere o registro no BD Orig
            sSQL = "INSERT INTO DCN_INDICE "
            sSQL = sSQL & "VALUES ("
            sSQL = sSQL & fChecaCampo("" & rsOrigem("idxTabNome").Value, 10)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("IdxNome").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("idxUnico").Value, 3)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("idxPrimario").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("idxObserv").Value, 10)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("idxNomeSegmento").Value, 10)
            sSQL = sSQL & ")"
            '
            HCNX.Cnx.Execute(sSQL)
            '
            rsOrigem.MoveNext()
            '
            VB6Methods.DoEvents6()
        Loop
        '
        oProgresso.CR_iTituloProcesso = "Copiando...DCN_CMPINDICE"
        Call oProgresso.CR_SetProgresso("", 45)
        '
        lContReg = 0
        '
        'Deleta os Registros das tabelas 'UNIDADE_NEGOCIO','UNIDADE_NEGOCIO_X_LOTACAO' no BD Orig
        sSQL = "DELETE FROM DCN_CMPINDICE WHERE cixTabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        HCNX.Cnx.Execute(sSQL)
        '
        'Cria RecordSET com os dados da DCN_CMPINDICE do STRU
        sSQL = "SELECT * FROM DCN_CMPINDICE WHERE cixTabNome IN ('UNIDADE_NEGOCIO' , 'UNIDADE_NEGOCIO_X_LOTACAO')"
        rsOrigem = STRU.Cnx.Execute(sSQL)
        '
        Do While Not rsOrigem.EOF
            lContReg = lContReg + 1
            Call oProgresso.CR_SetProgresso(CStr(lContReg), 45)
            'Insere o registro no BD Orig
            sSQL = "INSERT INTO DCN_CMPINDICE "
            sSQL = sSQL & "VALUES ("
            sSQL = sSQL & fChecaCampo("" & rsOrigem("cixTabNome").Value, 10)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("cixIdxNome").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cixPosicao").Value, 3)
            sSQL = sSQL & "," & fChecaCampo("" & rsOrigem("CixNomeCampo").Value, 10)
            sSQL = sSQL & "," & fChecaCampo(0 & rsOrigem("cixOrdClassif").Value, 3)
            sSQL = sSQL & ")"
            '
            HCNX.Cnx.Execute(sSQL)
            '
            rsOrigem.MoveNext()
            '
            VB6Methods.DoEvents6()
        Loop
        '
        Call oProgresso.CR_SetProgresso("", 100)
        '
ProcFim:
        ' Reached both after a normal finish and through Resume from L1, so the hourglass set at
        ' the start is cleared either way.
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Function
L1:
        ' Shows the error number and description. Statements already executed against HCNX are not
        ' undone here, so after a failure some tables may already be refreshed while others are
        ' not.
        VB6Methods.MsgBox6("(" & CStr(Err.Number) & ")-" & Err.Description, MsgBoxStyle.Critical, "Cópia das Tabelas Privativas Específica 614")
        fDBCopiaTabPrivativas614 = False
        ' Resume clears the error and continues at ProcFim, so the mouse pointer is restored
        ' before the function returns.
        Resume ProcFim
    End Function
End Class
