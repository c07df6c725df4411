' STAND-IN for System.Data.SqlServerCe (SQL Server Compact), which has no Linux build.
' It hands every call on to SQLite through Mono.Data.Sqlite and translates the Compact SQL that
' the program sends: [bracketed] names, newid()/getdate() defaults, CAST(x AS varbinary(n)),
' INFORMATION_SCHEMA.TABLES/COLUMNS/INDEXES, ALTER TABLE ... ALTER COLUMN and "DELETE table".
' Text columns compare without regard to case, as Compact's default collation does.
Imports System.Data
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Enum ResultSetOptions
        None = 0
        Updatable = 1
        Scrollable = 2
    End Enum

    Public Class SqlCeError
        Private ReadOnly m_strMessage As String
        Public Sub New(ByVal strMessage As String)
            m_strMessage = strMessage
        End Sub
        Public ReadOnly Property HResult As Integer
            Get
                ' A fixed value for every error in this stub, whereas SQL Server Compact reports
                ' the HRESULT of the failure that actually occurred.
                Return -2147467259
            End Get
        End Property
        Public ReadOnly Property Message As String
            Get
                Return m_strMessage
            End Get
        End Property
        Public ReadOnly Property NativeError As Integer
            Get
                ' Always 0 in this stub; SQL Server Compact gives the engine's native error number
                ' here.
                Return 0
            End Get
        End Property
        Public ReadOnly Property Source As String
            Get
                Return "SQL Server Compact stand-in"
            End Get
        End Property
        ''' <summary>
        ''' This property and ErrorParameters below return fixed zeros and empty strings in this
        ''' stub, whereas SQL Server Compact fills them with details of the particular error.
        ''' </summary>
        Public ReadOnly Property NumericErrorParameters As Integer()
            Get
                Return New Integer() {0, 0, 0}
            End Get
        End Property
        Public ReadOnly Property ErrorParameters As String()
            Get
                Return New String() {"", "", ""}
            End Get
        End Property
    End Class

    Public Class SqlCeErrorCollection
        Inherits List(Of SqlCeError)
    End Class

    Public Class SqlCeException
        Inherits Global.System.Data.Common.DbException
        Private ReadOnly m_Errors As New SqlCeErrorCollection
        Public Sub New(ByVal strMessage As String, ByVal exInner As Exception)
            MyBase.New(strMessage, exInner)
            m_Errors.Add(New SqlCeError(strMessage))
        End Sub
        Public ReadOnly Property Errors As SqlCeErrorCollection
            Get
                Return m_Errors
            End Get
        End Property
        Friend Shared Function Wrap(ByVal ex As Exception) As Exception
            If TypeOf ex Is SqliteException Then Return New SqlCeException(ex.Message, ex)
            Return ex
        End Function
    End Class

    Public Class SqlCeEngine
        Implements IDisposable
        Private ReadOnly m_strConnectionString As String
        Public Sub New(ByVal strConnectionString As String)
            m_strConnectionString = strConnectionString
        End Sub
        Public Sub CreateDatabase()
            Dim strFile As String = SqlCeConnection.DataSourceFile(m_strConnectionString)
            If IO.File.Exists(strFile) Then Throw New SqlCeException("The database file already exists: " & strFile, Nothing)
            SqliteConnection.CreateFile(strFile)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeConnection
        Implements IDisposable
        Friend ReadOnly Inner As SqliteConnection

        Public Sub New(ByVal strConnectionString As String)
            Inner = New SqliteConnection("Data Source=" & DataSourceFile(strConnectionString) & ";Version=3")
        End Sub

        ''' <summary>
        ''' The file that "Data Source" names, with backslashes turned into the slashes that
        ''' MONO_IOMAP gives the program's own paths.
        ''' </summary>
        Friend Shared Function DataSourceFile(ByVal strConnectionString As String) As String
            For Each strPart As String In strConnectionString.Split(";"c)
                Dim intEq As Integer = strPart.IndexOf("="c)
                If intEq > 0 AndAlso strPart.Substring(0, intEq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return strPart.Substring(intEq + 1).Trim().Replace("\"c, "/"c)
                End If
            Next
            Throw New ArgumentException("No Data Source in the connection string.")
        End Function

        Public Sub Open()
            Try
                Inner.Open()
                Using cmd As New SqliteCommand("PRAGMA case_sensitive_like = 0", Inner)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand(Nothing, Me)
        End Function

        Public Function BeginTransaction() As SqlCeTransaction
            Return New SqlCeTransaction(Inner.BeginTransaction())
        End Function

        ''' <summary>
        ''' The isolation level argument is ignored and SQLite's default transaction is started,
        ''' unlike SQL Server Compact, which begins the transaction at the requested level.
        ''' </summary>
        Public Function BeginTransaction(ByVal isolationLevel As IsolationLevel) As SqlCeTransaction
            Return New SqlCeTransaction(Inner.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeTransaction
        Implements IDisposable
        Friend ReadOnly Inner As SqliteTransaction
        Friend Sub New(ByVal tran As SqliteTransaction)
            Inner = tran
        End Sub
        Public Sub Commit()
            Inner.Commit()
        End Sub
        Public Sub Rollback()
            Inner.Rollback()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeParameter
        Public ParameterName As String
        Public Value As Object
        Public SqlDbType As SqlDbType = SqlDbType.NVarChar
        Public Sub New()
        End Sub
        Public Sub New(ByVal strName As String, ByVal objValue As Object)
            ParameterName = strName
            Value = objValue
        End Sub
        Public Sub New(ByVal strName As String, ByVal dbType As SqlDbType)
            ParameterName = strName
            SqlDbType = dbType
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Inherits List(Of SqlCeParameter)
        Public Overloads Function Add(ByVal objParameter As SqlCeParameter) As SqlCeParameter
            MyBase.Add(objParameter)
            Return objParameter
        End Function
        Public Overloads Function Add(ByVal strName As String, ByVal dbType As SqlDbType) As SqlCeParameter
            Return Add(New SqlCeParameter(strName, dbType))
        End Function
        ''' <summary>
        ''' SQLite keeps text of any length, so the size is not needed.
        ''' </summary>
        Public Overloads Function Add(ByVal strName As String, ByVal dbType As SqlDbType, ByVal intSize As Integer) As SqlCeParameter
            Return Add(New SqlCeParameter(strName, dbType))
        End Function
        Public Function AddWithValue(ByVal strName As String, ByVal objValue As Object) As SqlCeParameter
            Return Add(New SqlCeParameter(strName, objValue))
        End Function
    End Class

    Public Class SqlCeCommand
        Implements IDisposable
        Public CommandText As String
        Public CommandType As CommandType = CommandType.Text
        Public Connection As SqlCeConnection
        Public Transaction As SqlCeTransaction
        Public ReadOnly Parameters As New SqlCeParameterCollection

        Public Sub New()
        End Sub
        Public Sub New(ByVal strSQL As String)
            CommandText = strSQL
        End Sub
        Public Sub New(ByVal strSQL As String, ByVal conn As SqlCeConnection)
            CommandText = strSQL
            Connection = conn
        End Sub
        Public Sub New(ByVal strSQL As String, ByVal conn As SqlCeConnection, ByVal tran As SqlCeTransaction)
            Me.New(strSQL, conn)
            Transaction = tran
        End Sub

        ''' <summary>
        ''' The SQLite command for this Compact command, its SQL translated and its parameters copied.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim strSQL As String = CommandText
            If CommandType = CommandType.TableDirect Then strSQL = "SELECT * FROM [" & CommandText & "]"
            Dim cmd As New SqliteCommand(CompactSql.Translate(strSQL, Connection.Inner), Connection.Inner)
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.Inner
            For Each objParameter As SqlCeParameter In Parameters
                Dim p As SqliteParameter = cmd.CreateParameter()
                p.ParameterName = objParameter.ParameterName
                Dim objValue As Object = objParameter.Value
                If objValue Is Nothing Then objValue = DBNull.Value
                If objParameter.SqlDbType = SqlDbType.UniqueIdentifier AndAlso TypeOf objValue Is String Then objValue = New Guid(CStr(objValue))
                p.Value = objValue
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                If CompactSql.AlterColumn(CommandText, Connection.Inner) Then Return 0
                Using cmd As SqliteCommand = ToSqlite()
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Try
                Using cmd As SqliteCommand = ToSqlite()
                    Return cmd.ExecuteScalar()
                End Using
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Try
                Return New SqlCeDataReader(ToSqlite().ExecuteReader())
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Function

        ''' <summary>
        ''' The options are ignored: every result set is a DataTable filled once and never scrolled
        ''' or updated in place, whereas SQL Server Compact opens a cursor whose scrolling and
        ''' updating follow these options.
        ''' </summary>
        Public Function ExecuteResultSet(ByVal options As ResultSetOptions) As SqlCeResultSet
            Try
                Dim dt As New DataTable()
                Using adapter As New SqliteDataAdapter(ToSqlite())
                    adapter.FillSchema(dt, SchemaType.Source)
                    ' For TableDirect only the schema is loaded and no rows are read, so such a
                    ' result set serves CreateRecord and Insert but has no rows to read, unlike
                    ' SQL Server Compact, where a TableDirect result set reads the table's rows.
                    If CommandType <> CommandType.TableDirect Then adapter.Fill(dt)
                End Using
                Return New SqlCeResultSet(Me, dt)
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Function

        ''' <summary>
        ''' Disposing a command does nothing in this stub; each SQLite command is created and
        ''' disposed inside the Execute methods instead.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable
        Private ReadOnly m_Inner As SqliteDataReader
        Friend Sub New(ByVal reader As SqliteDataReader)
            m_Inner = reader
        End Sub
        Public Function Read() As Boolean
            Return m_Inner.Read()
        End Function
        Default Public ReadOnly Property Item(ByVal intOrdinal As Integer) As Object
            Get
                Return m_Inner.GetValue(intOrdinal)
            End Get
        End Property
        Public Sub Close()
            m_Inner.Close()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            m_Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Implements IDisposable
        Friend ReadOnly Inner As SqliteDataAdapter
        Public Sub New(ByVal cmd As SqlCeCommand)
            Inner = New SqliteDataAdapter(cmd.ToSqlite())
        End Sub
        Public Sub New(ByVal strSQL As String, ByVal conn As SqlCeConnection)
            Me.New(New SqlCeCommand(strSQL, conn))
        End Sub
        Public Function Fill(ByVal dt As DataTable) As Integer
            Try
                Return Inner.Fill(dt)
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Function
        Public Function Fill(ByVal ds As DataSet) As Integer
            Try
                Return Inner.Fill(ds)
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Function
        Public Function Update(ByVal dt As DataTable) As Integer
            Try
                Return Inner.Update(dt)
            Catch ex As Exception
                Throw SqlCeException.Wrap(ex)
            End Try
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeCommandBuilder
        Implements IDisposable
        Private ReadOnly m_Inner As SqliteCommandBuilder
        Public Sub New(ByVal adapter As SqlCeDataAdapter)
            m_Inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            m_Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeUpdatableRecord
        Friend ReadOnly Values As Object()
        Friend Sub New(ByVal intFieldCount As Integer)
            Values = New Object(intFieldCount - 1) {}
        End Sub
        Public Sub SetValue(ByVal intOrdinal As Integer, ByVal objValue As Object)
            Values(intOrdinal) = objValue
        End Sub
    End Class

    ''' <summary>
    ''' The rows of one table or query; Insert writes a record straight to the table.
    ''' </summary>
    Public Class SqlCeResultSet
        Implements IDisposable
        Private ReadOnly m_Command As SqlCeCommand
        Private ReadOnly m_Table As DataTable
        Friend Sub New(ByVal cmd As SqlCeCommand, ByVal dt As DataTable)
            m_Command = cmd
            m_Table = dt
        End Sub
        Public Function CreateRecord() As SqlCeUpdatableRecord
            Return New SqlCeUpdatableRecord(m_Table.Columns.Count)
        End Function
        Public Sub Insert(ByVal record As SqlCeUpdatableRecord)
            Dim lstNames As New List(Of String)
            Dim lstValues As New List(Of String)
            Using cmd As New SqliteCommand(m_Command.Connection.Inner)
                If m_Command.Transaction IsNot Nothing Then cmd.Transaction = m_Command.Transaction.Inner
                For i As Integer = 0 To record.Values.Length - 1
                    If record.Values(i) IsNot Nothing Then
                        lstNames.Add("[" & m_Table.Columns(i).ColumnName & "]")
                        lstValues.Add("@p" & i)
                        cmd.Parameters.Add(New SqliteParameter("@p" & i, record.Values(i)))
                    End If
                Next
                cmd.CommandText = "INSERT INTO [" & m_Table.TableName & "] (" & String.Join(",", lstNames.ToArray()) & ") VALUES (" & String.Join(",", lstValues.ToArray()) & ")"
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw SqlCeException.Wrap(ex)
                End Try
            End Using
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Turns the Compact dialect into SQLite's.
    ''' </summary>
    Friend Module CompactSql

        Friend Function Translate(ByVal strSQL As String, ByVal conn As SqliteConnection) As String
            If strSQL Is Nothing Then Return Nothing
            Dim s As String = strSQL
            s = Regex.Replace(s, "DEFAULT\s+newid\(\)", "DEFAULT (randomblob(16))", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "DEFAULT\s+getdate\(\)", "DEFAULT (datetime('now','localtime'))", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "AS\s+varbinary\s*\(\s*\d+\s*\)", "AS BLOB", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\[(bit|datetime|nvarchar|uniqueidentifier|int)\]", "$1", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "^\s*DELETE\s+(?!FROM\b)", "DELETE FROM ", RegexOptions.IgnoreCase)
            If Regex.IsMatch(s, "^\s*(CREATE|ALTER)\s+TABLE", RegexOptions.IgnoreCase) Then
                s = Regex.Replace(s, "(N?VARCHAR|N?CHAR|NTEXT)(\s*\(\s*\d+\s*\))?", "$0 COLLATE NOCASE", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "^(\s*ALTER\s+TABLE\s+\S+\s+)ADD\s", "$1ADD COLUMN ", RegexOptions.IgnoreCase)
            End If
            If s.IndexOf("INFORMATION_SCHEMA.", StringComparison.OrdinalIgnoreCase) >= 0 Then
                FillInformationSchema(conn)
                s = Regex.Replace(s, "INFORMATION_SCHEMA\.(TABLES|COLUMNS|INDEXES)", "temp.INFORMATION_SCHEMA_$1", RegexOptions.IgnoreCase)
            End If
            Return s
        End Function

        Private Sub Execute(ByVal conn As SqliteConnection, ByVal strSQL As String)
            Using cmd As New SqliteCommand(strSQL, conn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Function UserTables(ByVal conn As SqliteConnection) As List(Of String)
            Dim lst As New List(Of String)
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite%'", conn)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        lst.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Return lst
        End Function

        ''' <summary>
        ''' Builds the catalog views that the program reads as temporary tables of this connection.
        ''' </summary>
        Private Sub FillInformationSchema(ByVal conn As SqliteConnection)
            Execute(conn, "DROP TABLE IF EXISTS temp.INFORMATION_SCHEMA_TABLES")
            Execute(conn, "DROP TABLE IF EXISTS temp.INFORMATION_SCHEMA_COLUMNS")
            Execute(conn, "DROP TABLE IF EXISTS temp.INFORMATION_SCHEMA_INDEXES")
            Execute(conn, "CREATE TEMP TABLE INFORMATION_SCHEMA_TABLES (TABLE_NAME TEXT, TABLE_TYPE TEXT)")
            Execute(conn, "CREATE TEMP TABLE INFORMATION_SCHEMA_COLUMNS (TABLE_NAME TEXT, COLUMN_NAME TEXT, ORDINAL_POSITION INTEGER, COLUMN_DEFAULT TEXT, IS_NULLABLE TEXT, DATA_TYPE TEXT, CHARACTER_MAXIMUM_LENGTH INTEGER, NUMERIC_PRECISION INTEGER, NUMERIC_SCALE INTEGER, AUTOINC_NEXT INTEGER)")
            Execute(conn, "CREATE TEMP TABLE INFORMATION_SCHEMA_INDEXES (TABLE_NAME TEXT, COLUMN_NAME TEXT, PRIMARY_KEY INTEGER)")
            For Each strTable As String In UserTables(conn)
                Using cmdTable As New SqliteCommand("INSERT INTO temp.INFORMATION_SCHEMA_TABLES VALUES (@t, 'TABLE')", conn)
                    cmdTable.Parameters.Add(New SqliteParameter("@t", strTable))
                    cmdTable.ExecuteNonQuery()
                End Using
                Using cmdInfo As New SqliteCommand("PRAGMA table_info([" & strTable & "])", conn)
                    Using r As SqliteDataReader = cmdInfo.ExecuteReader()
                        While r.Read()
                            Dim strType As String = r.GetValue(2).ToString()
                            Dim m As Match = Regex.Match(strType, "^\s*([A-Za-z]+)\s*(\(\s*(\d+)\s*(,\s*(\d+)\s*)?\))?")
                            Dim objSize As Object = DBNull.Value
                            If m.Groups(3).Success Then objSize = CInt(m.Groups(3).Value)
                            Using cmdCol As New SqliteCommand("INSERT INTO temp.INFORMATION_SCHEMA_COLUMNS VALUES (@t, @c, @o, @d, @n, @y, @s, NULL, NULL, NULL)", conn)
                                cmdCol.Parameters.Add(New SqliteParameter("@t", strTable))
                                cmdCol.Parameters.Add(New SqliteParameter("@c", r.GetValue(1).ToString()))
                                cmdCol.Parameters.Add(New SqliteParameter("@o", CInt(r.GetValue(0)) + 1))
                                cmdCol.Parameters.Add(New SqliteParameter("@d", r.GetValue(4)))
                                cmdCol.Parameters.Add(New SqliteParameter("@n", If(CInt(r.GetValue(3)) = 0, "YES", "NO")))
                                cmdCol.Parameters.Add(New SqliteParameter("@y", m.Groups(1).Value.ToLower()))
                                cmdCol.Parameters.Add(New SqliteParameter("@s", objSize))
                                cmdCol.ExecuteNonQuery()
                            End Using
                            If CInt(r.GetValue(5)) > 0 Then
                                Using cmdKey As New SqliteCommand("INSERT INTO temp.INFORMATION_SCHEMA_INDEXES VALUES (@t, @c, 1)", conn)
                                    cmdKey.Parameters.Add(New SqliteParameter("@t", strTable))
                                    cmdKey.Parameters.Add(New SqliteParameter("@c", r.GetValue(1).ToString()))
                                    cmdKey.ExecuteNonQuery()
                                End Using
                            End If
                        End While
                    End Using
                End Using
            Next
        End Sub

        ''' <summary>
        ''' SQLite has no ALTER COLUMN: the table is made again with the new column definition and
        ''' its rows copied across. Returns False for any other statement.
        ''' </summary>
        Friend Function AlterColumn(ByVal strSQL As String, ByVal conn As SqliteConnection) As Boolean
            If strSQL Is Nothing Then Return False
            Dim m As Match = Regex.Match(strSQL, "^\s*ALTER\s+TABLE\s+\[?(\w+)\]?\s+ALTER\s+COLUMN\s+\[?(\w+)\]?\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return False
            Dim strTable As String = m.Groups(1).Value
            Dim strColumn As String = m.Groups(2).Value
            Dim strDefinition As String = Translate("CREATE TABLE x (" & m.Groups(3).Value & ")", conn)
            strDefinition = strDefinition.Substring(16, strDefinition.Length - 17)
            Dim strCreate As String
            Using cmd As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type='table' AND name=@t", conn)
                cmd.Parameters.Add(New SqliteParameter("@t", strTable))
                strCreate = CStr(cmd.ExecuteScalar())
            End Using
            Dim intOpen As Integer = strCreate.IndexOf("("c)
            Dim lstColumns As List(Of String) = SplitTopLevel(strCreate.Substring(intOpen + 1, strCreate.LastIndexOf(")"c) - intOpen - 1))
            For i As Integer = 0 To lstColumns.Count - 1
                Dim strName As String = Regex.Match(lstColumns(i), "^\s*[\[""]?(\w+)").Groups(1).Value
                If strName.Equals(strColumn, StringComparison.OrdinalIgnoreCase) Then
                    lstColumns(i) = "[" & strColumn & "] " & strDefinition
                End If
            Next
            Dim strTemp As String = strTable & "_altercolumn"
            Using tran As SqliteTransaction = conn.BeginTransaction()
                Execute(conn, "CREATE TABLE [" & strTemp & "] (" & String.Join(",", lstColumns.ToArray()) & ")")
                Execute(conn, "INSERT INTO [" & strTemp & "] SELECT * FROM [" & strTable & "]")
                Execute(conn, "DROP TABLE [" & strTable & "]")
                Execute(conn, "ALTER TABLE [" & strTemp & "] RENAME TO [" & strTable & "]")
                tran.Commit()
            End Using
            Return True
        End Function

        Private Function SplitTopLevel(ByVal strList As String) As List(Of String)
            Dim lst As New List(Of String)
            Dim intDepth As Integer = 0
            Dim intStart As Integer = 0
            For i As Integer = 0 To strList.Length - 1
                Select Case strList(i)
                    Case "("c : intDepth += 1
                    Case ")"c : intDepth -= 1
                    Case ","c
                        If intDepth = 0 Then
                            lst.Add(strList.Substring(intStart, i - intStart))
                            intStart = i + 1
                        End If
                End Select
            Next
            lst.Add(strList.Substring(intStart))
            Return lst
        End Function

    End Module

End Namespace
