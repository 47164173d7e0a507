' Copies fixed reference tables from the STRU connection into the HCNX connection. There is one
' function per I_iNroServico value. Each function first runs a SELECT on the HCNX table. Only when
' that returns no rows does it read every row of the same table from STRU and write each one back
' as an INSERT, with every value passed through fChecaCampo. HCNX.BDTipo decides how the
' statements are sent: type 0 runs one statement per row, and other types join statements with ";"
' into batches of 50, 100 or 200, wrapped in Begin/End for type 1. Some functions empty the target
' first so the copy always runs. Each function shows an hourglass and sets fixed progress stages,
' returns True on success, and on any error shows a message box and returns False, restoring the
' pointer either way.
Imports ADODB
Imports VBLibrary

Partial Friend Class ATU_ConvBD
    Inherits VBLibrary.VB6Form

    ''' <summary>
    ''' Fills TPLOGRAD from the template connection (STRU) into HCNX, but only when the target is
    ''' empty; service 627 clears it first. Returns False after showing the error in a message box.
    ''' </summary>
    Private Function fDBCopiaTabPrivativas627() As Boolean
        ' Any failure jumps to error_Handler. Statements already executed against HCNX, including
        ' the DELETE and any batches sent, are not rolled back here.
        On Error GoTo error_Handler
        Dim mSQL As String = ""
        Dim rs As Recordset
        Dim mTab As String = "TPLOGRAD"
        Dim mInserts As String = ""
        MousePointer = VBRUN.MousePointerConstants.vbHourglass
        DBAtuLib.oProgresso.CR_iTituloProcesso = "Copiando..." + mTab
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 30)
        ' For service 627 the DELETE leaves the table empty, so the check below finds no rows and
        ' the table is reloaded in full. For any other service, existing rows are kept and nothing
        ' is copied.
        If DBAtuLib.I_iNroServico = 627 Then
            mSQL = "DELETE FROM " + mTab
            DBAtuLib.HCNX.Cnx.Execute(mSQL)
        End If
        mSQL = "SELECT * FROM " + mTab
        rs = DBAtuLib.HCNX.Cnx.Execute(mSQL, , 0)
        ' Only EOF is tested, so a single existing row in HCNX is enough to skip the whole copy.
        If rs.EOF Then
            mSQL = "SELECT * FROM " + mTab
            rs = DBAtuLib.STRU.Cnx.Execute(mSQL, , 0)
            If DBAtuLib.HCNX.BDTipo = 1 Then
                mInserts = "Begin "
            End If
            Dim mContador As Short = 0
            Do While Not rs.EOF
                mInserts = mInserts + "INSERT INTO " + mTab
                mInserts = mInserts + " VALUES ("
                ' Each field is concatenated with "" so that a Null column reaches fChecaCampo as
                ' an empty string. Values are listed by position with no column names, so the HCNX
                ' table's column order must match these four fields.
                mInserts = mInserts + fChecaCampo("" & rs.Fields("cadCodDetAssunto").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("cadDenominacao").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("cadreserva").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("cadCodRais").Value, 10) + ")"
                ' Example with BDTipo 1 and 120 source rows: batches are sent after rows 50 and
                ' 100, each as "Begin INSERT ...;INSERT ...;End;". The last 20 rows go out after
                ' the loop.
                If DBAtuLib.HCNX.BDTipo = 0 Then
                    DBAtuLib.HCNX.Cnx.Execute(mInserts)
                    mInserts = ""
                Else
                    mContador = mContador + 1
                    mInserts = mInserts + ";"
                    If mContador = 50 Then
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = mInserts + "End;"
                        End If
                        DBAtuLib.HCNX.Cnx.Execute(mInserts)
                        mInserts = ""
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = "Begin "
                        End If
                        ' The counter restarts after each flush, so it never passes 50 and fits in
                        ' a Short.
                        mContador = 0
                    End If
                End If
                rs.MoveNext()
                VB6Methods.DoEvents6()
            Loop
            ' Sends the rows left after the last full batch, for every type that batches.
            If Trim(mInserts) <> "" And UCase(Trim(mInserts)) <> "BEGIN" Then
                If DBAtuLib.HCNX.BDTipo = 1 Then
                    mInserts = mInserts + "End;"
                End If
                DBAtuLib.HCNX.Cnx.Execute(mInserts)
            End If
        End If
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 100)
        ' True is also returned when the target already had rows and nothing was copied.
        fDBCopiaTabPrivativas627 = True
error_Exit:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Function
error_Handler:
        ' Resume error_Exit clears the error and still resets the mouse pointer before the
        ' function returns False.
        VB6Methods.MsgBox6("(" & Err().Number & ")-" & Err().Description, MsgBoxStyle.Critical, "Cópia das Tabelas Privativas Específica 627")
        fDBCopiaTabPrivativas627 = False
        Resume error_Exit
    End Function
    ''' <summary>
    ''' Copies SAU_TUSS from STRU into HCNX using the same empty-target check and batching as the
    ''' other copies, with batches of 50 statements. Services 23 and 699 both clear the table first,
    ''' forcing a full reload.
    ''' </summary>
    Private Function fDBCopiaTabPrivativas699() As Boolean
        On Error GoTo error_Handler
        Dim mSQL As String = ""
        Dim rs As Recordset
        Dim mCont As Integer = 0
        Dim mTab As String = "SAU_TUSS"
        Dim mInserts As String = ""
        MousePointer = VBRUN.MousePointerConstants.vbHourglass
        DBAtuLib.oProgresso.CR_iTituloProcesso = "Copiando..." + mTab
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 60)
        ' For any other service number, a SAU_TUSS that already holds rows is left untouched and
        ' the function still returns True.
        If DBAtuLib.I_iNroServico = 23 Or DBAtuLib.I_iNroServico = 699 Then
            mSQL = "DELETE FROM " + mTab
            DBAtuLib.HCNX.Cnx.Execute(mSQL)
        End If
        mSQL = "SELECT * FROM " + mTab
        rs = DBAtuLib.HCNX.Cnx.Execute(mSQL, , 0)
        If rs.EOF Then
            mSQL = "SELECT * FROM " + mTab
            rs = DBAtuLib.STRU.Cnx.Execute(mSQL, , 0)
            mInserts = ""
            ' BDTipo 0 runs each INSERT on its own. BDTipo 1 wraps a batch in "Begin ... End;".
            ' Every other BDTipo sends batches joined by ";" with no wrapper.
            If DBAtuLib.HCNX.BDTipo = 1 Then
                mInserts = "Begin "
            End If
            Dim mContador As Short = 0
            Call DBAtuLib.oProgresso.CR_SetProgresso("", 60)
            Do While Not rs.EOF
                mCont = mCont + 1
                mInserts = mInserts + "INSERT INTO " + mTab
                mInserts = mInserts + " VALUES ("
                ' Codigo is prefixed with 0 instead of "", so a Null becomes "0", and fChecaCampo
                ' gets 4 rather than 10 as its second argument. The other thirteen fields use ""
                ' and 10, giving fourteen values per row in column order.
                mInserts = mInserts + fChecaCampo(0 & rs.Fields("Codigo").Value, 4)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("CodTuss").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("DescTuss").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("RolAns").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("DescRolAns").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Subgrupo").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Grupo").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Capitulo").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Od").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Amb").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Hco").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Hso").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Pac").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("Dut").Value, 10) + ")"
                If DBAtuLib.HCNX.BDTipo = 0 Then
                    DBAtuLib.HCNX.Cnx.Execute(mInserts)
                    mInserts = ""
                    VB6Methods.DoEvents6()
                Else
                    mContador = mContador + 1
                    ' The ";" is appended on both branches. Only when the 50th statement is
                    ' reached does the else branch close the block for BDTipo 1, send it and start
                    ' a new buffer.
                    If mContador < 50 Then
                        mInserts = mInserts + ";"
                    Else
                        mInserts = mInserts + ";"
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = mInserts + "End;"
                        End If
                        DBAtuLib.HCNX.Cnx.Execute(mInserts)
                        mInserts = ""
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = "Begin "
                        End If
                        mContador = 0
                    End If
                End If
                rs.MoveNext()
                VB6Methods.DoEvents6()
            Loop
            ' The leftover flush is limited to batching types; for BDTipo 0 every row was already
            ' executed inside the loop.
            If DBAtuLib.HCNX.BDTipo <> 0 Then
                If Trim(mInserts) <> "" And UCase(Trim(mInserts)) <> "BEGIN" Then
                    If DBAtuLib.HCNX.BDTipo = 1 Then
                        mInserts = mInserts + "End;"
                    End If
                    DBAtuLib.HCNX.Cnx.Execute(mInserts)
                End If
            End If
        End If
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 100)
        fDBCopiaTabPrivativas699 = True
error_Exit:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Function
error_Handler:
        VB6Methods.MsgBox6("(" & Err().Number & ")-" & Err().Description, MsgBoxStyle.Critical, "Cópia das Tabelas Privativas Específica 699")
        fDBCopiaTabPrivativas699 = False
        Resume error_Exit
    End Function
    ''' <summary>
    ''' Copies seven language tables that share the same three columns, in the order cadCodDetAssunto,
    ''' cadDenominacao, cadReserva. Each table is copied only if it is empty in the target. There is
    ''' no delete step here.
    ''' </summary>
    Private Function fDBCopiaTabPrivativas857() As Boolean
        ' An error in any table stops the remaining tables. Tables copied before it, and batches
        ' already sent for the failing table, stay in HCNX.
        On Error GoTo error_Handler
        Dim mSQL As String = ""
        Dim rs As Recordset
        Dim mCont As Integer
        Dim mTab As String = ""
        Dim mInserts As String = ""
        MousePointer = VBRUN.MousePointerConstants.vbHourglass
        ' The tables are processed in the fixed order listed, and mTab carries the current name
        ' into the progress title and the SQL text.
        For i As Short = 1 To 7
            Select Case i
                Case 1
                    mTab = "AREA"
                Case 2
                    mTab = "IDIOMAS"
                Case 3
                    mTab = "NVLIDIOM"
                Case 4
                    mTab = "NVLIDMEN"
                Case 5
                    mTab = "NVLIDMES"
                Case 6
                    mTab = "NVLIDMFA"
                Case 7
                    mTab = "NVLIDMLE"
            End Select
            DBAtuLib.oProgresso.CR_iTituloProcesso = "Copiando..." + mTab
            Call DBAtuLib.oProgresso.CR_SetProgresso("", 30)
            ' mCont restarts for each table, so the error message reports how many rows of the
            ' failing table had been read.
            mCont = 0
            mSQL = "SELECT * FROM " + mTab
            rs = DBAtuLib.HCNX.Cnx.Execute(mSQL, , 0)
            ' Each table is checked on its own: a non-empty table is skipped and the loop moves on
            ' to the next one.
            If rs.EOF Then
                mSQL = "SELECT * FROM " + mTab
                rs = DBAtuLib.STRU.Cnx.Execute(mSQL, , 0)
                mInserts = ""
                If DBAtuLib.HCNX.BDTipo = 1 Then
                    mInserts = "Begin "
                End If
                Dim mContador As Short = 0
                Call DBAtuLib.oProgresso.CR_SetProgresso("", 30)
                Do While Not rs.EOF
                    mCont = mCont + 1
                    mInserts = mInserts + "INSERT INTO " + mTab
                    mInserts = mInserts + " VALUES ("
                    ' The columns are read by name from STRU and written by position, so each
                    ' target table must list these three columns first and in this order.
                    mInserts = mInserts + fChecaCampo("" & rs.Fields("cadCodDetAssunto").Value, 10)
                    mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("cadDenominacao").Value, 10)
                    mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("cadReserva").Value, 10) + ")"
                    If DBAtuLib.HCNX.BDTipo = 0 Then
                        DBAtuLib.HCNX.Cnx.Execute(mInserts)
                        mInserts = ""
                        VB6Methods.DoEvents6()
                    Else
                        mContador = mContador + 1
                        ' Batches hold 100 statements here. For example, 250 rows under BDTipo 2
                        ' are sent as 100, 100 and then 50 after the loop, joined by ";" with no
                        ' Begin/End wrapper.
                        If mContador < 100 Then
                            mInserts = mInserts + ";"
                        Else
                            mInserts = mInserts + ";"
                            If DBAtuLib.HCNX.BDTipo = 1 Then
                                mInserts = mInserts + "End;"
                            End If
                            DBAtuLib.HCNX.Cnx.Execute(mInserts)
                            mInserts = ""
                            If DBAtuLib.HCNX.BDTipo = 1 Then
                                mInserts = "Begin "
                            End If
                            mContador = 0
                        End If
                    End If
                    rs.MoveNext()
                    VB6Methods.DoEvents6()
                Loop
                If DBAtuLib.HCNX.BDTipo <> 0 Then
                    If Trim(mInserts) <> "" And UCase(Trim(mInserts)) <> "BEGIN" Then
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = mInserts + "End;"
                        End If
                        DBAtuLib.HCNX.Cnx.Execute(mInserts)
                    End If
                End If
            End If
        Next
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 100)
        fDBCopiaTabPrivativas857 = True
error_Exit:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Function
error_Handler:
        ' mCont is appended to the message to show how far the current table had got. Earlier
        ' tables are not named in the message.
        VB6Methods.MsgBox6("(" & Err().Number & ")-" & Err().Description & " Lin.: " & Erl() & " Cont.: " & mCont, MsgBoxStyle.Critical, "Cópia das Tabelas Privativas Específica 857")
        fDBCopiaTabPrivativas857 = False
        Resume error_Exit
    End Function
    ''' <summary>
    ''' Copies SAU_CIPA_GRUPO and then SAU_CIPA_DIMEN with no delete step, each only when its HCNX
    ''' copy is empty, in batches of 200.
    ''' </summary>
    Private Function fDBCopiaTabPrivativas659() As Boolean
        On Error GoTo error_Handler
        Dim mSQL As String = ""
        Dim rs As Recordset
        Dim mCont As Integer = 0
        Dim mTab As String = "SAU_CIPA_GRUPO"
        Dim mInserts As String = ""
        MousePointer = VBRUN.MousePointerConstants.vbHourglass
        DBAtuLib.oProgresso.CR_iTituloProcesso = "Copiando..." + mTab
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 30)
        mSQL = "SELECT * FROM " + mTab
        rs = DBAtuLib.HCNX.Cnx.Execute(mSQL, , 0)
        If rs.EOF Then
            mSQL = "SELECT * FROM " + mTab
            rs = DBAtuLib.STRU.Cnx.Execute(mSQL, , 0)
            mInserts = ""
            If DBAtuLib.HCNX.BDTipo = 1 Then
                mInserts = "Begin "
            End If
            Dim mContador As Short = 0
            Call DBAtuLib.oProgresso.CR_SetProgresso("", 30)
            Do While Not rs.EOF
                mCont = mCont + 1
                mInserts = mInserts + "INSERT INTO " + mTab
                mInserts = mInserts + " VALUES ("
                mInserts = mInserts + fChecaCampo("" & rs.Fields("grpCodCNAE").Value, 10)
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("grpDescricao").Value, 10)
                ' grpCodGrupo is written last although it identifies the group, so the target's
                ' column order must match these positions.
                mInserts = mInserts + "," + fChecaCampo("" & rs.Fields("grpCodGrupo").Value, 10) + ")"
                If DBAtuLib.HCNX.BDTipo = 0 Then
                    DBAtuLib.HCNX.Cnx.Execute(mInserts)
                    mInserts = ""
                    VB6Methods.DoEvents6()
                Else
                    mContador = mContador + 1
                    ' Example with 450 rows: batches go out after rows 200 and 400, and the last
                    ' 50 are sent by the flush after the loop.
                    If mContador < 200 Then
                        mInserts = mInserts + ";"
                    Else
                        mInserts = mInserts + ";"
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = mInserts + "End;"
                        End If
                        DBAtuLib.HCNX.Cnx.Execute(mInserts)
                        mInserts = ""
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = "Begin "
                        End If
                        mContador = 0
                    End If
                End If
                rs.MoveNext()
                VB6Methods.DoEvents6()
            Loop
            If DBAtuLib.HCNX.BDTipo <> 0 Then
                If Trim(mInserts) <> "" And UCase(Trim(mInserts)) <> "BEGIN" Then
                    If DBAtuLib.HCNX.BDTipo = 1 Then
                        mInserts = mInserts + "End;"
                    End If
                    DBAtuLib.HCNX.Cnx.Execute(mInserts)
                End If
            End If
        End If
        ' The second table is handled independently, so it is copied even when SAU_CIPA_GRUPO was
        ' skipped because it already had rows. mCont is reset for it.
        mTab = "SAU_CIPA_DIMEN"
        DBAtuLib.oProgresso.CR_iTituloProcesso = "Copiando..." + mTab
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 60)
        mCont = 0
        mSQL = "SELECT * FROM " + mTab
        rs = DBAtuLib.HCNX.Cnx.Execute(mSQL, , 0)
        If rs.EOF Then
            mSQL = "SELECT * FROM " + mTab
            rs = DBAtuLib.STRU.Cnx.Execute(mSQL, , 0)
            mInserts = ""
            If DBAtuLib.HCNX.BDTipo = 1 Then
                mInserts = "Begin "
            End If
            Dim mContador As Short = 0
            Call DBAtuLib.oProgresso.CR_SetProgresso("", 60)
            Do While Not rs.EOF
                mCont = mCont + 1
                mInserts = mInserts + "INSERT INTO " + mTab
                mInserts = mInserts + " VALUES ("
                mInserts = mInserts + fChecaCampo("" & rs.Fields("dimCodGrupo").Value, 10)
                ' The six numeric columns are prefixed with 0 and passed to fChecaCampo with 4, so
                ' a Null reaches it as "0". dimCodGrupo is handled as text like the columns of the
                ' first table.
                mInserts = mInserts + "," + fChecaCampo(0 & rs.Fields("dimNroFaixa").Value, 4)
                mInserts = mInserts + "," + fChecaCampo(0 & rs.Fields("dimFaixaIni").Value, 4)
                mInserts = mInserts + "," + fChecaCampo(0 & rs.Fields("dimFaixaFim").Value, 4)
                mInserts = mInserts + "," + fChecaCampo(0 & rs.Fields("dimNroEfetivo").Value, 4)
                mInserts = mInserts + "," + fChecaCampo(0 & rs.Fields("dimNroSuplente").Value, 4)
                mInserts = mInserts + "," + fChecaCampo(0 & rs.Fields("dimNroGrupoFaixa").Value, 4) + ")"
                If DBAtuLib.HCNX.BDTipo = 0 Then
                    DBAtuLib.HCNX.Cnx.Execute(mInserts)
                    mInserts = ""
                    VB6Methods.DoEvents6()
                Else
                    mContador = mContador + 1
                    If mContador < 200 Then
                        mInserts = mInserts + ";"
                    Else
                        mInserts = mInserts + ";"
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = mInserts + "End;"
                        End If
                        DBAtuLib.HCNX.Cnx.Execute(mInserts)
                        mInserts = ""
                        If DBAtuLib.HCNX.BDTipo = 1 Then
                            mInserts = "Begin "
                        End If
                        mContador = 0
                    End If
                End If
                rs.MoveNext()
                VB6Methods.DoEvents6()
            Loop
            If DBAtuLib.HCNX.BDTipo <> 0 Then
                If Trim(mInserts) <> "" And UCase(Trim(mInserts)) <> "BEGIN" Then
                    If DBAtuLib.HCNX.BDTipo = 1 Then
                        mInserts = mInserts + "End;"
                    End If
                    DBAtuLib.HCNX.Cnx.Execute(mInserts)
                End If
            End If
        End If
        ' Progress reaches 100 only after both tables; an error in either one skips this and
        ' returns False through the handler.
        Call DBAtuLib.oProgresso.CR_SetProgresso("", 100)
        fDBCopiaTabPrivativas659 = True
error_Exit:
        MousePointer = VBRUN.MousePointerConstants.vbDefault
        Exit Function
error_Handler:
        VB6Methods.MsgBox6("(" & Err().Number & ")-" & Err().Description, MsgBoxStyle.Critical, "Cópia das Tabelas Privativas Específica 659")
        fDBCopiaTabPrivativas659 = False
        Resume error_Exit
    End Function
End Class
