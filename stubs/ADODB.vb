' Stand-in for ADODB (ActiveX Data Objects), which needs COM and the Jet engine: neither runs here.
' It holds only the members that the program calls and hands the work to SQLite through
' Mono.Data.Sqlite, reading the program's Jet SQL as written (see JetToSqlite).
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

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
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adSingle = 4
        adDouble = 5
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Class [Property]
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class Connection
        Private ReadOnly props As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)
        Friend Db As SqliteConnection

        Public Property Provider As String

        ''' <summary>
        ''' In this stub any name gives a property, made empty on first use and kept on the
        ''' connection. ADO raises an error for a name its provider does not define.
        ''' </summary>
        Public ReadOnly Property Properties(name As String) As [Property]
            Get
                If Not props.ContainsKey(name) Then props(name) = New [Property] With {.Name = name}
                Return props(name)
            End Get
        End Property

        Public ReadOnly Property State As Integer
            Get
                Return If(Db Is Nothing, 0, 1)
            End Get
        End Property

        ''' <summary>Opens the file in Data Source; a missing file or one that is not a database fails.</summary>
        Public Sub Open()
            Dim path As String = CStr(Properties("Data Source").Value)
            If String.IsNullOrEmpty(path) OrElse Not IO.File.Exists(path) Then
                Throw New IO.FileNotFoundException("Could not find file '" & path & "'.")
            End If
            Dim con As New SqliteConnection("Data Source=" & path & ";Version=3;FailIfMissing=True")
            con.Open()
            Try
                Using check As New SqliteCommand("SELECT count(*) FROM sqlite_master", con)
                    check.ExecuteScalar()
                End Using
            Catch
                con.Dispose()
                Throw
            End Try
            Db = con
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Db.Dispose()
            Db = Nothing
        End Sub

        Public Function Execute(sql As String) As Recordset
            Dim rs As New Recordset
            rs.Run(Me, JetToSqlite(sql), Nothing, CursorTypeEnum.adOpenForwardOnly)
            Return rs
        End Function

        ''' <summary>Starts a transaction: what runs on the connection until CommitTrans or RollbackTrans is kept or undone as one.</summary>
        Public Function BeginTrans() As Integer
            ' This stub always returns 1, whereas ADO returns the nesting level of the new
            ' transaction.
            Execute("BEGIN")
            Return 1
        End Function

        Public Sub CommitTrans()
            Execute("COMMIT")
        End Sub

        Public Sub RollbackTrans()
            Execute("ROLLBACK")
        End Sub

        Friend Function NewCommand(sql As String, values As IEnumerable(Of Object)) As SqliteCommand
            If Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Dim cmd As New SqliteCommand(sql, Db)
            If values IsNot Nothing Then
                For Each v In values
                    cmd.Parameters.Add(New SqliteParameter With {.Value = If(v Is Nothing, DBNull.Value, v)})
                Next
            End If
            Return cmd
        End Function

        ''' <summary>
        ''' Reads Jet's dialect into SQLite's outside quoted text: DELETE * FROM, #date# literals,
        ''' Yes/No/True/False as 1/0, and a number run into a keyword (2015and) split apart.
        ''' </summary>
        Friend Shared Function JetToSqlite(sql As String) As String
            Dim parts = Regex.Split(sql, "('(?:[^']|'')*')")
            For i = 0 To parts.Length - 1 Step 2
                Dim p = parts(i)
                p = Regex.Replace(p, "\bDELETE\s*\*\s*FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
                ' Date.Parse reads the literal in the current culture, while Jet reads
                ' #month/day/year#. Under a day-first culture, #03/04/2015# becomes 3 April here
                ' but 4 March in Jet.
                p = Regex.Replace(p, "#([^#]+)#", Function(m) "'" & Date.Parse(m.Groups(1).Value).ToString("yyyy-MM-dd HH:mm:ss") & "'")
                p = Regex.Replace(p, "\b(Yes|True)\b", "1", RegexOptions.IgnoreCase)
                p = Regex.Replace(p, "\b(No|False)\b", "0", RegexOptions.IgnoreCase)
                p = Regex.Replace(p, "(?<![\w.])(\d+(?:\.\d+)?)(?=[A-Za-z_])", "$1 ")
                parts(i) = p
            Next
            Return String.Concat(parts)
        End Function
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class

    Public Class Parameters
        Inherits List(Of Parameter)

        Public Sub Append(p As Parameter)
            Add(p)
        End Sub
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public ReadOnly Property Parameters As New Parameters

        ''' <summary>
        ''' Name, type, size and direction are kept but never read. Values passes on only each
        ''' Value, bound by position, so SQLite stores it with its own .NET type, whereas ADO
        ''' converts it to the declared Type.
        ''' </summary>
        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function

        ''' <summary>Runs the text with its ? placeholders filled in order, from Parameters or from the values given.</summary>
        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional Parameters As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            rs.Run(ActiveConnection, Connection.JetToSqlite(CommandText), Values(Parameters), CursorTypeEnum.adOpenForwardOnly)
            RecordsAffected = rs.Affected
            Return rs
        End Function

        Friend Function Values(given As Object) As IEnumerable(Of Object)
            If given IsNot Nothing Then Return CType(given, IEnumerable).Cast(Of Object)()
            Return Parameters.Select(Function(p) p.Value)
        End Function
    End Class

    Public Class Field
        Friend Owner As Recordset
        Friend Index As Integer
        Public ReadOnly Property Name As String

        Friend Sub New(owner As Recordset, index As Integer, name As String)
            Me.Owner = owner
            Me.Index = index
            Me.Name = name
        End Sub

        Public Property Value As Object
            Get
                Return Owner.CurrentRow()(Index)
            End Get
            Set(v As Object)
                Owner.SetValue(Index, v)
            End Set
        End Property

        ''' <summary>A field handed on as a value stands for its Value, as COM's default property does.</summary>
        Public Overrides Function ToString() As String
            Return Value.ToString()
        End Function
    End Class

    Public Class Fields
        Private ReadOnly list As New List(Of Field)

        Friend Sub Add(f As Field)
            list.Add(f)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ''' <summary>A field by its name in any case, or by its index from 0.</summary>
        Default Public ReadOnly Property Item(index As Object) As Field
            Get
                If TypeOf index Is String Then
                    Dim f = list.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If f Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                    Return f
                End If
                Return list(CInt(index))
            End Get
        End Property
    End Class

    ''' <summary>Holds every row of its query in memory; AddNew and Update write back to the query's table.</summary>
    Public Class Recordset
        Private con As Connection
        Private table As String
        Private ReadOnly rows As New List(Of Object())
        Private original As Object()
        Private ReadOnly changed As New HashSet(Of Integer)
        Private position As Integer
        Private adding As Boolean
        Private cursor As CursorTypeEnum
        Friend Affected As Integer
        Public ReadOnly Property Fields As New Fields
        Public ReadOnly Property State As Integer

        Default Public ReadOnly Property Item(index As Object) As Field
            Get
                Return Fields(index)
            End Get
        End Property

        ''' <summary>
        ''' CursorType is kept only for RecordCount, and LockType is ignored. Fields can therefore
        ''' be set and written back even on a recordset opened read-only, which ADO refuses with an
        ''' error.
        ''' </summary>
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Object = Nothing)
            If TypeOf Source Is Command Then
                Dim cmd = DirectCast(Source, Command)
                Run(If(ActiveConnection, cmd.ActiveConnection), Connection.JetToSqlite(cmd.CommandText), cmd.Values(Nothing), CursorType)
            Else
                Run(ActiveConnection, Connection.JetToSqlite(CStr(Source)), Nothing, CursorType)
            End If
        End Sub

        ''' <summary>
        ''' Run replaces any earlier result without checking State, whereas ADO refuses Open on a
        ''' recordset that is already open.
        ''' </summary>
        Friend Sub Run(connection As Connection, sql As String, values As IEnumerable(Of Object), cursorType As CursorTypeEnum)
            If connection Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            con = connection
            cursor = cursorType
            ' Each Open gives only its own query's rows and fields.
            _Fields = New Fields
            rows.Clear()
            changed.Clear()
            original = Nothing
            adding = False
            Dim m = Regex.Match(sql, "\b(?:FROM|INTO|UPDATE)\s+\[?(\w+)", RegexOptions.IgnoreCase)
            If m.Success Then table = m.Groups(1).Value
            Using cmd = con.NewCommand(sql, values), reader = cmd.ExecuteReader()
                Dim expr = 1000
                For i = 0 To reader.FieldCount - 1
                    ' Jet names a column that is an unnamed expression Expr1000, Expr1001, ...
                    Dim name = reader.GetName(i)
                    If Not Regex.IsMatch(name, "^\w+$") Then
                        name = "Expr" & expr
                        expr += 1
                    End If
                    Fields.Add(New Field(Me, i, name))
                Next
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    rows.Add(row)
                End While
                Affected = reader.RecordsAffected
            End Using
            position = 0
            _State = 1
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return rows.Count = 0
            End Get
        End Property

        ''' <summary>The real count for a static cursor; -1 for a forward-only one, as ADO gives.</summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return If(cursor = CursorTypeEnum.adOpenStatic OrElse cursor = CursorTypeEnum.adOpenKeyset, rows.Count, -1)
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            position += 1
        End Sub

        Friend Function CurrentRow() As Object()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Return rows(position)
        End Function

        Friend Sub SetValue(index As Integer, v As Object)
            Dim row = CurrentRow()
            If original Is Nothing Then original = CType(row.Clone(), Object())
            row(index) = If(v Is Nothing, DBNull.Value, v)
            changed.Add(index)
        End Sub

        Public Sub AddNew()
            Dim row(Fields.Count - 1) As Object
            For i = 0 To row.Length - 1
                row(i) = DBNull.Value
            Next
            rows.Add(row)
            position = rows.Count - 1
            adding = True
            original = CType(row.Clone(), Object())
            changed.Clear()
        End Sub

        ''' <summary>Writes the changed fields of the current row: an insert after AddNew, else an update of that row.</summary>
        Public Sub Update()
            If changed.Count = 0 Then Return
            Dim row = CurrentRow()
            Dim cols = changed.OrderBy(Function(i) i).ToList()
            Dim names = cols.Select(Function(i) "[" & Fields(i).Name & "]").ToList()
            Dim values = cols.Select(Function(i) row(i)).ToList()
            Dim sql As String
            If adding Then
                sql = "INSERT INTO [" & table & "] (" & String.Join(",", names) & ") VALUES (" & String.Join(",", names.Select(Function(n) "?")) & ")"
            Else
                ' The row is found again by the values it held when read, with IS so that Nulls
                ' match, and only the first such row changes. ADO updates the record the cursor is
                ' on, even where two rows hold the same values.
                Dim where = Enumerable.Range(0, Fields.Count).Select(Function(i) "[" & Fields(i).Name & "] IS ?")
                sql = "UPDATE [" & table & "] SET " & String.Join(",", names.Select(Function(n) n & "=?")) &
                      " WHERE rowid = (SELECT rowid FROM [" & table & "] WHERE " & String.Join(" AND ", where) & " LIMIT 1)"
                values.AddRange(original)
            End If
            Using cmd = con.NewCommand(sql, values)
                cmd.ExecuteNonQuery()
            End Using
            adding = False
            original = Nothing
            changed.Clear()
        End Sub

        Public Sub Close()
            ' Only the state changes here, so rows and fields can still be read after Close. ADO
            ' raises an error on any use of a closed recordset other than opening it again.
            If State = 0 Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            _State = 0
        End Sub
    End Class
End Namespace
