' Brings a SQL Server Compact database up to the schema described by an UpgradeDatabase.
' DoUpgradeDatabase reads the stored version, sorts the described versions and, for each newer
' one, applies its entries and then records that version, so after a failure the stored version
' stays at the last version fully applied. Within a version, a table entry is created if absent or
' has its columns added or altered to match, then its records are updated or inserted; procedure
' entries run in their listed place. All work uses the one connection opened in DoUpgradeDatabase.
Imports System.Data.SqlServerCe
Imports System.Reflection

Module mdlUpgrade

    ''' <summary>
    ''' Each version is written to the database right after it is applied, not once at the end.
    ''' </summary>
    Public Sub DoUpgradeDatabase(ByVal strConnectionString As String, ByVal udDatabase As UpgradeDatabase)

        Using scConnection As New SqlCeConnection(strConnectionString)
            scConnection.Open()
            Dim vCurVersion As Version
            Dim eDBGetVersion As Exception
            Try
                vCurVersion = GetDatabaseVersion(scConnection, udDatabase)
            Catch ex As Exception
                eDBGetVersion = ex
                vCurVersion = New Version(0, 0, 0, 0)
            End Try
            ' Versions run in ascending order; with a stored 1.1 and listed versions 1.0, 1.2 and
            ' 1.1, only 1.2 runs.
            For Each uvVersion As UpgradeVersion In (From uvItem As UpgradeVersion In udDatabase.Versions _
                                                          Order By uvItem.Version)
                If uvVersion.Version > vCurVersion Then
                    ApplyUpgradeVersion(scConnection, uvVersion)
                    vCurVersion = uvVersion.Version
                    SetDatabaseVersion(scConnection, udDatabase, vCurVersion)
                End If
            Next
            scConnection.Close()
        End Using

    End Sub

    Private Function GetDatabaseVersion(ByVal scConnection As SqlCeConnection, _
                                        ByVal udDatabase As UpgradeDatabase) As System.Version

        Using scVersionCommand As New SqlCeCommand(udDatabase.SelectVersionSql, scConnection)
            Dim oVersion As Object = scVersionCommand.ExecuteScalar()
            If oVersion Is Nothing OrElse TypeOf oVersion Is System.DBNull Then
                Return New Version(0, 0, 0, 0)
            End If
            Return New Version(CStr(oVersion))
        End Using

    End Function


    Private Sub SetDatabaseVersion(ByVal scConnection As SqlCeConnection, _
                                   ByVal udDatabase As UpgradeDatabase, _
                                   ByVal vVersion As Version)

        Dim iCount As Integer
        ' The update and the possible insert commit together in one transaction.
        Using sctTran As SqlCeTransaction = scConnection.BeginTransaction()
            Using scVersionUpdateCommand As New SqlCeCommand(udDatabase.UpdateVersionSql, scConnection, sctTran)
                With scVersionUpdateCommand
                    .Parameters.AddWithValue("@Value", vVersion.ToString())
                    iCount = .ExecuteNonQuery()
                End With
            End Using
            ' Zero updated rows means no version row exists yet, so the insert statement creates
            ' it.
            If iCount = 0 Then
                Using scVersionInsertCommand As New SqlCeCommand(udDatabase.InsertVersionSql, scConnection, sctTran)
                    With scVersionInsertCommand
                        .Parameters.AddWithValue("@Value", vVersion.ToString())
                        iCount = .ExecuteNonQuery()
                    End With
                End Using
            End If
            sctTran.Commit()
        End Using

    End Sub

    Private Sub ApplyUpgradeVersion(ByVal scConnection As SqlCeConnection, ByVal uvVersion As UpgradeVersion)

        ' The table list is read once per version, before any of its entries run.
        Dim lstTableNames As List(Of String) = GetListOfTables(scConnection)
        Dim dtTableDesc As DataTable
        For Each ueUpdates As UpgradeEntryVersion In uvVersion.Upgrades
            If TypeOf ueUpdates Is UpgradeTable Then
                Dim utTable As UpgradeTable = DirectCast(ueUpdates, UpgradeTable)
                ' Table names are matched with List.Contains, an exact string comparison.
                If lstTableNames.Contains(utTable.TableName) Then
                    dtTableDesc = GetTableDescription(scConnection, utTable.TableName)
                    For Each ueTUpdates As UpgradeEntryTable In utTable.Upgrades
                        If TypeOf ueTUpdates Is UpgradeField Then
                            Dim ufField As UpgradeField = DirectCast(ueTUpdates, UpgradeField)
                            ' The field name is placed in quotes and matched against the name
                            ' column aliased in GetTableDescription.
                            Dim drColDef() As DataRow = dtTableDesc.Select("name = '" & ufField.FieldName & "'")
                            If Not drColDef Is Nothing AndAlso drColDef.Length > 0 Then
                                ' An existing column is altered only when CompareColumn reports a
                                ' difference; a missing one is added.
                                If Not ufField.CompareColumn(drColDef(0)) Then
                                    AlterTableField(scConnection, utTable.TableName, ufField)
                                End If
                            Else
                                AddTableField(scConnection, utTable.TableName, ufField)
                            End If
                        End If
                    Next
                Else
                    ' A new table is created with all its UpgradeField columns in one statement,
                    ' so the per-field loop is not needed.
                    AddTable(scConnection, utTable)
                End If
                ' Records are applied after the columns exist, for new and existing tables alike.
                For Each ueTUpdates As UpgradeEntryTable In utTable.Upgrades
                    If TypeOf ueTUpdates Is UpgradeRecord Then
                        Dim urRecord As UpgradeRecord = DirectCast(ueTUpdates, UpgradeRecord)
                        AlterTableValue(scConnection, utTable.TableName, urRecord)
                    End If
                Next
            ElseIf TypeOf ueUpdates Is UpgradeProc Then
                Dim upProc As UpgradeProc = DirectCast(ueUpdates, UpgradeProc)
                upProc.Run(scConnection)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Collects every table name listed in INFORMATION_SCHEMA.TABLES.
    ''' </summary>
    Private Function GetListOfTables(ByVal scConnection As SqlCeConnection) As List(Of String)

        Dim lstTables As New List(Of String)
        Dim strSQL As String = "SELECT table_name FROM INFORMATION_SCHEMA.TABLES"
        Using scCommand As New SqlCeCommand(strSQL, scConnection)
            Dim scDataReader As SqlCeDataReader = scCommand.ExecuteReader()
            While scDataReader.Read()
                lstTables.Add(CStr(scDataReader(0)))
            End While
            scDataReader.Close()
        End Using
        Return lstTables

    End Function

    Private Function GetTableDescription(ByVal scConnection As SqlCeConnection, _
                                         ByVal strTableName As String) As DataTable

        ' Each alias is a column name that CompareColumn reads. The LEFT JOIN to INDEXES gives
        ' PRIMARY_KEY for indexed columns and 0 otherwise; a column in several indexes yields one
        ' row per index, and the caller compares only the first.
        Dim strSQL As String = _
            "SELECT c.[COLUMN_NAME] as [name], c.[NUMERIC_PRECISION] as [precision]," & _
            " c.[NUMERIC_SCALE] as [scale], c.[CHARACTER_MAXIMUM_LENGTH] AS size," & _
            " c.[is_nullable], COALESCE(c.[AUTOINC_NEXT],0) as [is_identity]," & _
            " COALESCE(i.[PRIMARY_KEY], 0) AS is_primary_key, c.[DATA_TYPE] AS datatype," & _
            " c.[COLUMN_DEFAULT] AS [default]" & _
            " FROM INFORMATION_SCHEMA.COLUMNS c" & _
            " LEFT JOIN INFORMATION_SCHEMA.INDEXES i" & _
            " ON i.[COLUMN_NAME] = c.[COLUMN_NAME] AND i.[TABLE_NAME] = c.[TABLE_NAME]" & _
            " WHERE c.[TABLE_NAME] = @TableName"
        Using scTableSQLCommand As New SqlCeCommand(strSQL, scConnection)
            scTableSQLCommand.Parameters.AddWithValue("@TableName", strTableName)
            Using scTableSQLDataAdapter As New SqlCeDataAdapter(scTableSQLCommand)
                Dim dtTable As New DataTable()
                scTableSQLDataAdapter.Fill(dtTable)
                Return dtTable
            End Using
        End Using

    End Function


    Private Sub AddTable(ByVal scConnection As SqlCeConnection, _
                         ByVal utTable As UpgradeTable)

        ' Only UpgradeField entries become columns; records are handled by the caller after the
        ' table exists.
        Dim lstCreateColumns As New List(Of String)
        For Each ueTUpdates As UpgradeEntryTable In utTable.Upgrades
            If TypeOf ueTUpdates Is UpgradeField Then
                Dim ufField As UpgradeField = DirectCast(ueTUpdates, UpgradeField)
                lstCreateColumns.Add(ufField.GetCreateTableColumnDefinition())
            End If
        Next
        ' Fields Id (Int, identity, key) and Name (NVarChar, 50, nullable) in table T give CREATE
        ' TABLE [T] ([Id] INT NOT NULL IDENTITY(1,1) PRIMARY KEY,[Name] NVARCHAR(50) NULL).
        Dim strSQL As String = "CREATE TABLE [" & utTable.TableName & "] (" & _
                               String.Join(",", lstCreateColumns.ToArray()) & ")"
        Using scCommand As New SqlCeCommand(strSQL, scConnection)
            scCommand.ExecuteNonQuery()
        End Using

    End Sub

    Private Sub AddTableField(ByVal scConnection As SqlCeConnection, _
                              ByVal strTable As String, _
                              ByVal ufField As UpgradeField)

        ' Uses the ALTER form of the column text, which is NULL unless the field has a default.
        Dim strSQL As String = "ALTER TABLE [" & strTable & "]" & _
                               " ADD " & ufField.GetAlterTableColumnDefinition()
        Using scCommand As New SqlCeCommand(strSQL, scConnection)
            scCommand.ExecuteNonQuery()
        End Using

    End Sub

    Private Sub AlterTableField(ByVal scConnection As SqlCeConnection, _
                                ByVal strTable As String, _
                                ByVal ufField As UpgradeField)

        ' Sends the same ALTER form of the definition, here as an ALTER COLUMN statement on the
        ' existing column.
        Dim strSQL As String = "ALTER TABLE [" & strTable & "]" & _
                               " ALTER COLUMN " & ufField.GetAlterTableColumnDefinition()
        Using scCommand As New SqlCeCommand(strSQL, scConnection)
            scCommand.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' Updates or adds one row as described by an UpgradeRecord, choosing between two paths by
    ''' whether a test column and value are given.
    ''' </summary>
    Private Sub AlterTableValue(ByVal scConnection As SqlCeConnection, _
                                ByVal strTable As String, _
                                ByVal urRecord As UpgradeRecord)

        Dim iCount As Integer
        Dim strSQL As String

        ' With no test column or no test value, the row is identified by UpdateValue alone.
        If urRecord.TestField Is Nothing _
                OrElse urRecord.TestValue Is Nothing _
            OrElse urRecord.TestField.Length() = 0 Then

            ' Counts rows that already hold UpdateValue in UpdateField.
            strSQL = "SELECT COUNT(*) FROM [" & strTable & "] WHERE [" & urRecord.UpdateField & "] = @Value"
            Using scCommand As New SqlCeCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@Value", urRecord.UpdateValue)
                iCount = CType(scCommand.ExecuteScalar(), Integer)
            End Using

            ' A single-column row is inserted only when the value is absent and AddIfNotExist is
            ' set; otherwise nothing changes.
            If iCount = 0 AndAlso urRecord.AddIfNotExist Then
                strSQL = "INSERT INTO [" & strTable & "]" & _
                         " ([" & urRecord.UpdateField & "])" & _
                         " VALUES" & _
                         " (@UpdateValue)"
                Using scCommand As New SqlCeCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@UpdateValue", urRecord.UpdateValue)
                    iCount = scCommand.ExecuteNonQuery()
                End Using
            End If
            Return

        End If

        ' With TestField Key, TestValue Color, UpdateField Value and UpdateValue Red, every row
        ' whose Key is Color gets Value Red.
        strSQL = "UPDATE [" & strTable & "]" & _
                 " SET [" & urRecord.UpdateField & "] = @Value WHERE [" & urRecord.TestField & "] = @Entry"
        Using scCommand As New SqlCeCommand(strSQL, scConnection)
            scCommand.Parameters.AddWithValue("@Entry", urRecord.TestValue)
            scCommand.Parameters.AddWithValue("@Value", urRecord.UpdateValue)
            iCount = scCommand.ExecuteNonQuery()
        End Using

        ' When the update touched no rows, a row is inserted holding both the test value and the
        ' update value.
        If iCount = 0 AndAlso urRecord.AddIfNotExist Then
            strSQL = "INSERT INTO [" & strTable & "]" & _
                     " ([" & urRecord.TestField & "], [" & urRecord.UpdateField & "])" & _
                     " VALUES" & _
                     " (@TestField, @UpdateValue)"
            Using scCommand As New SqlCeCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@TestField", urRecord.TestValue)
                scCommand.Parameters.AddWithValue("@UpdateValue", urRecord.UpdateValue)
                iCount = scCommand.ExecuteNonQuery()
            End Using
        End If

    End Sub

End Module
