' Stand-in for System.Data.OleDb with the Jet provider (Microsoft.Jet.OLEDB.4.0), because neither
' exists on this machine. The scan database NoClone.mdb is an SQLite file here (built from
' src/NoClone.sql), reached through Mono's Mono.Data.Sqlite. Only the members the project calls are
' here. The Jet SQL the project sends is rewritten for SQLite by JetSql (OleDbJetSql.vb); yes/no
' columns hold Jet's -1/0 and come back as Boolean; saved action queries run as stored procedures
' are read from the table _Procedures. Connections share the file in WAL mode with a busy timeout,
' so a reader left open on one connection does not block writes on another.

Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Shared Sub New()
            JetFunctions.Register()
        End Sub

        ''' <summary>
        ''' Takes the Jet connection string, e.g. "Data Source=C:\x\NoClone.mdb;Provider=...": the
        ''' database file is the Data Source, with its backslashes read as path separators.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim file As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim kv() As String = part.Split({"="c}, 2)
                If kv(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then file = kv(1).Trim()
            Next
            Sqlite = New SqliteConnection("Data Source=" & file.Replace("\"c, IO.Path.DirectorySeparatorChar) & ";FailIfMissing=True;Journal Mode=WAL")
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Sqlite.Open()
            Using cmd As New SqliteCommand("PRAGMA busy_timeout = 30000", Sqlite)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        ''' <summary>
        ''' Only the "Tables" collection: one row per table or view, restricted by the name in slot 2
        ''' of the OLE DB restrictions (catalog, schema, table name, table type).
        ''' </summary>
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues() As String) As DataTable
            Dim cmd As New SqliteCommand("SELECT name AS TABLE_NAME, upper(type) AS TABLE_TYPE FROM sqlite_master WHERE type IN ('table', 'view') AND (? IS NULL OR name = ? COLLATE NOCASE)", Sqlite)
            cmd.Parameters.Add(New SqliteParameter With {.Value = JetSql.Value(restrictionValues(2))})
            cmd.Parameters.Add(New SqliteParameter With {.Value = JetSql.Value(restrictionValues(2))})
            Dim tbl As New DataTable("Tables")
            Dim da As New SqliteDataAdapter(cmd)
            da.Fill(tbl)
            Return tbl
        End Function
    End Class

    Public Class OleDbParameter
        Public SourceColumn As String
        Public Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Overloads Function Add(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String) As OleDbParameter
            Dim p As New OleDbParameter With {.SourceColumn = sourceColumn}
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Public CommandText As String
        Public CommandType As CommandType = CommandType.Text
        Public Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>
        ''' The command as SQLite runs it: the Jet SQL translated (for a stored procedure, the saved
        ''' query's SQL), with the parameters bound by position to the ? marks.
        ''' </summary>
        Friend Function ToSqlite(Optional ByRef exportTo As String = Nothing) As SqliteCommand
            Dim sql As String = CommandText
            If CommandType = CommandType.StoredProcedure Then
                Using look As New SqliteCommand("SELECT SqlText FROM _Procedures WHERE Name = ? COLLATE NOCASE", Connection.Sqlite)
                    look.Parameters.Add(New SqliteParameter With {.Value = CommandText})
                    sql = TryCast(look.ExecuteScalar(), String)
                End Using
                If sql Is Nothing Then Throw New InvalidOperationException("The database has no saved query '" & CommandText & "'.")
            End If
            Dim cmd As New SqliteCommand(JetSql.Translate(sql, Connection.Sqlite, exportTo), Connection.Sqlite)
            For Each p As OleDbParameter In Parameters
                cmd.Parameters.Add(New SqliteParameter With {.Value = JetSql.Value(p.Value)})
            Next
            Return cmd
        End Function

        ''' <summary>Runs the command; a SELECT ... INTO a text file or Excel sheet writes it (JetExport).</summary>
        Public Function ExecuteNonQuery() As Integer
            Dim exportTo As String = Nothing
            Using cmd As SqliteCommand = ToSqlite(exportTo)
                If exportTo IsNot Nothing Then Return JetExport.Write(exportTo, cmd)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly mReader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            mReader = reader
        End Sub

        Public Function Read() As Boolean
            Return mReader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mReader(name)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Creating one attaches it to the adapter, whose Update then writes added and changed rows with
    ''' INSERT and UPDATE statements made from the select (see OleDbDataAdapter.Update).
    ''' </summary>
    Public Class OleDbCommandBuilder
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            adapter.Builder = Me
        End Sub
    End Class

    ''' <summary>
    ''' Fill and FillSchema are those of an SQLite data adapter running the translated select, so
    ''' table mappings, start/max records, merging into existing tables, primary keys and
    ''' AutoIncrement columns (FillSchema) behave as ADO.NET makes them.
    ''' </summary>
    Public Class OleDbDataAdapter
        Private ReadOnly mInner As New SqliteDataAdapter
        Private ReadOnly mSelect As OleDbCommand
        Public InsertCommand As OleDbCommand
        Friend Builder As OleDbCommandBuilder

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            mSelect = selectCommand
        End Sub

        Public ReadOnly Property TableMappings() As Common.DataTableMappingCollection
            Get
                Return mInner.TableMappings
            End Get
        End Property

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Run(Function() mInner.Fill(dataSet))
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Run(Function() mInner.Fill(dataTable))
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Run(Function() mInner.Fill(dataSet, srcTable))
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal startRecord As Integer, ByVal maxRecords As Integer, ByVal srcTable As String) As Integer
            Return Run(Function() mInner.Fill(dataSet, startRecord, maxRecords, srcTable))
        End Function

        Public Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable()
            Return Run(Function() mInner.FillSchema(dataSet, schemaType))
        End Function

        Public Function FillSchema(ByVal dataTable As DataTable, ByVal schemaType As SchemaType) As DataTable
            Return Run(Function() mInner.FillSchema(dataTable, schemaType))
        End Function

        Public Function Update(ByVal dataSet As DataSet) As Integer
            Dim mapping As Common.DataTableMapping = Common.DataTableMappingCollection.GetTableMappingBySchemaAction(TableMappings, "Table", "Table", MissingMappingAction.Passthrough)
            Return Update(dataSet.Tables(mapping.DataSetTable))
        End Function

        ''' <summary>
        ''' Writes the added rows (InsertCommand, or with a command builder an INSERT of the selected
        ''' columns, leaving autonumbers to the database as Jet does) and the modified rows (UPDATE of
        ''' the selected columns by the table's primary key), in one transaction, then accepts them.
        ''' </summary>
        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return Run(Function() UpdateRows(dataTable))
        End Function

        Private Function UpdateRows(ByVal tbl As DataTable) As Integer
            Dim conn As SqliteConnection = mSelect.Connection.Sqlite
            Dim table As String = JetSql.SourceTable(mSelect.CommandText)
            Dim columns As New List(Of String)
            Using r As SqliteDataReader = mInner.SelectCommand.ExecuteReader(CommandBehavior.SchemaOnly)
                For i As Integer = 0 To r.FieldCount - 1
                    If tbl.Columns.Contains(r.GetName(i)) Then columns.Add(r.GetName(i))
                Next
            End Using
            Dim keys As New List(Of String), autoNumber As String = Nothing
            Using info As New SqliteCommand("PRAGMA table_info([" & table & "])", conn)
                Using r As SqliteDataReader = info.ExecuteReader()
                    While r.Read()
                        If CLng(r("pk")) > 0 Then keys.Add(CStr(r("name")))
                        If CLng(r("pk")) > 0 AndAlso CStr(r("type")).Equals("INTEGER", StringComparison.OrdinalIgnoreCase) Then autoNumber = CStr(r("name"))
                    End While
                End Using
            End Using
            Dim inserted As List(Of String) = columns.FindAll(Function(c) Not c.Equals(autoNumber, StringComparison.OrdinalIgnoreCase))
            Dim updated As List(Of String) = columns.FindAll(Function(c) Not keys.Contains(c, StringComparer.OrdinalIgnoreCase))

            Dim count As Integer = 0
            Execute(conn, "BEGIN IMMEDIATE", Nothing)
            Try
                For Each row As DataRow In tbl.Rows.Cast(Of DataRow).ToArray()
                    If row.RowState = DataRowState.Added Then
                        If InsertCommand IsNot Nothing Then
                            For Each p As OleDbParameter In InsertCommand.Parameters
                                p.Value = row(p.SourceColumn)
                            Next
                            Using cmd As SqliteCommand = InsertCommand.ToSqlite()
                                cmd.ExecuteNonQuery()
                            End Using
                        ElseIf Builder IsNot Nothing Then
                            Execute(conn, "INSERT INTO [" & table & "] ([" & String.Join("], [", inserted) & "]) VALUES (" & String.Join(", ", inserted.Select(Function(c) "?")) & ")",
                                    inserted.Select(Function(c) ColumnValue(row, c, DataRowVersion.Current)))
                        Else
                            Throw New InvalidOperationException("Update requires a valid InsertCommand when passed DataRow collection with new rows.")
                        End If
                    ElseIf row.RowState = DataRowState.Modified Then
                        If Builder Is Nothing Then Throw New InvalidOperationException("Update requires a valid UpdateCommand when passed DataRow collection with modified rows.")
                        Execute(conn, "UPDATE [" & table & "] SET " & String.Join(", ", updated.Select(Function(c) "[" & c & "] = ?")) & " WHERE " & String.Join(" AND ", keys.Select(Function(c) "[" & c & "] = ?")),
                                updated.Select(Function(c) ColumnValue(row, c, DataRowVersion.Current)).Concat(keys.Select(Function(c) ColumnValue(row, c, DataRowVersion.Original))))
                    Else
                        Continue For
                    End If
                    row.AcceptChanges()
                    count += 1
                Next
                Execute(conn, "COMMIT", Nothing)
            Catch
                Execute(conn, "ROLLBACK", Nothing)
                Throw
            End Try
            Return count
        End Function

        ''' <summary>A yes/no column never holds Null in Jet: an unset one is stored as No.</summary>
        Private Shared Function ColumnValue(ByVal row As DataRow, ByVal column As String, ByVal version As DataRowVersion) As Object
            Dim v As Object = row(column, version)
            If IsDBNull(v) AndAlso row.Table.Columns(column).DataType Is GetType(Boolean) Then v = False
            Return JetSql.Value(v)
        End Function

        Private Shared Sub Execute(ByVal conn As SqliteConnection, ByVal sql As String, ByVal values As IEnumerable(Of Object))
            Using cmd As New SqliteCommand(sql, conn)
                If values IsNot Nothing Then
                    For Each v As Object In values
                        cmd.Parameters.Add(New SqliteParameter With {.Value = v})
                    Next
                End If
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>Runs work with the select translated, opening the connection for it if closed.</summary>
        Private Function Run(Of T)(ByVal work As Func(Of T)) As T
            Dim opened As Boolean = mSelect.Connection.State <> ConnectionState.Open
            If opened Then mSelect.Connection.Open()
            Try
                mInner.SelectCommand = mSelect.ToSqlite()
                Return work()
            Finally
                If opened Then mSelect.Connection.Close()
            End Try
        End Function
    End Class

End Namespace
