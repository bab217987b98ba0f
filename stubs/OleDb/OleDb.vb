' Stand-in for System.Data.OleDb and the Access database engine, neither of which runs under
' Mono: it hands the site's SQL to SQLite through Mono.Data.Sqlite. Compiled into the site's
' own assembly, so these types take the place of the framework's of the same name.
' As in OLE DB, parameters bind by position: each ? or @name in the text takes the next value,
' whatever its name. Access's "select top N" runs as SQLite's "limit N".
Imports System.Data.Common
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbFactory
        Inherits DbProviderFactory

        ' DbProviderFactories reads this field when SqlDataSource asks for System.Data.OleDb.
        Public Shared ReadOnly Instance As New OleDbFactory()

        Public Overrides Function CreateConnection() As DbConnection
            Return New OleDbConnection()
        End Function

        Public Overrides Function CreateCommand() As DbCommand
            Return New OleDbCommand()
        End Function

        Public Overrides Function CreateParameter() As DbParameter
            ' Gives a SqliteParameter, unlike OleDbFactory, which gives an OleDbParameter.
            Return New SqliteParameter()
        End Function

        Public Overrides Function CreateDataAdapter() As DbDataAdapter
            Return New OleDbDataAdapter()
        End Function
    End Class

    Public Class OleDbConnection
        Inherits DbConnection

        Friend ReadOnly Inner As New SqliteConnection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return Inner.ConnectionString
            End Get
            Set(ByVal value As String)
                Inner.ConnectionString = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Inner.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand(Nothing, Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private ReadOnly parameterList As New OleDbParameterCollection()
        Private commandConnection As OleDbConnection
        Private commandTransaction As DbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' CommandType is never read in this stub, so a StoredProcedure or TableDirect command runs
        ''' its text as plain SQL, unlike OleDbCommand, which calls the named procedure or opens the
        ''' named table.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Public Shadows Property Connection As OleDbConnection
            Get
                Return commandConnection
            End Get
            Set(ByVal value As OleDbConnection)
                commandConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return commandConnection
            End Get
            Set(ByVal value As DbConnection)
                commandConnection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return commandTransaction
            End Get
            Set(ByVal value As DbTransaction)
                commandTransaction = value
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return parameterList
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return parameterList
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            ' Gives a SqliteParameter, unlike OleDbCommand, which gives an OleDbParameter.
            Return New SqliteParameter()
        End Function

        ' The site's code leaves readers open. Access takes no lock for them, but an unfinished
        ' SQLite statement keeps its connection's later writes uncommitted and the database locked
        ' until the reader is collected; so the rows are read at once and the statement ended.
        ' Each SQLite command is disposed when done with: an undisposed one keeps the database
        ' file open after its connection is closed.
        Public Shadows Function ExecuteReader() As OleDbDataReader
            Dim rows As New DataSet() With {.EnforceConstraints = False}
            Using command As SqliteCommand = ToSqlite(), reader As DbDataReader = command.ExecuteReader()
                rows.Load(reader, LoadOption.OverwriteChanges, "rows")
            End Using
            Return New OleDbDataReader(rows.Tables(0).CreateDataReader())
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Dim command As SqliteCommand = ToSqlite()
            Return New OleDbDataReader(command.ExecuteReader(behavior), command)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Does nothing in this stub, unlike OleDbCommand, which asks the provider to stop the
        ''' running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, unlike OleDbCommand, which has the provider prepare the
        ''' statement before it runs.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ' Renames each placeholder outside quotes and brackets to @p0, @p1, ... in order of
        ' appearance and gives it the parameter at that position; "select top N" becomes a limit.
        Private Function ToSqlite() As SqliteCommand
            Dim sql As New StringBuilder()
            Dim text As String = CommandText
            Dim count As Integer = 0
            Dim quote As Char = Nothing
            Dim i As Integer = 0
            While i < text.Length
                Dim c As Char = text(i)
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                    sql.Append(c)
                ElseIf c = "'"c OrElse c = """"c Then
                    quote = c
                    sql.Append(c)
                ElseIf c = "["c Then
                    quote = "]"c
                    sql.Append(c)
                ElseIf c = "?"c OrElse (c = "@"c AndAlso i + 1 < text.Length AndAlso (Char.IsLetterOrDigit(text(i + 1)) OrElse text(i + 1) = "_"c)) Then
                    If c = "@"c Then
                        Do
                            i += 1
                        Loop While i + 1 < text.Length AndAlso (Char.IsLetterOrDigit(text(i + 1)) OrElse text(i + 1) = "_"c)
                    End If
                    sql.Append("@p").Append(count)
                    count += 1
                Else
                    sql.Append(c)
                End If
                i += 1
            End While

            Dim limited As String = sql.ToString()
            Dim top As Match = Regex.Match(limited, "^\s*select\s+top\s+(\d+)\s", RegexOptions.IgnoreCase)
            If top.Success Then
                ' Access's TOP N also returns the rows that tie with the Nth on the ORDER BY
                ' columns, while SQLite's LIMIT N stops at exactly N rows, so a query with ties
                ' can give fewer rows here.
                limited = "select " & limited.Substring(top.Length) & " limit " & top.Groups(1).Value
            End If

            If count > parameterList.Count Then
                Throw New InvalidOperationException("The command has " & count & " placeholders but " & parameterList.Count & " parameters.")
            End If
            Dim command As New SqliteCommand(limited, commandConnection.Inner)
            For n As Integer = 0 To count - 1
                command.Parameters.Add(New SqliteParameter("@p" & n, parameterList(n).Value))
            Next
            Return command
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly items As New List(Of DbParameter)()

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As DbParameter
            ' Builds a SqliteParameter and returns it as a DbParameter, unlike
            ' OleDbParameterCollection, which builds and returns an OleDbParameter.
            Dim parameter As New SqliteParameter(parameterName, value)
            items.Add(parameter)
            Return parameter
        End Function

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return items
            End Get
        End Property

        Public Overrides Function Add(ByVal value As Object) As Integer
            ' Takes any DbParameter, and makes no check for Nothing or for a parameter that is
            ' already held, unlike OleDbParameterCollection, which accepts only an OleDbParameter
            ' and throws on Nothing or on one that is already in a collection.
            items.Add(DirectCast(value, DbParameter))
            Return items.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each value As Object In values
                Add(value)
            Next
        End Sub

        Public Overrides Sub Clear()
            items.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return items.Contains(TryCast(value, DbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return items.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return items.IndexOf(TryCast(value, DbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            items.Insert(index, DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            items.Remove(DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return items(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return items(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            items(index) = value
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            items(IndexOf(parameterName)) = value
        End Sub
    End Class

    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly inner As DbDataReader
        Private ReadOnly command As IDisposable

        ' The command, where given, is disposed when the reader closes.
        Friend Sub New(ByVal reader As DbDataReader, Optional ByVal command As IDisposable = Nothing)
            inner = reader
            Me.command = command
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return inner.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return inner.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return inner.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return inner.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return inner.RecordsAffected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return inner(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return inner(name)
            End Get
        End Property

        Public Overrides Sub Close()
            inner.Close()
            If command IsNot Nothing Then command.Dispose()
        End Sub

        Public Overrides Function GetSchemaTable() As DataTable
            Return inner.GetSchemaTable()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return inner.NextResult()
        End Function

        Public Overrides Function Read() As Boolean
            Return inner.Read()
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return inner.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return inner.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return inner.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return inner.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Return inner.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return inner.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return inner.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return inner.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return inner.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return inner.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return inner.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return inner.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return inner.GetInt64(ordinal)
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return inner.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return inner.GetOrdinal(name)
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return inner.GetString(ordinal)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return inner.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values As Object()) As Integer
            Return inner.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return inner.IsDBNull(ordinal)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

End Namespace
