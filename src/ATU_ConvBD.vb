' Builds SQL text for creating tables on several database kinds. fTpDado turns an abstract column
' type code and a size into a column definition, and fConstraint builds a primary-key constraint
' clause. Both branch on the shared HCNX.BDTipo, so it must be set before either is called.
' fTpDado adds a nullability suffix and a separator chosen by pVirg, so callers can join its
' results into a column list.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ATU_ConvBD
    Inherits VBLibrary.VB6Form

    Private lfTblSpc As Boolean
    Private lfCnxDBI As Boolean

    Private liClasseBD As Short

    ''' <summary>
    ''' The result is the mapped type, then the nullability text, then the separator. For example,
    ''' with BDTipo 1, pTipo TDB_VChar, pTam 30, pNotNULL True and pVirg 0, the result is
    ''' "VARCHAR2(30) NOT NULL   ,   ".
    ''' </summary>
    Function fTpDado(ByVal pTipo As Object, ByVal pTam As Object, Optional ByVal pNotNULL As Boolean = False, Optional ByVal pVirg As Short = 0) As String
        ' Any runtime error jumps to L1, which still returns a value instead of raising.
        On Error GoTo L1
        Dim lsTipo As String = ""
        Dim lsVirg As String = ""
        Dim lsNotNull As String = ""
        If pNotNULL = True Then
            lsNotNull = " NOT NULL"
        Else
            lsNotNull = " NULL"
        End If
        ' pVirg 0 and 3 keep both the nullability text and the separator. 1 drops the nullability
        ' text, 2 drops both, and 4 drops the separator. Any other value leaves the separator
        ' empty and keeps the nullability text.
        If pVirg = 0 Then
            lsVirg = "   ,   "
        ElseIf pVirg = 1 Then
            lsVirg = "   ,   "
            lsNotNull = ""
        ElseIf pVirg = 2 Then
            lsVirg = ""
            lsNotNull = ""
        ElseIf pVirg = 3 Then
            lsVirg = "   ,   "
        ElseIf pVirg = 4 Then
            lsVirg = ""
        End If
        ' If BDTipo is not 0 to 4, no branch runs and lsTipo stays empty, so only the suffixes are
        ' returned.
        If HCNX.BDTipo = 0 Then 'ACCESS
            ' pTipo is an Object, so each Case is compared at run time. A code that matches no
            ' listed case gives an empty type.
            Select Case pTipo
                Case TDB_Blob
                    lsTipo = "OLEOBJECT"
                Case TDB_SInteger
                    lsTipo = "INTEGER"
                Case TDB_Inteiro
                    lsTipo = "LONG"
                Case TDB_Decimal
                    lsTipo = "SINGLE"
                Case TDB_Numerico
                    lsTipo = "DOUBLE"
                Case TDB_Data
                    lsTipo = "DATETIME"
                Case TDB_VChar
                    ' pTam is concatenated as given, with no check of its value or range.
                    lsTipo = "TEXT(" & pTam & ")"
                Case TDB_LVChar
                    lsTipo = "LONGTEXT"
                Case Else
                    lsTipo = ""
            End Select
        ElseIf HCNX.BDTipo = 1 Then 'ORACLE
            Select Case pTipo
                Case TDB_Blob
                    lsTipo = "LONG RAW"
                Case TDB_SInteger
                    lsTipo = "NUMBER(5)"
                Case TDB_Inteiro
                    lsTipo = "NUMBER(10)"
                Case TDB_Decimal, TDB_Numerico
                    'Atualizado em 15/09/2009
                    'Conforme sugestao do cliente, para evitar erro de overflow
                    lsTipo = "NUMBER(18,6)"
                Case TDB_Data
                    lsTipo = "DATE"
                Case TDB_VChar
                    lsTipo = "VARCHAR2(" & pTam & ")"
                Case TDB_LVChar
                    lsTipo = "VARCHAR2(1000)"
                ' The literal code 51 is listed only in branches 1 to 4. In branch 0 it falls to
                ' Case Else and gives an empty type.
                Case 51
                    'Atualizado em 15/09/2009
                    'Conforme sugestao do cliente, para evitar erro de overflow
                    lsTipo = "NUMBER(18,7)"
                Case Else
                    lsTipo = ""
            End Select
        ElseIf HCNX.BDTipo = 2 Then 'SYBASE
            Select Case pTipo
                Case TDB_Blob
                    lsTipo = "IMAGE"
                Case TDB_SInteger
                    lsTipo = "SMALLINT"
                Case TDB_Inteiro
                    lsTipo = "INT"
                Case TDB_Decimal
                    lsTipo = "NUMERIC(18,6)"
                Case TDB_Numerico
                    lsTipo = "NUMERIC(18,6)"
                Case TDB_Data
                    lsTipo = "DATETIME"
                Case TDB_VChar
                    lsTipo = "VARCHAR(" & pTam & ")"
                Case TDB_LVChar
                    lsTipo = "TEXT"
                Case 51
                    'Atualizado em 15/09/2009
                    'Conforme sugestao do cliente, para evitar erro de overflow
                    lsTipo = "NUMERIC(18,7)"
                Case Else
                    lsTipo = ""
            End Select
        ElseIf HCNX.BDTipo = 3 Then 'INFORMIX
            Select Case pTipo
                Case TDB_Blob
                    ' The strings in this branch carry their own leading and trailing spaces, so
                    ' the spacing of the result differs from the other branches.
                    lsTipo = " LO "
                Case TDB_SInteger
                    lsTipo = " SMALLINT "
                Case TDB_Inteiro
                    lsTipo = " INTEGER "
                Case TDB_Decimal
                    lsTipo = " NUMERIC (18,6)"
                Case TDB_Numerico
                    lsTipo = " NUMERIC (18,6)"
                Case TDB_Data
                    lsTipo = " DATE "
                Case TDB_VChar
                    lsTipo = " VARCHAR (" & pTam & ")"
                ' The literal codes 13 and 14 are listed only here and in branch 4, where they map
                ' to the same type as TDB_LVChar.
                Case TDB_LVChar, 13, 14
                    lsTipo = " TEXT "
                Case 51
                    'Atualizado em 15/09/2009
                    'Conforme sugestao do cliente, para evitar erro de overflow
                    lsTipo = "NUMERIC(18,7)"
                Case Else
                    lsTipo = ""
            End Select
        ElseIf HCNX.BDTipo = 4 Then 'MS SQL Server (direto ou via ODBC)
            Select Case pTipo
                Case TDB_Blob
                    ' Both TDB_Decimal and TDB_Numerico map to DECIMAL(18,6) in this branch, and
                    ' so does code 51.
                    lsTipo = "BLOB" 'uso de STREAM em datasources transacionais nao pode exceder 4k
                Case TDB_SInteger 'SMALLINT
                    lsTipo = "SMALLINT"
                Case TDB_Inteiro  'INTEGER
                    lsTipo = "INTEGER"
                Case TDB_Decimal
                    lsTipo = "DECIMAL(18,6)"
                Case TDB_Numerico
                    'Atualizado em 15/09/2009
                    'Conforme sugestao do cliente, para evitar erro de overflow
                    lsTipo = "DECIMAL(18,6)"
                Case TDB_Data
                    lsTipo = "DATETIME"
                Case TDB_VChar
                    lsTipo = "NVARCHAR(" & pTam & ")"
                ' TDB_Blob is already taken by the first case above, so this one is never reached.
                Case TDB_Blob
                    lsTipo = "BLOB"  'ver alteracao DBATU3010 (variavel 'sTipo' Null)
                Case TDB_LVChar, 13, 14
                    lsTipo = "NVARCHAR(2000)"
                Case 51
                    'Atualizado em 15/09/2009
                    'Conforme sugestao do cliente, para evitar erro de overflow
                    lsTipo = "DECIMAL(18,6)"
                Case Else
                    lsTipo = ""
            End Select
        End If
ProcFim:
        ' An unmatched type still gets the suffixes, so the caller may receive text such as " NULL
        ' ,   " with no type in front.
        fTpDado = lsTipo & lsNotNull & lsVirg
        Exit Function
L1:
        ' On error, the nullability and separator already chosen are kept, and only the type text
        ' is replaced with the marker.
        lsTipo = "<desconhecido>"
        Resume ProcFim
    End Function

    ''' <summary>
    ''' pIdx becomes the constraint name and pPK is placed verbatim inside the parentheses, so a
    ''' comma-separated list of columns gives a composite key.
    ''' </summary>
    Function fConstraint(ByVal pIdx As String, ByVal pPK As String) As String
        Dim lsCn As String

        lsCn = "CONSTRAINT " & pIdx & " PRIMARY KEY" & "(" & pPK & ")"

        If HCNX.BDTipo = 1 Then 'ORACLE
            ' For BDTipo 1 only, the index and data tablespace names from I_sTSINDEX and
            ' I_sTSDADOS are inserted exactly as stored.
            lsCn = lsCn & " USING INDEX TABLESPACE " & I_sTSINDEX
            lsCn = lsCn & ")TABLESPACE " & I_sTSDADOS
        Else
            lsCn = lsCn & ")"
        End If

        Return lsCn
    End Function
End Class
