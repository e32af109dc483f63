' Stand-in for ADOX (Microsoft ADO Extensions for DDL): Catalog.Create makes a new, empty
' timetable database file, an SQLite database (Mono.Data.Sqlite) that the ADODB stand-in opens,
' and leaves the catalog's connection to it open.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADOX

    Public Class Catalog
        Public ActiveConnection As ADODB.Connection

        Public Function Create(ByVal ConnectString As String) As Object
            Dim path As String = Regex.Match(ConnectString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            If IO.File.Exists(path) Then Throw New InvalidOperationException("Database already exists: " & path)
            SqliteConnection.CreateFile(path)
            ActiveConnection = New ADODB.Connection
            ActiveConnection.Open(ConnectString)
            Return ActiveConnection
        End Function
    End Class

End Namespace
