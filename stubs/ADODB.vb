' Stand-in for ADO (ADODB) over System.Data.Odbc. A Jet connection string opens the file with the
' SQLite ODBC driver, as the Jet engine can't be had here.

Namespace ADODB

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Class Connection
        Private Const JetPrefix As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

        Public Property ConnectionString As String = ""
        Public Property ConnectionTimeout As Integer = 15
        Public Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' This stub stores CursorLocation but never reads it, so the adUseClient setting changes
        ''' nothing here, unlike ADO, which uses it to pick client-side or server-side cursors.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

        ''' <summary>The open ODBC connection, for the other stand-ins' parameterized commands.</summary>
        Friend Odbc As OdbcConnection

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Odbc IsNot Nothing, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public Sub Open(Optional ByVal ConnectionString As String = "")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim odbcString As String = Me.ConnectionString
            If odbcString.StartsWith(JetPrefix, StringComparison.OrdinalIgnoreCase) Then
                Dim file As String = odbcString.Substring(JetPrefix.Length)
                If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.")
                odbcString = "Driver=SQLite3;Database=" & file
            End If
            Dim cnx As New OdbcConnection(odbcString)
            cnx.ConnectionTimeout = ConnectionTimeout
            cnx.Open()
            Odbc = cnx
        End Sub

        Public Sub Close()
            If Odbc Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Odbc.Close()
            Odbc = Nothing
        End Sub

        ''' <summary>Runs the text as given; rows it returns come back as a client-side Recordset.</summary>
        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            ' RecordsAffected is never set and Options is ignored in this stub, unlike ADO, which
            ' reports the affected-row count through RecordsAffected.
            If Odbc Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Using cmd As New OdbcCommand(CommandText, Odbc)
                cmd.CommandTimeout = CommandTimeout
                Return Recordset.Read(cmd)
            End Using
        End Function
    End Class

    Public Class ConnectionClass
        Inherits Connection
    End Class

    Public Class Recordset
        Private ReadOnly rows As New List(Of Object())
        Private ReadOnly names As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private position As Integer

        ''' <summary>Reads every row of the command's first result.</summary>
        Friend Shared Function Read(ByVal cmd As OdbcCommand) As Recordset
            Dim rs As New Recordset
            Using reader As OdbcDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To reader.FieldCount - 1
                    rs.names(reader.GetName(i)) = i
                Next
                Do While reader.FieldCount > 0 AndAlso reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    rs.rows.Add(values)
                Loop
            End Using
            Return rs
        End Function

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            position += 1
        End Sub

        Public ReadOnly Property Fields As Recordset
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The named field of the current row.</summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As Field
            Get
                If Not names.ContainsKey(Name) Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & Name)
                If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Return New Field(rows(position)(names(Name)))
            End Get
        End Property
    End Class

    Public Class Field
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

End Namespace
