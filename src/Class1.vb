''' <summary>
''' The open timetable file (path_kb) and the database calls the forms make on it.
''' </summary>
Public Class Class1
    Public path_kb As String
    Public db_conn As ADODB.Connection

    ''' <summary>
    ''' A client-side, batch-optimistic recordset on db_conn, which is opened anew on path_kb at
    ''' every call.
    ''' </summary>
    Public Function db_recordset(ByVal sql As String) As ADODB.Recordset
        db_conn = New ADODB.Connection
        db_conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_kb)
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(sql, db_conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        Return rs
    End Function

    ''' <summary>The result as a DataTable (see RsToTable).</summary>
    Public Function MdbMytab(ByVal sql As String) As DataTable
        MdbMytab = RsToTable(db_recordset(sql))
        db_conn.Close()
    End Function

    ''' <summary>Runs one statement on path_kb.</summary>
    Public Sub MdbMyUpdata(ByVal sql As String)
        Dim conn As New ADODB.Connection
        conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_kb)
        conn.Execute(sql)
        conn.Close()
    End Sub
End Class
