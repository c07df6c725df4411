Imports System.Text
Imports System.Data.SqlServerCe

Module mdlSQLCE
#Region " Variable Declarations "
#End Region

#Region "Creating mobile database tables"
    Public Sub CreateDatabase()
        Try
#If PocketPC = True Then
            ' Create database if not found
            If Not System.IO.File.Exists(g_strDatabaseFile) Then 'Database does not exist
                ' Create  db
                SQLCECreateDatabase(g_strDatabaseDirectory, g_strDatabaseFile, g_strConnectionString)

                ' Create tables
                CreateTables()
            End If
#End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTables()
        CreateTableConfiguration()
        CreateTableUsers()
        CreateTableStocktake()
        CreateTableLoadRic()
        CreateTableLoadReceipt()
        CreateTableAccount()
        CreateTableCostCentre()
        CreateTableFund()
        CreateTableItem()
        CreateTableProject()
        CreateTableReasonCode()
        CreateTableReceiptShipTo()
        CreateTableRequestor()
        CreateTableUnitOfMeasure()
        CreateTableValidAccountLink()
    End Sub

    Private Sub CreateTableConfiguration()
        Try
#If PocketPC = True Then
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbConfig", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String

                    strSQL = "CREATE TABLE tbConfig " & _
                      "([RecordNo] uniqueidentifier PRIMARY KEY DEFAULT newid()," & _
                      "AccountLastSynced datetime," & _
                      "CostCentreLastSynced datetime," & _
                      "FundLastSynced datetime," & _
                      "ItemLastSynced datetime," & _
                      "ProjectLastSynced datetime," & _
                      "ReasonCodeLastSynced datetime," & _
                      "ReceiptShipToLastSynced datetime," & _
                      "RequestorLastSynced datetime," & _
                      "UOMLastSynced datetime," & _
                      "ValidAccLinkLastSynced datetime)"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                    InsertDefaultRow_tbConfig()
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableUsers()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbUsers", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbUsers " & _
                      "([RecordNo] uniqueidentifier PRIMARY KEY DEFAULT newid()," & _
                      "LoginCode NVARCHAR(30)," & _
                      "Firstname NVARCHAR(30)," & _
                      "Lastname NVARCHAR(30)," & _
                      "Password NVARCHAR(30)," & _
                      "[CreatedDate] [datetime] DEFAULT getdate() )"
                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableStocktake()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbStocktake", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbStocktake " & _
                      "([RecordNo] uniqueidentifier PRIMARY KEY DEFAULT newid()," & _
                      "SiteID NVARCHAR(5)," & _
                      "StockRoomID NVARCHAR(10)," & _
                      "ItemID NVARCHAR(26)," & _
                      "ItemDesc NVARCHAR(100)," & _
                      "BinID NVARCHAR(10)," & _
                      "CountQty NVARCHAR(10)," & _
                      "[CreatedDate] [datetime] DEFAULT getdate() )"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableLoadRic()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbLoadRic", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbLoadRic " & _
                      "([RecordNo] uniqueidentifier PRIMARY KEY DEFAULT newid()," & _
                      "SiteID NVARCHAR(4)," & _
                      "StockRoomID NVARCHAR(10)," & _
                      "ItemID NVARCHAR(26)," & _
                      "BinID NVARCHAR(10)," & _
                      "IssuesQty NVARCHAR(18)," & _
                      "RequesterID NVARCHAR(30)," & _
                      "RequesterName NVARCHAR(30)," & _
                      "ShiftID NVARCHAR(12)," & _
                      "ReferenceNBR NVARCHAR(26)," & _
                      "ProjectEntityID NVARCHAR(5)," & _
                      "ProjectID NVARCHAR(20)," & _
                      "ComponentID NVARCHAR(20)," & _
                      "CostElementID NVARCHAR(10)," & _
                      "LDREntityID NVARCHAR(5)," & _
                      "DBSDivison NVARCHAR(6)," & _
                      "DBSAccount NVARCHAR(5)," & _
                      "DBSDepartment NVARCHAR(6)," & _
                      "DBSProduct NVARCHAR(4)," & _
                      "DBSProject NVARCHAR(5)," & _
                      "RowID NVARCHAR(10)," & _
                      "[IsSynced] [bit] DEFAULT ((0))," & _
                      "[CreatedDate] [datetime] DEFAULT getdate() )"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableLoadReceipt()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbLoadReceipt", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbLoadReceipt " & _
                      "([RecordNo] uniqueidentifier PRIMARY KEY DEFAULT newid()," & _
                      "SiteID NVARCHAR(4)," & _
                      "DueDoDockDate NVARCHAR(26)," & _
                      "OrderID NVARCHAR(12)," & _
                      "OrderLineNBR NVARCHAR(5)," & _
                      "PurchaseSiteID NVARCHAR(4)," & _
                      "ShipToCode NVARCHAR(8)," & _
                      "RecvQty NVARCHAR(18)," & _
                      "UnitOfReceipt NVARCHAR(4)," & _
                      "ReceiptDate NVARCHAR(26)," & _
                      "AsnID NVARCHAR(30)," & _
                      "ShipmentRefNBR NVARCHAR(22)," & _
                      "CarrierID NVARCHAR(17)," & _
                      "PackingSlipNBR NVARCHAR(15)," & _
                      "BillOfLading NVARCHAR(15)," & _
                      "SourceID NVARCHAR(17)," & _
                      "VendorLocCode NVARCHAR(3)," & _
                      "SourceItemID NVARCHAR(35)," & _
                      "ItemID NVARCHAR(26)," & _
                      "OrderTypeCode NVARCHAR(2)," & _
                      "RowID NVARCHAR(10)," & _
                      "[IsSynced] [bit] DEFAULT ((0))," & _
                      "[CreatedDate] [datetime] DEFAULT getdate() )"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableAccount()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbAccount", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbAccount " & _
                      "(Name NVARCHAR(10)," & _
                      "Description NVARCHAR(100))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableCostCentre()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbCostCentre", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbCostCentre " & _
                      "(LDREntityID NVARCHAR(5)," & _
                      "CostCentre NVARCHAR(10)," & _
                      "AccountDesc NVARCHAR(100))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableFund()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbFund", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbFund " & _
                      "(Name NVARCHAR(10)," & _
                      "Description NVARCHAR(100))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableItem()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbItem", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbItem " & _
                      "(SiteID NVARCHAR(5)," & _
                      "StockRoomID NVARCHAR(10)," & _
                      "ItemID NVARCHAR(26)," & _
                      "ItemDesc NVARCHAR(100)," & _
                      "BinID NVARCHAR(10)," & _
                      "OnHandQty NVARCHAR(10))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableProject()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbProject", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbProject " & _
                      "(Name NVARCHAR(10)," & _
                      "Description NVARCHAR(100))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableReasonCode()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbReasonCode", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbReasonCode " & _
                      "(ReasonCode NVARCHAR(10)," & _
                      "ReasonDesc NVARCHAR(100))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableReceiptShipTo()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbReceiptShipTo", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbReceiptShipTo " & _
                      "(SiteID NVARCHAR(5)," & _
                      "ShipToCode NVARCHAR(10)," & _
                      "Name NVARCHAR(100))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableRequestor()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbRequestor", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbRequestor " & _
                      "(SiteID NVARCHAR(5)," & _
                      "RequestorID NVARCHAR(30)," & _
                      "Name NVARCHAR(30))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableUnitOfMeasure()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbUnitOfMeasure", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbUnitOfMeasure " & _
                      "(UnitOfMeasure NVARCHAR(30)," & _
                      "UnitOfMeasureDesc NVARCHAR(30))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CreateTableValidAccountLink()
        Try
#If PocketPC = True Then
            'Create mobile database if not found
            If System.IO.File.Exists(g_strDatabaseFile) Then
                If Not SQLCECheckTableExists("tbValidAccountLink", g_strConnectionString) Then
                    'Create table if not found
                    Dim strSQL As String
                    strSQL = "CREATE TABLE tbValidAccountLink " & _
                      "(LDREntityID NVARCHAR(5)," & _
                      "CostCentre NVARCHAR(10)," & _
                      "Account NVARCHAR(10)," & _
                      "Fund NVARCHAR(10)," & _
                      "Project NVARCHAR(10)," & _
                      "AccountDesc1 NVARCHAR(100)," & _
                      "AccountDesc2 NVARCHAR(100))"

                    SQLCEExecuteSQLStatement(strSQL, g_strConnectionString)
                End If
            End If
#End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region "Populating mobile database tables"
    Public Sub ClearMobileTable(strTableName As String)
        Try
            Dim strSql As String = "DELETE FROM " & strTableName
            Using sms_conn As New SqlCeConnection(g_strConnectionString)
                sms_conn.Open()
                Using comDel As New SqlCeCommand(strSql, sms_conn)
                    comDel.ExecuteNonQuery()
                End Using
                sms_conn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("mdlSQLCE.ClearMobileTable: " & ex.Message, ex)
        End Try
    End Sub

    Private Function InsertDefaultRow_tbConfig() As Guid
        Try
            Dim strSQL As String = "Insert Into tbConfig " & _
                "(RecordNo, " & _
                "AccountLastSynced, " & _
                "CostCentreLastSynced, " & _
                "FundLastSynced, " & _
                "ItemLastSynced, " & _
                "ProjectLastSynced, " & _
                "ReasonCodeLastSynced, " & _
                "ReceiptShipToLastSynced, " & _
                "RequestorLastSynced, " & _
                "UOMLastSynced, " & _
                "ValidAccLinkLastSynced) " & _
                "Values (@RecordNo, " & _
                "@AccountLastSynced, " & _
                "@CostCentreLastSynced, " & _
                "@FundLastSynced, " & _
                "@ItemLastSynced, " & _
                "@ProjectLastSynced, " & _
                "@ReasonCodeLastSynced, " & _
                "@ReceiptShipToLastSynced, " & _
                "@RequestorLastSynced, " & _
                "@UOMLastSynced, " & _
                "@ValidAccLinkLastSynced)"

            Dim recordNo As Guid = Guid.NewGuid()
            Using conn As New SqlCeConnection(g_strConnectionString)
                conn.Open()
                Using cmd As New SqlCeCommand(strSQL, conn)
                    cmd.Parameters.Add("@RecordNo", SqlDbType.UniqueIdentifier).Value = recordNo
                    cmd.Parameters.Add("@AccountLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@CostCentreLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@FundLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@ItemLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@ProjectLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@ReasonCodeLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@ReceiptShipToLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@RequestorLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@UOMLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.Parameters.Add("@ValidAccLinkLastSynced", SqlDbType.DateTime).Value = Date.Now
                    cmd.ExecuteNonQuery()
                End Using
                conn.Close()
            End Using
            Return recordNo
        Catch ex As Exception
            Throw New ApplicationException("mdlSQLCE.InsertDefaultRow_tbConfig: " & _
                "Error inserting record to table ""tbConfig"": " & ex.Message, ex)
        End Try
    End Function

    Public Sub UpdateLastSyncTimeStampToMobile(sqlParam As SqlCeParameter)
        Try
            Dim sqlCmd As String = "Update tbConfig SET " & _
                                            sqlParam.ParameterName.Replace("@", "") & "=" & sqlParam.ParameterName

            Using sms_conn As New SqlCeConnection(g_strConnectionString)
                sms_conn.Open()
                Using comLinkAdd As New SqlCeCommand(sqlCmd, sms_conn)
                    comLinkAdd.Parameters.Add(sqlParam.ParameterName, SqlDbType.DateTime, 0).Value = sqlParam.Value
                    comLinkAdd.ExecuteNonQuery()
                End Using
                sms_conn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("mdlSQLCE.UpdateLastSyncTimeStampToMobile: " & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region " Core Upgrade Routines "
    ' CORE UPGRADE COMMANDS
    ' Do Not Remove/Edit/Re-Sequence the following routines
    ' RULES
    ' To Add a Table Field create a new upgrade with a unique ID
    ' Add TABLE and FIELD names to the Properties
    ' DO NOT EDIT THIS CODE 
    ' ALL UPGRADES MUST BE COMPLETED IN YOUR OWN FUNCTIONS

    Public Sub CheckDatabaseVersion()
#If PocketPC = True Then
        Try
            DoUpgradeDatabase(g_strConnectionString, g_udUpgrades)

        Catch ex As Exception
            Throw New Exception("Failed to check/upgrade database. " & vbNewLine & vbNewLine & _
                                "Exception: " & ex.GetType.ToString & vbNewLine & _
                                "Message: " & ex.Message)
        End Try
#End If
    End Sub
#End Region

#Region "EXECUTION PATH"

#Region "Create Database Routines"

    Public Sub SQLCECreateDatabase(ByVal strPath As String, ByVal strNameAndPath As String, ByVal strConnectionString As String)
        ' Create mobile database
        Dim mySQLCEDB As SqlCeEngine = Nothing

        Try
            If System.IO.File.Exists(strNameAndPath) = True Then
                ' Database already exists do nothing
            Else
                System.IO.Directory.CreateDirectory(strPath)
                ' Create database
                mySQLCEDB = New SqlCeEngine(strConnectionString)
                mySQLCEDB.CreateDatabase()
            End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        Finally
            If mySQLCEDB IsNot Nothing Then
                mySQLCEDB.Dispose()
            End If
        End Try
    End Sub
#End Region

#Region "Check Table Routines"
    ' tests for the existence of a table
    Public Function SQLCECheckTableExists(ByVal strTableName As String, ByVal strConnectionString As String) As Boolean
        Dim result As Boolean
        Dim RecordCount As Integer
        Dim myDataSet As New DataSet
        Dim strSQL As String
        Try
            'Tests a table exists in the database
            result = False

            ' Populate a dataset with same dataset as table to be 
            strSQL = "SELECT * FROM INFORMATION_SCHEMA.TABLES " & _
                    "WHERE TABLE_NAME = '" & Replace(strTableName, "'", "''") & "'"
            myDataSet = SQLCEReturnDataSet(strSQL)
            RecordCount = myDataSet.Tables(0).Rows.Count()
            If RecordCount = 1 Then
                result = True
            Else
                result = False
            End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        End Try
        Return result
    End Function
#End Region

#Region "Delete Database Routines"

    Public Sub SQLCEDeleteTableRecords(ByVal strTableName As String, ByVal strConnectionString As String)
        ' Delete all records in mobile table 
        Dim strSQL As String

        Try
            strSQL = "DELETE " & strTableName
            SQLCEExecuteSQLStatement(strSQL, strConnectionString)

        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub

    Public Sub SQLCEDropTable(ByVal strTable As String, ByVal strConnectionString As String)
        Try
            If System.IO.File.Exists(g_strDatabaseFile) = True And SQLCECheckTableExists(strTable, strConnectionString) = True Then
                If SQLCECheckTableExists(strTable, strConnectionString) Then
                    Dim sms_conn As New SqlCeConnection(strConnectionString)
                    sms_conn.Open()
                    Dim strSQL As String = "DROP TABLE " & strTable
                    Dim sms_cmd As New SqlCeCommand(strSQL, sms_conn)
                    sms_cmd.CommandType = CommandType.Text
                    sms_cmd.ExecuteNonQuery()
                    sms_cmd.Dispose()
                    sms_conn.Close()
                    sms_conn.Dispose()
                End If
            End If
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub
#End Region

#Region "Execute SQL, Returns DataTable, DataSet, Reader, ResultSet"

    Public Function SQLCEExecuteSQLStatement(ByVal strSQL As String, ByVal strConnectionString As String) As Integer
        ' For 'InsertSQL' and 'DeleteSQL' and CREATE TABLE
        Dim intRowsAffected As Integer = 0

        Try
            ' Check if database file exists
            If System.IO.File.Exists(g_strDatabaseFile) Then
                ' Open database connection & Execute SQL
                Using sms_conn As New SqlCeConnection(strConnectionString)
                    sms_conn.Open()
                    Using sms_cmd As New SqlCeCommand(strSQL, sms_conn)
                        sms_cmd.CommandType = CommandType.Text
                        ' Execute query
                        intRowsAffected = sms_cmd.ExecuteNonQuery()
                    End Using
                    sms_conn.Close()
                End Using

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try
        Return intRowsAffected
    End Function

    Public Function SQLCEReturnDataTable(ByVal strSQL As String) As DataTable

        Dim myDataTable As DataTable = Nothing

        Try
            Dim mySqlDCommand As SqlCeDataAdapter
            Dim dtResult As New DataTable()

            Using mySQLConnection As New SqlCeConnection(g_strConnectionString)
                mySQLConnection.Open()
                mySqlDCommand = New SqlCeDataAdapter(strSQL, mySQLConnection)
                mySqlDCommand.Fill(dtResult)
                mySQLConnection.Close()
            End Using
            myDataTable = dtResult

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return myDataTable
    End Function

    Public Function SQLCEReturnDataSet(ByVal strSQL As String) As DataSet

        Dim myDataSet As DataSet = Nothing

        Try
            Dim sqlAdapter As SqlCeDataAdapter
            Dim dsResult As New DataSet()

            Using mySqlCEConnection As New SqlCeConnection(g_strConnectionString)
                mySqlCEConnection.Open()

                sqlAdapter = New SqlCeDataAdapter(strSQL, mySqlCEConnection)
                sqlAdapter.Fill(dsResult)

                mySqlCEConnection.Close()
            End Using
            myDataSet = dsResult

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return myDataSet
    End Function

    Public Function SQLCEReturnResultSet(ByVal strSql As String) As SqlCeResultSet
        Try
            Dim cmd As SqlCeCommand
            Dim mySQLResultSet As SqlCeResultSet

            Dim mySQLConnection As New SqlCeConnection(g_strConnectionString)
            mySQLConnection.Open()

            cmd = mySQLConnection.CreateCommand()
            cmd.CommandText = strSql
            mySQLResultSet = cmd.ExecuteResultSet(ResultSetOptions.Scrollable Or ResultSetOptions.Updatable)

            ' The connection stays open: the result set reads and updates through it.
            Return mySQLResultSet
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return Nothing
    End Function

    Public Function SQLCEExecuteReader(ByVal strSQL As String, ByVal strConnectionString As String) As Object

        Dim mySQLConnection As SqlCeConnection = Nothing
        Dim SQLCommand As SqlCeCommand = Nothing
        Dim myreader As SqlCeDataReader = Nothing
        Dim objValue As Object = Nothing


        Try
            ' open database connection
            mySQLConnection = New SqlCeConnection(strConnectionString)
            mySQLConnection.Open()
            SQLCommand = New SqlCeCommand(strSQL, mySQLConnection)
            SQLCommand.CommandType = CommandType.Text
            myreader = SQLCommand.ExecuteReader()
            While myreader.Read()
                objValue = myreader.Item(0)
            End While

        Catch ex As SqlCeException
            ShowErrors(ex)
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally

            If myreader IsNot Nothing Then
                myreader.Close()
            End If
            If SQLCommand IsNot Nothing Then
                SQLCommand.Dispose()
            End If
            If mySQLConnection IsNot Nothing Then
                mySQLConnection.Close()
                mySQLConnection.Dispose()
            End If
        End Try
        Return objValue
    End Function

    Public Sub ShowErrors(ByVal e As SqlCeException)

        ' capture any errors
        Dim errorCollection As SqlCeErrorCollection = e.Errors
        ' create a string buffer for display output
        Dim sb As New StringBuilder()

        ' if there is an inner exception to this error, show it first
        If e.InnerException IsNot Nothing Then
            MessageBox.Show("Inner Exception: " & e.InnerException.ToString())
        End If

        ' loop though each error in the collection and display that error
        For Each err As SqlCeError In errorCollection
            sb.Append(vbCr & " Error Code: " & err.HResult.ToString("X"))
            sb.Append(vbCr & " Message   : " & err.Message)
            sb.Append(vbCr & " Minor Err.: " & CStr(err.NativeError))
            sb.Append(vbCr & " Source    : " & err.Source)

            For Each numPar As Integer In err.NumericErrorParameters
                If 0 <> numPar Then
                    sb.Append(vbCr & " Num. Par. : " & CStr(numPar))
                End If
            Next

            For Each errPar As String In err.ErrorParameters
                If String.Empty <> errPar Then
                    sb.Append(vbCr & " Err. Par. : " & errPar)
                End If
            Next

            ' show the error information
            MessageBox.Show(sb.ToString())

            ' clear the output buffer for next error
            sb.Remove(0, sb.Length)
        Next err
    End Sub
#End Region

#End Region

End Module
