' Stand-in for DAO (the Jet engine can't be had): the structure database is an SQLite file, read
' through the SQLite ODBC driver. Table and field definitions come from SQLite's own catalog.
' AllowZeroLength and Required keep what is set on the field object.

Namespace VBLib.DAO

    Public Class DAODBEngine
        ''' <summary>Opens the database file; a missing file raises an error.</summary>
        Public Function OpenDatabase(ByVal Name As String, ByVal Exclusive As Object, ByVal [ReadOnly] As Object, ByVal Connect As Object) As DAODatabase
            ' Exclusive, ReadOnly and Connect are ignored in this stub, unlike DAO, which honours
            ' them, and a missing file throws FileNotFoundException where DAO raises its error
            ' 3024.
            If Not IO.File.Exists(Name) Then Throw New IO.FileNotFoundException("Could not find file '" & Name & "'.")
            Return New DAODatabase(Name)
        End Function
    End Class

    Public Class DAODatabase
        Public ReadOnly Property TableDefs As New DAOTableDefs

        Friend Sub New(ByVal file As String)
            Using cnx As New OdbcConnection("Driver=SQLite3;Database=" & file)
                cnx.Open()
                Dim tables As New List(Of String)
                Using cmd As New OdbcCommand("SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name", cnx)
                    Using reader As OdbcDataReader = cmd.ExecuteReader()
                        Do While reader.Read()
                            tables.Add(reader.GetString(0))
                        Loop
                    End Using
                End Using
                For Each table As String In tables
                    Dim def As New DAOTableDef With {.Name = table}
                    If table.StartsWith("sqlite_", StringComparison.OrdinalIgnoreCase) Then def.Attributes = DAOTableDef.dbSystemObject
                    Using cmd As New OdbcCommand("PRAGMA table_info(""" & table.Replace("""", """""") & """)", cnx)
                        Using reader As OdbcDataReader = cmd.ExecuteReader()
                            Do While reader.Read()
                                def.Fields.Add(New DAOField With {.Name = reader.GetString(1), .Type = DAOField.TypeOf(reader.GetValue(2) & ""), .Required = CInt(reader.GetValue(3)) <> 0})
                            Loop
                        End Using
                    End Using
                    TableDefs.Add(def)
                Next
            End Using
        End Sub
    End Class

    Public Class DAOTableDefs
        Inherits DAOCollection(Of DAOTableDef)
    End Class

    Public Class DAOFields
        Inherits DAOCollection(Of DAOField)
    End Class

    Public Class DAOCollection(Of T)
        Private ReadOnly members As New List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return members.Count
            End Get
        End Property

        ''' <summary>
        ''' Only a zero-based number finds a member here, while DAO's collections also take the
        ''' member's name as the index.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As T
            Get
                Return members(Index)
            End Get
        End Property

        Friend Sub Add(ByVal member As T)
            members.Add(member)
        End Sub
    End Class

    Public Class DAOTableDef
        Friend Const dbSystemObject As Integer = -2147483646

        Public Property Name As String
        Public Property Attributes As Integer
        Public ReadOnly Property Fields As New DAOFields
    End Class

    Public Class DAOField
        Public Property Name As String
        ''' <summary>The DAO type: 3/4 integers, 6/7 numbers, 8 date, 10 text, 11 binary, 12 memo.</summary>
        Public Property Type As Short
        Public Property AllowZeroLength As Boolean
        Public Property Required As Boolean

        ''' <summary>The DAO type of an SQLite declared column type.</summary>
        Friend Shared Function [TypeOf](ByVal declared As String) As Short
            Dim t As String = UCase(declared)
            If t.StartsWith("SMALLINT") Then Return 3
            If t.Contains("INT") Then Return 4
            If t.StartsWith("SINGLE") OrElse t.StartsWith("FLOAT") OrElse t.StartsWith("REAL") Then Return 6
            If t.StartsWith("NUMERIC") OrElse t.StartsWith("DECIMAL") OrElse t.StartsWith("DOUBLE") Then Return 7
            If t.StartsWith("DATE") Then Return 8
            If t.StartsWith("BLOB") Then Return 11
            If t.StartsWith("VARCHAR") OrElse t.StartsWith("CHAR") OrElse t.Contains("(") Then Return 10
            Return 12
        End Function
    End Class

End Namespace
