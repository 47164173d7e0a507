Imports System.Globalization
Imports System.Reflection

''' <summary>The rules the dictionary copy rests on: column types and keys per database type, and field literals.</summary>
Public Class RuleTests
    Implements IDisposable

    ''' <summary>
    ''' The update window is never shown; its SQL-building helpers are called directly. A new one is
    ''' made for each test and disposed in Dispose.
    ''' </summary>
    Private ReadOnly form As New ATU_ConvBD
    ''' <summary>
    ''' The database type is shared global state. It is saved here and put back in Dispose so later
    ''' tests see their own value.
    ''' </summary>
    Private ReadOnly tipoAnterior As Short = DBAtuLib.HCNX.BDTipo

    Public Sub Dispose() Implements IDisposable.Dispose
        DBAtuLib.HCNX.BDTipo = tipoAnterior
        form.Dispose()
    End Sub

    ''' <summary>
    ''' The first argument picks the data type (10 text, 6 decimal, 4 integer), the second the
    ''' length, and the third whether NOT NULL is written. A last argument of 0 adds the "   ,   "
    ''' separator and 4 leaves it off.
    ''' </summary>
    <Theory>
    <InlineData(0, "TEXT(30) NOT NULL   ,   ", "SINGLE NULL   ,   ", "LONG NULL")>
    <InlineData(1, "VARCHAR2(30) NOT NULL   ,   ", "NUMBER(18,6) NULL   ,   ", "NUMBER(10) NULL")>
    <InlineData(2, "VARCHAR(30) NOT NULL   ,   ", "NUMERIC(18,6) NULL   ,   ", "INT NULL")>
    <InlineData(3, " VARCHAR (30) NOT NULL   ,   ", " NUMERIC (18,6) NULL   ,   ", " INTEGER  NULL")>
    <InlineData(4, "NVARCHAR(30) NOT NULL   ,   ", "DECIMAL(18,6) NULL   ,   ", "INTEGER NULL")>
    Public Sub ColumnTypesFollowTheDatabaseType(ByVal tipo As Short, ByVal texto As String, ByVal valor As String, ByVal ultimo As String)
        DBAtuLib.HCNX.BDTipo = tipo
        Assert.Equal(texto, form.fTpDado(10, 30, True, 0))
        Assert.Equal(valor, form.fTpDado(6, 0, False, 0))
        Assert.Equal(ultimo, form.fTpDado(4, 0, False, 4))
    End Sub

    <Fact>
    Public Sub SeparatorOnlyAndBareTypeVariants()
        DBAtuLib.HCNX.BDTipo = 0
        ' A last argument of 1 adds only the separator. With 2 there is neither a null clause nor
        ' a separator, and 9 gives the null clause alone, like 4.
        Assert.Equal("LONGTEXT   ,   ", form.fTpDado(12, 0, True, 1))
        Assert.Equal("DOUBLE", form.fTpDado(7, 0, True, 2))
        Assert.Equal("DATETIME NULL", form.fTpDado(8, 0, False, 9))
    End Sub

    <Fact>
    Public Sub PrimaryKeyClosesTheColumnListAndOracleAddsTablespaces()
        ' The tablespace names are globals that only type 1 uses. The closing parenthesis ends the
        ' column list, so the constraint must be its last piece.
        DBAtuLib.I_sTSINDEX = "IDX"
        DBAtuLib.I_sTSDADOS = "DADOS"
        DBAtuLib.HCNX.BDTipo = 3
        Assert.Equal("CONSTRAINT PK_X PRIMARY KEY(a,b))", form.fConstraint("PK_X", "a,b"))
        DBAtuLib.HCNX.BDTipo = 1
        Assert.Equal("CONSTRAINT PK_X PRIMARY KEY(a) USING INDEX TABLESPACE IDX)TABLESPACE DADOS", form.fConstraint("PK_X", "a"))
    End Sub

    <Fact>
    Public Sub FieldLiteralsQuoteTextAndTurnEmptyIntoNull()
        ' fChecaCampo is not public, so it is reached through reflection. Its second argument is
        ' the data type code, passed as Short.
        Dim checa As MethodInfo = GetType(ATU_ConvBD).GetMethod("fChecaCampo", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim cultura As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' pt-BR writes a comma for decimals and a dot for thousands, so "1.234,56" must come out
        ' as 1234.56. The previous culture is put back in Finally.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")
        Try
            Assert.Equal("'d''Ajuda'", checa.Invoke(form, {"d'Ajuda", 10S}))
            Assert.Equal("1234.56", checa.Invoke(form, {"1.234,56", 6S}))
            ' Under type 3, digits keep their leading zero and get no quotes.
            Assert.Equal("012", checa.Invoke(form, {"012", 3S}))
            ' An empty value gives NULL for types 10, 4 and 7, but an empty result for type 11.
            Assert.Equal({"NULL", "NULL", "NULL", ""}, {checa.Invoke(form, {"", 10S}), checa.Invoke(form, {"", 4S}), checa.Invoke(form, {"", 7S}), checa.Invoke(form, {"", 11S})})
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub
End Class
