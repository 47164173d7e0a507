Partial Friend Class ATU_ConvBD
	Inherits VBLibrary.VB6Form

	''' <summary>
	''' Copies the shipped reference tables from the structure database (STRU) into the customer
	''' database (HCNX), one table after another, in a fixed order. Returns True only when every
	''' block finishes. Each block follows one of three rules: always replace; copy only when the
	''' customer table is empty; or force a refresh for certain I_iNroServico values. On any error
	''' it returns False after showing a message.
	''' </summary>
	Private Function fDBCopiaTabPrivativas() As Boolean
		' Any failure in any block jumps to bd_erro and ends the whole copy. Nothing here opens a
		' transaction. Tables finished earlier keep their new contents, and the table being copied
		' can be left emptied or partly filled.
		On Error GoTo bd_erro
		' mSQL holds one statement at a time: a DELETE, a SELECT against one of the two
		' connections, then the INSERT built for the current row. Each statement is built from
		' scratch, starting with an assignment rather than an append, so no text from the previous
		' statement is carried into the next Execute.
		Dim mSQL As String = ""
		' mRS first holds the customer-side emptiness probe from HCNX and is then reassigned to
		' the structure-side SELECT from STRU for the same table. Each loop reads whichever
		' recordset was assigned last, so the reassignment must come before the loop.
		Dim mRS As ADODB.Recordset
		' mRSAux is used only for existence lookups against the customer connection in the
		' AGCAUAC, AGCAUDC and TIPO_AFASTAMENTO blocks. Keeping it separate lets the structure
		' recordset in mRS hold its position while one code is checked.
		Dim mRSAux As ADODB.Recordset
		' Row counter for the current block. It is set back to 0 at the start of each block and
		' passed as the first argument of the per-row CR_SetProgresso calls, while the title calls
		' pass an empty string in that place.
		Dim mContador As Integer = 0
		' mTabela drives both the progress title and the table name in every statement of a block.
		' It must be set before each block's progress call and SQL.
		Dim mTabela As String = "CARACTERISTICA_HEADER"
		' Stop flag for the pre-scans of LOCALATG, AGCAUAC and AGCAUDC. A customer row that fails
		' the length test sets it to True and skips that table's copy. It is reset to False before
		' each scan, so one table's result does not carry over to the next.
		Dim mSomenteAdmissao As Boolean
		' Holds the denomination after punctuation has been replaced, in the blocks that clean
		' that column before it is passed to fChecaCampo.
		Dim mAuxString As String = ""
		' The hourglass is reset at bd_fim, which both the success path and the error path pass
		' through.
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbHourglass
		' The title is set before any statement of the block runs, so the progress window already
		' names CARACTERISTICA_HEADER when its DELETE executes. Every later block follows the same
		' order: name, title, bar value, counter reset, then SQL.
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 8)
		'Característica do Cabeçalho
		mSQL = "DELETE FROM " & mTabela
		' This table is emptied unconditionally, whatever I_iNroServico is and whatever rows the
		' customer holds. After the copy it holds exactly the structure rows.
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		' Execute with options 0 returns the structure rows, which the loop walks forward once
		' with MoveNext until EOF. Only Fields and MoveNext are used on the recordset.
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		' If the structure table has no rows, the loop body never runs and the customer table is
		' left empty after the DELETE above.
		Do While Not mRS.EOF
			mContador = mContador + 1
			' The per-row call passes the running count together with the same bar value, 8, that
			' this block's title call used.
			Call oProgresso.CR_SetProgresso(mContador, 8)
			' VALUES are positional, with no column list. The customer table must have exactly
			' these columns in this order. An added or reordered column makes the INSERT fail or
			' fills the wrong column. The same holds for every INSERT below except
			' TIPO_AFASTAMENTO.
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			' Text fields are prefixed with "" so a null field reaches fChecaCampo as an empty
			' string. Text columns are passed with 10, numeric columns with 3.
			mSQL = mSQL & fChecaCampo("" & mRS.Fields("cahCodAssunto").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cahDenominacao").Value, 10)
			' Numeric fields are prefixed with 0, so a null becomes "0" and a value of 5 becomes
			' "05", which still reads as 5.
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("cahIdManutencao").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cahreserva").Value, 10) & ")"
			' Each row is sent as its own statement on HCNX, one round trip per row. Unlike the
			' batched copies in the other methods of this class, nothing here depends on BDTipo.
			HCNX.Cnx.Execute(mSQL)
			' The cursor advances only after the INSERT succeeds. A failing INSERT jumps to
			' bd_erro with the recordset still on the row that failed.
			mRS.MoveNext()
			' Lets the form repaint and process messages between rows, so a long copy does not
			' freeze the window. Other events of the form can run mid-copy.
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		' mTabela is switched before the title and SQL are built. SITUACAO follows the same
		' always-replace pattern as the block above, with the three cad columns code, denomination
		' and reserve.
		mTabela = "SITUACAO"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		' Resetting the counter keeps this block's progress count from continuing the previous
		' table's count.
		mContador = 0
		mSQL = "DELETE FROM " & mTabela
		' SITUACAO is emptied unconditionally, so existing customer rows are replaced even when
		' I_iNroServico matches none of the forced-refresh lists below.
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			Call oProgresso.CR_SetProgresso(mContador, 16)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		mTabela = "RUBHOMLG"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' This probe reads the customer connection. The SELECT inside the branch reads the
		' structure connection, and both results go into mRS in turn.
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		' Copy-if-empty rule: structure rows are copied only when the customer table has no rows
		' at all. Existing customer rows are never merged with or updated from newer shipped rows.
		' The DELETE below therefore runs on a table already known to be empty.
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			' From here mRS points at the structure rows. The customer probe recordset, already
			' known to be at EOF, is no longer used.
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 16)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		' TPAFHNET uses the copy-if-empty rule, like RUBHOMLG, but its third column comes from
		' cadCausaRescHumanus instead of cadreserva.
		mTabela = "TPAFHNET"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 16)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				' The third value is read from the structure field cadCausaRescHumanus. The
				' customer table's third column must accept that text, because the INSERT has no
				' column list.
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadCausaRescHumanus").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "VINCULO"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		' Bar value 24 for VINCULO. The blocks in this first group raise the value step by step
		' (8, 16, 24, 32 and so on), so the bar gives a rough position within the whole copy.
		Call oProgresso.CR_SetProgresso("", 24)
		mContador = 0
		mSQL = "DELETE FROM " & mTabela
		' Always replaced in full, regardless of I_iNroServico or existing rows.
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			Call oProgresso.CR_SetProgresso(mContador, 24)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		' MOVREMAG uses the copy-if-empty rule with the three cad columns, so a customer who
		' already has any row in it keeps those rows unchanged.
		mTabela = "MOVREMAG"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 32)
		mContador = 0
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 32)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		' FGCAURES is handled exactly like MOVREMAG, with bar value 40.
		mTabela = "FGCAURES"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 40)
		mContador = 0
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 40)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "CATEGTRA"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 48)
		mContador = 0
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			' Runs only when the customer CATEGTRA has no rows.
			mSQL = "DELETE FROM " & mTabela & " WHERE cadCodDetAssunto <> '00'"
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			' The structure SELECT has no filter. A structure row with code '00' is inserted like
			' any other row.
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 48)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		' TABOCOR uses the copy-if-empty rule with bar value 56.
		mTabela = "TABOCOR"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 56)
		mContador = 0
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 56)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		' TABCDREC uses the copy-if-empty rule with bar value 64.
		mTabela = "TABCDREC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 64)
		mContador = 0
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 64)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "GRL_INFOR_ALVO_N"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 72)
		mContador = 0
		' Only rows with griPropSentenca = 1 and griTipoBanco below 10 are replaced; every other
		' customer row is kept. The SELECT below must use the same filter, or rows would be
		' deleted without being copied back, or copied next to rows that were kept.
		mSQL = "DELETE FROM " & mTabela
		' Example: a customer row with griPropSentenca 0, or with griTipoBanco 12, does not match
		' this filter and stays in place. Only rows with flag 1 and a bank type below 10 are
		' removed.
		mSQL = mSQL & " WHERE griPropSentenca=1"
		mSQL = mSQL & " AND griTipoBanco < 10"
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		mSQL = mSQL & " WHERE griPropSentenca=1"
		mSQL = mSQL & " AND griTipoBanco < 10"
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			Call oProgresso.CR_SetProgresso(mContador, 72)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			' Four positional values in the order code, bank type, denomination, sentence flag.
			' The bank type and the flag go through the numeric form, with the 0 prefix and 3.
			mSQL = mSQL & fChecaCampo("" & mRS.Fields("griCodInfAlvo").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("griTipoBanco").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("griDenominacao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("griPropSentenca").Value, 3) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		mTabela = "GRL_INFALVO_CLAUSULA"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 80)
		mContador = 0
		' The subquery reads the customer's GRL_INFOR_ALVO_N as the previous block left it, so
		' this block must stay after that one. Only clause rows whose target code is in the
		' filtered set are removed; clauses of other target codes are kept.
		mSQL = "DELETE FROM " & mTabela
		mSQL = mSQL & " WHERE griCodInfAlvo IN"
		mSQL = mSQL & " (SELECT griCodInfAlvo FROM GRL_INFOR_ALVO_N "
		mSQL = mSQL & "  WHERE griPropSentenca=1 AND griTipoBanco < 10)"
		HCNX.Cnx.Execute(mSQL)
		' The previous block made the customer's filtered GRL_INFOR_ALVO_N rows match the
		' structure's filtered rows. So this subquery on STRU selects the same target codes as the
		' DELETE subquery on HCNX did.
		mSQL = "SELECT * FROM " & mTabela & " IC"
		mSQL = mSQL & " WHERE IC.griCodInfAlvo IN"
		mSQL = mSQL & " (SELECT IA.griCodInfAlvo FROM GRL_INFOR_ALVO_N  IA"
		' The unqualified griTipoBanco resolves to IA, the nearest table in scope that has that
		' column, so the filter matches the one in the DELETE above.
		mSQL = mSQL & "  WHERE IA.griPropSentenca=1 AND griTipoBanco < 10)"
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			Call oProgresso.CR_SetProgresso(mContador, 80)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			' Five positional values: code, bank type, clause code, segment number and segment
			' text. The bank type and the segment number are numeric and use the 0 prefix.
			mSQL = mSQL & fChecaCampo("" & mRS.Fields("griCodInfAlvo").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("griTipoBanco").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("griCodClausula").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("griNroSegmento").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("griTextoSegmento").Value, 10) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		mTabela = "REGINTERNO"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 88)
		mContador = 0
		mSQL = "DELETE FROM " & mTabela
		' Always replaced in full. Customer-added rows in REGINTERNO do not survive the upgrade.
		HCNX.Cnx.Execute(mSQL)
		' REGINTERNO has three text columns, rgiCodigo, rgidescricao and rgiTipoDado, all passed
		' with 10.
		mSQL = "SELECT * FROM " & mTabela
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			Call oProgresso.CR_SetProgresso(mContador, 88)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			mSQL = mSQL & fChecaCampo("" & mRS.Fields("rgiCodigo").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("rgidescricao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("rgiTipoDado").Value, 10) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		mTabela = "SIS_RECURSO_SISTEMA"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 96)
		mContador = 0
		mSQL = "DELETE FROM " & mTabela
		' Always replaced in full from the structure database.
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			Call oProgresso.CR_SetProgresso(mContador, 96)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			' Eleven positional values. NroModulo, Indentacao, NodoFolha, TratamSeguranca and
			' Opcional are numeric and use the 0 prefix with 3. The other six are text and use the
			' "" prefix with 10.
			mSQL = mSQL & fChecaCampo(0 & mRS.Fields("NroModulo").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("RootKey").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("ItemKey").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("Indentacao").Value, 3)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("NodoFolha").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("ItemID").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("Descricao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("TratamSeguranca").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("PrivilegioPadrao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("Opcional").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("CustomFlagID").Value, 10) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		mTabela = "TRN_ATRIBUTO"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 97)
		mContador = 0
		mSQL = "DELETE FROM " & mTabela
		' Always replaced in full from the structure database.
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			Call oProgresso.CR_SetProgresso(mContador, 97)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			' Eleven positional values. atrCodAtributo, atrTipoAtributo, atrTamanho, atrDecimais
			' and atrPickList are numeric. The remaining six are text.
			mSQL = mSQL & fChecaCampo(0 & mRS.Fields("atrCodAtributo").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("atrDenominacao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("atrTabelaOrigem").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("atrChave").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("atrNomeInterno").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("atrTipoAtributo").Value, 3)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("atrTamanho").Value, 3)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("atrDecimais").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("atrLegenda").Value, 10)
			mSQL = mSQL & "," & fChecaCampo(0 & mRS.Fields("atrPickList").Value, 3)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("atrPListComent").Value, 10) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		mTabela = "RBSOCIAL"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		' The title call passes 16, lower than the 97 of the block before, and this block's
		' per-row calls pass 97. The blocks after this one keep 16 for the title and 98 for each
		' row, until TPFORNEC.
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' For these I_iNroServico values the table is emptied first, so the empty check below
		' always passes and the table is refilled from the structure database. For any other value
		' the copy-if-empty rule applies unchanged.
		If I_iNroServico = 34 Or I_iNroServico = 803 Or I_iNroServico = 36 Or I_iNroServico = 817 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		'* Inclui RUBRICAS ZERADAS NO ESOCIAL
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			' Rows are read from the structure connection, while every INSERT goes to the customer
			' connection.
			Do While Not mRS.EOF
				mContador = mContador + 1
				' Per-row calls in this block pass 97. The following copy-if-empty blocks pass 98.
				Call oProgresso.CR_SetProgresso(mContador, 97)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TBPAISES"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' For services 29 and 787, TBPAISES is emptied, so the empty check passes and the whole
		' table is reloaded. Other services keep existing rows.
		If I_iNroServico = 29 Or I_iNroServico = 787 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10)
				' TBPAISES has a fourth column, cadCodRais, after the three usual cad columns.
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadCodRais").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TPLOGRAD"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' TPLOGRAD is forced for services 34 and 803 here. fDBCopiaTabPrivativas627 copies the
		' same table with the same four fields for service 627, sending its rows in batches.
		If I_iNroServico = 34 Or I_iNroServico = 803 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadCodRais").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "MOVESOC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' MOVESOC is refreshed for services 25, 775 and 777. For any other service it is filled
		' only when empty.
		If I_iNroServico = 25 Or I_iNroServico = 775 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TPRSESOC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' For services 35 and 808 TPRSESOC is emptied and reloaded. Like TPAFHNET, its third value
		' comes from cadCausaRescHumanus.
		If I_iNroServico = 35 Or I_iNroServico = 808 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadCausaRescHumanus").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TPDPESOC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' TPDPESOC is forced for services 28, 775 and 777, a list different from MOVESOC's, which
		' has 25 in place of 28.
		If I_iNroServico = 28 Or I_iNroServico = 775 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "CATTRAES"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' CATTRAES is forced for services 34 and 803, the same list as TPLOGRAD.
		If I_iNroServico = 34 Or I_iNroServico = 803 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TABOCESO"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' TABOCESO, SITGRCAT, LOCALATG, AGCAUAC, AGCAUDC and NATLESAO share the forced list 25,
		' 739 and 777.
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "SITGRCAT"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "LOCALATG"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		' Scans the customer rows and stops at the first code longer than 3 characters. If such a
		' code exists, the whole copy is skipped. Otherwise only structure rows with codes longer
		' than 3 characters are inserted, next to the short codes already present. Example:
		' customer holds "01" and "02", structure holds "01" and "0101"; only "0101" is inserted.
		' After a forced delete, short codes are not restored.
		mSomenteAdmissao = False
		' The scan reads the customer rows from HCNX. On an empty customer table, including one
		' just emptied by the forced DELETE, it ends at once with the flag False, so the copy
		' runs.
		Do While Not mRS.EOF
			If VBLibrary.VB6Methods.Len6(mRS.Fields("cadCodDetAssunto").Value) > 3 Then
				mSomenteAdmissao = True
				Exit Do
			End If
			mRS.MoveNext()
		Loop
		If Not mSomenteAdmissao Then
			mSQL = "SELECT * FROM " & mTabela
			' This block has no emptiness check and no DELETE of its own. Long codes from the
			' structure are inserted next to whatever customer rows remain.
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				' mContador counts only inserted rows here, not rows read, so the progress count
				' can stay below the size of the structure table.
				If VBLibrary.VB6Methods.Len6(mRS.Fields("cadCodDetAssunto").Value) > 3 Then
					mContador = mContador + 1
					Call oProgresso.CR_SetProgresso(mContador, 98)
					mSQL = "INSERT INTO " & mTabela
					mSQL = mSQL & " VALUES ("
					mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
					mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
					mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
					HCNX.Cnx.Execute(mSQL)
				End If
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "AGCAUAC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		' If any customer denomination is longer than 50 characters, nothing is copied. Otherwise
		' each structure row is inserted only when its code is missing from the customer table.
		' Rows already present keep their own text, and customer rows absent from the structure
		' database are never removed.
		mSomenteAdmissao = False
		' On an empty customer table the scan ends at once with the flag False. Every structure
		' row is then inserted, because each lookup below finds nothing.
		Do While Not mRS.EOF
			If VBLibrary.VB6Methods.Len6(mRS.Fields("cadDenominacao").Value) > 50 Then
				mSomenteAdmissao = True
				Exit Do
			End If
			mRS.MoveNext()
		Loop
		If Not mSomenteAdmissao Then
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				' Codes are looked up one query per structure row; a single quote in a code is
				' doubled so the literal stays closed. Example: A'B becomes 'A''B'.
				mSQL = "SELECT * FROM " & mTabela & " WHERE cadCodDetAssunto = '" & Replace("" & mRS.Fields("cadCodDetAssunto").Value, "'", "''") & "'"
				' Lookups use the same HCNX connection as the INSERTs, so a code that appears
				' twice in the structure table is inserted once: the second lookup finds the row
				' inserted for the first.
				mRSAux = HCNX.Cnx.Execute(mSQL, , 0)
				If mRSAux.EOF Then
					mContador = mContador + 1
					Call oProgresso.CR_SetProgresso(mContador, 98)
					mSQL = "INSERT INTO " & mTabela
					mSQL = mSQL & " VALUES ("
					mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
					mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
					mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
					HCNX.Cnx.Execute(mSQL)
				End If
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "AGCAUDC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		' AGCAUDC repeats the AGCAUAC rule: a customer denomination longer than 50 characters
		' stops the copy. Otherwise only codes missing from the customer table are added.
		mSomenteAdmissao = False
		Do While Not mRS.EOF
			If VBLibrary.VB6Methods.Len6(mRS.Fields("cadDenominacao").Value) > 50 Then
				mSomenteAdmissao = True
				Exit Do
			End If
			mRS.MoveNext()
		Loop
		If Not mSomenteAdmissao Then
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mSQL = "SELECT * FROM " & mTabela & " WHERE cadCodDetAssunto = '" & Replace("" & mRS.Fields("cadCodDetAssunto").Value, "'", "''") & "'"
				mRSAux = HCNX.Cnx.Execute(mSQL, , 0)
				If mRSAux.EOF Then
					mContador = mContador + 1
					Call oProgresso.CR_SetProgresso(mContador, 98)
					mSQL = "INSERT INTO " & mTabela
					mSQL = mSQL & " VALUES ("
					mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
					mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
					mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
					HCNX.Cnx.Execute(mSQL)
				End If
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "FTRSMATR"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' This table has the widest forced refresh list of all blocks: eight I_iNroServico values.
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Or I_iNroServico = 34 Or I_iNroServico = 806 Or I_iNroServico = 35 Or I_iNroServico = 808 Or I_iNroServico = 814 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		' FTRSMATR writes four columns, with cadCodRais last, and cleans only the denomination.
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				' Only the denomination is cleaned. Parentheses, commas, single quotes and double
				' quotes each become one space, so the length is unchanged. Example: A (b), 'c'
				' becomes "A  b    c ". The code and the other columns go to fChecaCampo as read.
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadCodRais").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "NATLESAO"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		'* NO eSocial na parte 2, este arquivo vai para a T053
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "MOTAFAES"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' This DELETE runs unconditionally, unlike the forced deletes in the blocks around it. The
		' empty check below therefore always passes, and MOTAFAES is refilled on every run.
		mSQL = "DELETE FROM " & mTabela
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TPACTRAB"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' TPACTRAB is forced for services 25, 739, 777, 34 and 806. It cleans the denomination
		' like FTRSMATR but writes only three columns, without cadCodRais.
		If I_iNroServico = 25 Or I_iNroServico = 739 Or I_iNroServico = 777 Or I_iNroServico = 34 Or I_iNroServico = 806 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "PROCDIAG"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' PROCDIAG and ATPEINES are forced for services 35 and 808 and both clean the denomination
		' before insertion.
		If I_iNroServico = 35 Or I_iNroServico = 808 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "ATPEINES"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		If I_iNroServico = 35 Or I_iNroServico = 808 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TRCAEXSI"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' The forced refresh list here differs from the neighbouring blocks and includes 36 and
		' 817.
		If I_iNroServico = 35 Or I_iNroServico = 808 Or I_iNroServico = 36 Or I_iNroServico = 817 Then '* J03 pode ser em outra tabela
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If

		mTabela = "PRPLADOC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' PRPLADOC is forced for services 33 and 798, a list no other block here uses.
		If I_iNroServico = 33 Or I_iNroServico = 798 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If

		mTabela = "TPBNPRPP"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		' TPBNPRPP and TPCEBNPR are forced for services 34 and 803 and clean the denomination the
		' same way as the blocks above.
		If I_iNroServico = 34 Or I_iNroServico = 803 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		mTabela = "TPCEBNPR"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		If I_iNroServico = 34 Or I_iNroServico = 803 Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
		End If
		mSQL = "SELECT * FROM " & mTabela
		mRS = HCNX.Cnx.Execute(mSQL, , 0)
		If mRS.EOF Then
			mSQL = "DELETE FROM " & mTabela
			HCNX.Cnx.Execute(mSQL)
			mSQL = "SELECT * FROM " & mTabela
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				mContador = mContador + 1
				Call oProgresso.CR_SetProgresso(mContador, 98)
				mSQL = "INSERT INTO " & mTabela
				mSQL = mSQL & " VALUES ("
				mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
				mAuxString = "" & mRS.Fields("cadDenominacao").Value
				mAuxString = Replace(mAuxString, "(", " ")
				mAuxString = Replace(mAuxString, ")", " ")
				mAuxString = Replace(mAuxString, ",", " ")
				mAuxString = Replace(mAuxString, "'", " ")
				mAuxString = Replace(mAuxString, """", " ")
				mSQL = mSQL & "," & fChecaCampo(mAuxString, 10)
				mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
				HCNX.Cnx.Execute(mSQL)
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		' This block runs only for I_iNroServico 34, 803 or 572; for every other value
		' TIPO_AFASTAMENTO is not touched.
		If I_iNroServico = 34 Or I_iNroServico = 803 Or I_iNroServico = 572 Then
			mTabela = "TIPO_AFASTAMENTO"
			oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
			Call oProgresso.CR_SetProgresso("", 16)
			mContador = 0
			'* Inclui Tipo Afastamento 42 (Cessao/Requisição) para o eSocial
			mSQL = "DELETE FROM TIPO_AFASTAMENTO WHERE tafTipoAfastamento ='42'"
			HCNX.Cnx.Execute(mSQL)
			' Only code '42' is read from the structure. If the structure lacks it, the loop does
			' not run and the customer ends up with no '42' row.
			mSQL = "SELECT * FROM TIPO_AFASTAMENTO WHERE tafTipoAfastamento ='42'"
			mRS = STRU.Cnx.Execute(mSQL, , 0)
			Do While Not mRS.EOF
				' The DELETE above removed code '42', so the first lookup finds nothing and the
				' row is inserted. A second structure row with the same code would find the first
				' insert and be skipped.
				mSQL = "SELECT * FROM " & mTabela & " WHERE tafTipoAfastamento = '" & Replace("" & mRS.Fields("tafTipoAfastamento").Value, "'", "''") & "'"
				mRSAux = HCNX.Cnx.Execute(mSQL, , 0)
				If mRSAux.EOF Then
					mContador = mContador + 1
					Call oProgresso.CR_SetProgresso(mContador, 98)
					' Unlike the other blocks, this INSERT names its columns. Column order in the
					' customer table does not matter here, but every listed column must exist in
					' it.
					mSQL = "INSERT INTO TIPO_AFASTAMENTO("
					' Fourteen columns are listed: three text, two numeric flags, six codes, one
					' numeric flag and two more codes. The VALUES below follow this exact order.
					mSQL = mSQL & " tafTipoAfastamento,"
					mSQL = mSQL & " tafDenominacao,"
					mSQL = mSQL & "tafReserva,"
					mSQL = mSQL & "tafAfetaFerias,"
					mSQL = mSQL & "tafAfetaRais,"
					mSQL = mSQL & "tafCodFGTS,"
					mSQL = mSQL & "tafCodRAIS,"
					mSQL = mSQL & "tafCodCAGED,"
					mSQL = mSQL & "tafRetCodFGTS,"
					mSQL = mSQL & "tafRetCodRAIS,"
					mSQL = mSQL & "tafRetCodCAGED,"
					mSQL = mSQL & "tafESIntegraESocial,"
					mSQL = mSQL & "tafESCodESocial,"
					mSQL = mSQL & "tafESCodRetESocial)"
					mSQL = mSQL & " VALUES ("
					' The code is quoted here with its single quotes doubled. Example: A'B is
					' written as 'A''B'.
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafTipoAfastamento").Value, "'", "''") & "',"
					' Unlike the code columns, which double their quotes with Replace,
					' denomination and reserve pass through oLib.CR_fCheckTexto, and the enclosing
					' quotes are added here.
					mSQL = mSQL & "'" & oLib.CR_fCheckTexto("" & mRS.Fields("tafDenominacao").Value) & "',"
					mSQL = mSQL & "'" & oLib.CR_fCheckTexto("" & mRS.Fields("tafReserva").Value) & "',"
					' Numeric flags are built as "0" joined to the field text. A null flag becomes
					' 0, and a value of 1 becomes 01, which SQL still reads as 1.
					mSQL = mSQL & 0 & mRS.Fields("tafAfetaFerias").Value & ","
					mSQL = mSQL & 0 & mRS.Fields("tafAfetaRais").Value & ","
					' The six FGTS, RAIS and CAGED code columns are quoted with their single
					' quotes doubled. A null field becomes '' through the "" prefix.
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafCodFGTS").Value, "'", "''") & "',"
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafCodRAIS").Value, "'", "''") & "',"
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafCodCAGED").Value, "'", "''") & "',"
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafRetCodFGTS").Value, "'", "''") & "',"
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafRetCodRAIS").Value, "'", "''") & "',"
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafRetCodCAGED").Value, "'", "''") & "',"
					' Third numeric flag, built the same way as tafAfetaFerias: a null becomes 0
					' and has no quotes.
					mSQL = mSQL & 0 & mRS.Fields("tafESIntegraESocial").Value & ","
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafESCodESocial").Value, "'", "''") & "',"
					mSQL = mSQL & "'" & Replace("" & mRS.Fields("tafESCodRetESocial").Value, "'", "''") & "')"
					HCNX.Cnx.Execute(mSQL)
				End If
				mRS.MoveNext()
				VBLibrary.VB6Methods.DoEvents6()
			Loop
		End If
		' Always replaced in full. A structure table with no rows leaves the customer table empty.
		mTabela = "TPFORNEC"
		oProgresso.CR_iTituloProcesso = "Copiando..." & mTabela
		Call oProgresso.CR_SetProgresso("", 16)
		mContador = 0
		mSQL = "DELETE FROM " & mTabela
		HCNX.Cnx.Execute(mSQL)
		mSQL = "SELECT * FROM " & mTabela
		mRS = STRU.Cnx.Execute(mSQL, , 0)
		Do While Not mRS.EOF
			mContador = mContador + 1
			' TPFORNEC uses bar value 16 for both the title call and the per-row calls.
			Call oProgresso.CR_SetProgresso(mContador, 16)
			mSQL = "INSERT INTO " & mTabela
			mSQL = mSQL & " VALUES ("
			mSQL = mSQL & fChecaCampo("" & mRS.Fields("cadCodDetAssunto").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadDenominacao").Value, 10)
			mSQL = mSQL & "," & fChecaCampo("" & mRS.Fields("cadreserva").Value, 10) & ")"
			HCNX.Cnx.Execute(mSQL)
			mRS.MoveNext()
			VBLibrary.VB6Methods.DoEvents6()
		Loop
		' Progress reaches 100 only on the success path; after an error it stays at the last
		' block's value.
		Call oProgresso.CR_SetProgresso("", 100)
		' Set only after every block has finished; an error before this line leaves the result
		' False.
		fDBCopiaTabPrivativas = True
bd_fim:
		MousePointer = VBLibrary.VBRUN.MousePointerConstants.vbDefault
		Exit Function
' Shows the error number and description, returns False, and leaves through bd_fim so the mouse
' pointer is restored.
bd_erro:
		VBLibrary.VB6Methods.MsgBox6("(" & Err.Number & ")-" & Err.Description, Microsoft.VisualBasic.MsgBoxStyle.Critical, "Cópia das Tabelas Privativas")
		fDBCopiaTabPrivativas = False
		' Resume bd_fim clears the error state and continues at bd_fim, so the pointer is reset
		' after the message box closes and the function returns False.
		Resume bd_fim
		Resume
	End Function

End Class
