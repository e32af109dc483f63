' Stand-in for Microsoft ActiveX Data Objects (ADODB) with the Jet provider: only the members that
' the timetable program calls, working on an SQLite database file (Mono.Data.Sqlite). A timetable
' file (*.ctb) is an SQLite database; the program's Jet SQL runs on it as written.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum AffectEnum
        adAffectCurrent = 1
        adAffectGroup = 2
        adAffectAll = 3
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum DataTypeEnum
        adInteger = 3
        adBoolean = 11
        adVarChar = 200
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Class Connection
        Friend Db As SqliteConnection

        ''' <summary>Takes the Data Source of a Jet connection string; the file must exist.</summary>
        Public Sub Open(ByVal ConnectionString As String, Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
            ' Only the Data Source is read and the file opens as SQLite, so the provider, UserID,
            ' Password and Options are ignored, unlike ADO, which loads the named provider and
            ' passes the credentials.
            If Db IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim m As Match = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            Db = New SqliteConnection("Data Source=" & m.Groups(1).Value.Trim() & ";FailIfMissing=True")
            Db.Open()
        End Sub

        ''' <summary>
        ''' Returns nothing here, unlike ADO, whose Execute also returns a Recordset.
        ''' </summary>
        Public Sub Execute(ByVal CommandText As String)
            Using c As New SqliteCommand(CommandText, Live())
                c.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Db.Close()
            Db = Nothing
        End Sub

        Friend Function Live() As SqliteConnection
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Return Db
        End Function
    End Class

    Public Class Parameter
        Public Name As String
        Public Value As Object
    End Class

    Public Class Parameters
        Friend ReadOnly List As New List(Of Parameter)
        Public Sub Append(ByVal Object1 As Parameter)
            List.Add(Object1)
        End Sub
    End Class

    Public Class Command
        Public ActiveConnection As Connection
        Public CommandText As String
        Public ReadOnly Parameters As New Parameters

        ''' <summary>
        ''' Type, Direction and Size are dropped, so values reach SQLite untyped, unlike ADO, which
        ''' binds the parameter with that type and size.
        ''' </summary>
        Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = 0, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Value = Value}
        End Function
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset
        Private ReadOnly index As Integer
        Public ReadOnly Name As String

        Friend Sub New(ByVal owner As Recordset, ByVal i As Integer, ByVal n As String)
            rs = owner
            index = i
            Name = n
        End Sub

        ''' <summary>
        ''' Read-only here, unlike ADO, where Field.Value can be assigned; changes go through
        ''' Recordset.Update.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                Return rs.Current().Values(index)
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly list As New List(Of Field)

        Friend Sub Add(ByVal f As Field)
            list.Add(f)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    For Each f As Field In list
                        If String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                    Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
                End If
                Return list(CInt(Index))
            End Get
        End Property

        Friend Function IndexOf(ByVal Index As Object) As Integer
            Return list.IndexOf(Item(Index))
        End Function
    End Class

    Friend Class RowData
        Public RowId As Object
        Public Values() As Object
        Public Changed As New HashSet(Of Integer)
        Public IsNew As Boolean
        Public Deleted As Boolean
    End Class

    ''' <summary>
    ''' A client-side cursor: Open reads every row into memory; AddNew, Update and Delete wait for
    ''' UpdateBatch, which writes them to the table the SELECT read, matched by SQLite's rowid.
    ''' </summary>
    Public Class Recordset
        Public CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Private conn As Connection
        Private source As Object
        Private table As String
        Private names As New List(Of String)
        Private rows As New List(Of RowData)
        Private pos As Integer
        Private _fields As New Fields

        ''' <summary>
        ''' CursorType and LockType are ignored, and every open reads all rows into memory whatever
        ''' CursorLocation holds, unlike ADO, where adLockReadOnly refuses changes and adUseServer
        ''' gives a server cursor.
        ''' </summary>
        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
            If Source Is Nothing Then
                Source = Me.source
                ActiveConnection = conn
            End If
            Dim sql As String
            Dim params As New List(Of Parameter)
            If TypeOf Source Is Command Then
                Dim c As Command = Source
                sql = c.CommandText
                params = c.Parameters.List
                If ActiveConnection Is Nothing Then ActiveConnection = c.ActiveConnection
            Else
                sql = CStr(Source)
            End If
            Me.source = Source
            conn = ActiveConnection
            table = Nothing
            Dim keyed As Boolean = Regex.IsMatch(sql, "^\s*select\s+(?!distinct\b)", RegexOptions.IgnoreCase) AndAlso
                Not Regex.IsMatch(sql, "\b(group\s+by|join|union)\b", RegexOptions.IgnoreCase)
            Dim m As Match = Regex.Match(sql, "\bfrom\s+\[?([^\s\],;]+)\]?\s*(where\b|order\b|$)", RegexOptions.IgnoreCase)
            If keyed AndAlso m.Success Then
                table = m.Groups(1).Value
                sql = Regex.Replace(sql, "^\s*select\s+", "select rowid as [__rowid__], ", RegexOptions.IgnoreCase)
            End If
            names.Clear()
            rows.Clear()
            _fields = New Fields
            Using cmd As New SqliteCommand(sql, conn.Live())
                For Each p As Parameter In params
                    cmd.Parameters.Add(New SqliteParameter With {.Value = If(p.Value, DBNull.Value)})
                Next
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Dim first As Integer = If(table Is Nothing, 0, 1)
                    For i As Integer = first To reader.FieldCount - 1
                        names.Add(reader.GetName(i))
                        _fields.Add(New Field(Me, i - first, reader.GetName(i)))
                    Next
                    While reader.Read()
                        Dim r As New RowData
                        ReDim r.Values(names.Count - 1)
                        For i As Integer = first To reader.FieldCount - 1
                            r.Values(i - first) = reader.GetValue(i)
                        Next
                        If table IsNot Nothing Then r.RowId = reader.GetValue(0)
                        rows.Add(r)
                    End While
                End Using
            End Using
            pos = 0
            Skip()
        End Sub

        ''' <summary>
        ''' Only the rows are cleared, so Fields.Count and ActiveConnection still answer, unlike
        ''' ADO, where a closed Recordset raises an error on further access.
        ''' </summary>
        Public Sub Close()
            rows.Clear()
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property

        Public ReadOnly Property ActiveConnection As Connection
            Get
                Return conn
            End Get
        End Property

        Friend Function Current() As RowData
            If pos < 0 OrElse pos >= rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return rows(pos)
        End Function

        Private Sub Skip()
            While pos < rows.Count AndAlso rows(pos).Deleted
                pos += 1
            End While
        End Sub

        Private Function Visible() As List(Of RowData)
            Return rows.Where(Function(r) Not r.Deleted).ToList()
        End Function

        Public ReadOnly Property EOF As Boolean
            Get
                Return pos >= rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Always the count of rows read, where ADO gives -1 for cursors that cannot count, such as
        ''' forward-only server cursors.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return Visible().Count
            End Get
        End Property

        ''' <summary>Counts from 1; -3 (adPosEOF) past the last record.</summary>
        Public ReadOnly Property AbsolutePosition As Integer
            Get
                If EOF Then Return -3
                Return Visible().IndexOf(rows(pos)) + 1
            End Get
        End Property

        Public Sub MoveFirst()
            If RecordCount = 0 Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            pos = 0
            Skip()
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            pos += 1
            Skip()
        End Sub

        Public Sub AddNew()
            Dim r As New RowData With {.IsNew = True}
            ReDim r.Values(names.Count - 1)
            For i As Integer = 0 To names.Count - 1
                r.Values(i) = DBNull.Value
            Next
            rows.Add(r)
            pos = rows.Count - 1
        End Sub

        ''' <summary>Sets a field of the current record; a Field given as the value stands for its value.</summary>
        Public Sub Update(Optional ByVal Fields As Object = Nothing, Optional ByVal Values As Object = Nothing)
            If Fields Is Nothing Then Exit Sub
            If TypeOf Values Is Field Then Values = CType(Values, Field).Value
            Dim i As Integer = _fields.IndexOf(Fields)
            Dim r As RowData = Current()
            r.Values(i) = If(Values, DBNull.Value)
            r.Changed.Add(i)
        End Sub

        ''' <summary>
        ''' AffectRecords is ignored, so only the current record is marked, while ADO can also
        ''' delete the filtered group.
        ''' </summary>
        Public Sub Delete(Optional ByVal AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            Current().Deleted = True
        End Sub

        Public Sub UpdateBatch(Optional ByVal AffectRecords As AffectEnum = AffectEnum.adAffectAll)
            Dim db As SqliteConnection = conn.Live()
            Dim keep As RowData = If(EOF, Nothing, rows(pos))
            For Each r As RowData In rows.ToList()
                If r.Deleted Then
                    If Not r.IsNew Then Run(db, "delete from [" & table & "] where rowid=?", {r.RowId})
                    rows.Remove(r)
                ElseIf r.IsNew Then
                    Dim cols As String = String.Join(",", r.Changed.Select(Function(i) "[" & names(i) & "]"))
                    Dim marks As String = String.Join(",", r.Changed.Select(Function(i) "?"))
                    Run(db, "insert into [" & table & "](" & cols & ") values(" & marks & ")", r.Changed.Select(Function(i) r.Values(i)).ToArray())
                    Using c As New SqliteCommand("select last_insert_rowid()", db)
                        r.RowId = c.ExecuteScalar()
                    End Using
                ElseIf r.Changed.Count > 0 Then
                    Dim sets As String = String.Join(",", r.Changed.Select(Function(i) "[" & names(i) & "]=?"))
                    Dim vals As List(Of Object) = r.Changed.Select(Function(i) r.Values(i)).ToList()
                    vals.Add(r.RowId)
                    Run(db, "update [" & table & "] set " & sets & " where rowid=?", vals.ToArray())
                End If
                r.IsNew = False
                r.Changed.Clear()
            Next
            pos = If(keep Is Nothing, rows.Count, rows.IndexOf(keep))
            If pos < 0 Then pos = rows.Count
        End Sub

        Private Shared Sub Run(ByVal db As SqliteConnection, ByVal sql As String, ByVal values() As Object)
            Using c As New SqliteCommand(sql, db)
                For Each v As Object In values
                    c.Parameters.Add(New SqliteParameter With {.Value = v})
                Next
                c.ExecuteNonQuery()
            End Using
        End Sub
    End Class

End Namespace
