' Reads and writes asset records and their lookup lists in the local SQL Server Compact database
' reached through g_strConnectionString. Every method is Shared and self-contained. Each one opens
' its own connection and runs one statement. The Using blocks then dispose the adapter, command
' and connection, even when the method returns from inside them. The getters hand back the lookup
' tables and matching tbAsset rows as DataTables that stay usable after the connection is gone,
' while UpdateAsset and InsertAsset write to tbAsset. No state is kept between calls, so the
' methods can be called in any order.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

''' <summary>
''' Has no fields or instance members, so it is used only through the class name.
''' </summary>
Public Class clsDBAsset

    ''' <summary>
    ''' Returns every location whose AssetLocationNo contains the given text anywhere, not only an
    ''' exact match, in the order the engine returns them.
    ''' </summary>
    Public Shared Function GetAssetLocation(ByVal strAssetLocation As String) As DataTable
        Try
            Dim strSQL As String = "SELECT * FROM [tbAssetLocation] WHERE AssetLocationNo LIKE @AssetLocationNo"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    ' The wildcards are added to the parameter value rather than the SQL text, so
                    ' the input is still bound and not spliced into the statement. For example,
                    ' "12" becomes "%12%", which matches "12", "A123" and "120". A % or _ inside
                    ' the input also acts as a LIKE wildcard.
                    cmd.Parameters.Add(New SqlCeParameter("@AssetLocationNo", "%" + strAssetLocation + "%"))
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetLocation")
                        ' Fill uses the connection already opened above and loads every returned
                        ' row. A search with no match gives a table that has its columns but no
                        ' rows.
                        da.Fill(dt)
                        ' Returning here still runs each enclosing Using, which disposes the
                        ' adapter, the command and the connection in that order. The filled
                        ' DataTable keeps its rows after they are disposed.
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            ' Any failure, such as a connection that cannot open or a missing table, is rethrown
            ' as an ApplicationException. Its message is prefixed with the method name, and the
            ' original exception is kept as InnerException so callers can still reach its type and
            ' stack.
            Throw New ApplicationException("clsDBAsset.GetAssetLocation: Error retrieving data from table ""AssetLocation"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns all status rows sorted by Description, in a DataTable named "AssetStatus", for
    ''' filling a pick list.
    ''' </summary>
    Public Shared Function GetAssetStatus() As DataTable
        Try
            ' The statement is fixed text built from constants, so it takes no parameters and is
            ' the same on every call.
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetStatus]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetStatus")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetStatus: Error retrieving data from table ""AssetStatus"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetAssetStatus but reads tbAssetWorkArea, also sorted by Description.
    ''' </summary>
    Public Shared Function GetAssetWorkArea() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetWorkArea]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetWorkArea")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetWorkArea: Error retrieving data from table ""AssetWorkArea"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetAssetStatus but reads tbAssetCriticalFactor. The rows come back ordered by
    ''' Description, not by any numeric key.
    ''' </summary>
    Public Shared Function GetAssetCriticalFactor() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetCriticalFactor]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetCriticalFactor")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetCriticalFactor: Error retrieving data from table ""AssetCriticalFactor"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetAssetStatus but reads tbAssetCostCenter, sorted by Description.
    ''' </summary>
    Public Shared Function GetAssetCostCenter() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetCostCenter]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetCostCenter")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetCostCenter: Error retrieving data from table ""AssetCostCenter"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetAssetStatus but reads tbAssetCode, sorted by Description.
    ''' </summary>
    Public Shared Function GetAssetCode() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetCode]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetCode")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetCode: Error retrieving data from table ""AssetCode"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetAssetStatus but reads tbAssetGroupCode, sorted by Description.
    ''' </summary>
    Public Shared Function GetAssetGroupCode() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetGroupCode]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetGroupCode")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetGroupCode: Error retrieving data from table ""AssetGroupCode"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetAssetStatus but reads tbAssetManufacturer, sorted by Description.
    ''' </summary>
    Public Shared Function GetAssetManufacturer() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetManufacturer]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetManufacturer")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetManufacturer: Error retrieving data from table ""AssetManufacturer"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetAssetStatus but reads tbAssetModel. The whole table is returned, with no
    ''' filter by manufacturer.
    ''' </summary>
    Public Shared Function GetAssetModel() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetModel]"
            strSQL += " ORDER BY [Description]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetModel")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetModel: Error retrieving data from table ""AssetModel"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like the other lookup getters but reads tbAssetWorkGroup.
    ''' </summary>
    Public Shared Function GetAssetWorkGroup() As DataTable
        Try
            Dim strSQL As String = "SELECT *"
            strSQL += " FROM [tbAssetWorkGroup]"
            ' This is the only lookup list ordered by its number column instead of Description, so
            ' callers see work groups in WorkGroupNo order.
            strSQL += " ORDER BY [WorkGroupNo]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("AssetWorkGroup")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAssetWorkGroup: Error retrieving data from table ""AssetWorkGroup"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the tbAsset rows whose AssetNo equals the argument exactly. An unknown number gives
    ''' an empty table, not an error.
    ''' </summary>
    Public Shared Function GetAsset(ByVal strAssetNo As String) As DataTable
        Try
            Dim strSQL As String = "SELECT * FROM [tbAsset] WHERE AssetNo = @AssetNo"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    cmd.Parameters.Add(New SqlCeParameter("@AssetNo", strAssetNo))
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("Asset")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAsset: Error retrieving data from table ""Asset"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Finds assets by asset number, by RFID tag, or by either one, depending on which arguments
    ''' have text.
    ''' </summary>
    Public Shared Function GetAsset(ByVal strAssetNo As String, ByVal strRFIDTagNo As String) As DataTable
        Try
            ' The always-true 1=1 gives the WHERE clause a starting term, so each branch below can
            ' append a condition that begins with AND. When both arguments have zero length,
            ' nothing is appended and every asset is returned, sorted by AssetNo.
            Dim strSQL As String = "SELECT * FROM [tbAsset] WHERE 1=1 "
            ' Both arguments must be non-null, because Length is read from each. With "A100" and
            ' tag "T9", the filter becomes AssetNo = A100 OR RFIDNo = T9. Rows matching either
            ' value come back, so the table can hold two different assets.
            If strAssetNo.Length > 0 And strRFIDTagNo.Length > 0 Then
                strSQL += " AND (AssetNo = @AssetNo OR RFIDNo = @RFIDNo)"
            ElseIf strAssetNo.Length > 0 Then
                strSQL += " AND AssetNo = @AssetNo"
            ElseIf strRFIDTagNo.Length > 0 Then
                strSQL += " AND RFIDNo = @RFIDNo"
            End If
            strSQL += " ORDER BY [AssetNo]"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    ' These two checks mirror the branches above, so a parameter is added exactly
                    ' when its placeholder appears in the SQL text. Keep the two in step when
                    ' changing either one.
                    If strAssetNo.Length > 0 Then
                        cmd.Parameters.Add(New SqlCeParameter("@AssetNo", strAssetNo))
                    End If
                    If strRFIDTagNo.Length > 0 Then
                        cmd.Parameters.Add(New SqlCeParameter("@RFIDNo", strRFIDTagNo))
                    End If
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("Asset")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBAsset.GetAsset: Error retrieving data from table ""Asset"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the status, work area, location, parent asset and RFID tag of the row with the
    ''' given AssetNo, leaving every other column unchanged. Being Friend, it can only be called
    ''' from within this assembly.
    ''' </summary>
    Friend Shared Sub UpdateAsset(ByVal strAssetNo As String, ByVal strAssetStatusNo As String, ByVal strWorkAreaNo As String, ByVal strAssetLocationNo As String, ByVal strParentAssetNo As String, ByVal strRFIDNo As String)
        Try
            ' AssetNo is used only in the WHERE clause, so this method can never renumber an
            ' asset.
            Dim strSQL As String = "UPDATE [tbAsset] SET  AssetStatusNo =@AssetStatusNo , WorkAreaNo=@WorkAreaNo, AssetLocationNo=@AssetLocationNo, ParentAssetNo=@ParentAssetNo, RFIDNo=@RFIDNo WHERE AssetNo = @AssetNo"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()

                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    With cmd
                        .Parameters.Add(New SqlCeParameter("@AssetNo", strAssetNo))
                        .Parameters.Add(New SqlCeParameter("@AssetStatusNo", strAssetStatusNo))
                        .Parameters.Add(New SqlCeParameter("@WorkAreaNo", strWorkAreaNo))
                        .Parameters.Add(New SqlCeParameter("@AssetLocationNo", strAssetLocationNo))
                        .Parameters.Add(New SqlCeParameter("@ParentAssetNo", strParentAssetNo))
                        .Parameters.Add(New SqlCeParameter("@RFIDNo", strRFIDNo))
                    End With
                    ' The affected-row count is ignored, so an AssetNo that matches no row updates
                    ' nothing and raises no error.
                    cmd.ExecuteNonQuery()
                End Using
                cn.Close()
            End Using

        Catch ex As Exception
            ' Unlike the getters, this rethrows a plain Exception that carries only the original
            ' message. The original type and stack trace are not attached as InnerException.
            Throw New Exception("clsDBAsset.UpdateAsset: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one tbAsset row from nineteen values, one for each column written.
    ''' </summary>
    Public Shared Sub InsertAsset(ByVal strAssetNo As String, ByVal strAssetType As String, ByVal strAssetShortDesc As String, ByVal strAssetLongDesc As String, _
        ByVal strStatusNo As String, ByVal strWorkAreaNo As String, ByVal strCriticalFactor As String, ByVal strCostCenterNo As String, _
        ByVal strAssetCodeNo As String, ByVal strAssetLocationNo As String, ByVal strParentAssetNo As String, ByVal strAssetGroupCode As String, _
        ByVal strManufacturerNo As String, ByVal strModelNo As String, ByVal strSerialNo As String, ByVal dtCommissionDate As DateTime, _
        ByVal dtDecommissionDate As DateTime, ByVal strWorkGroupNo As String, ByVal strRFIDNo As String)

        Try
            ' The column list and the VALUES list follow the same order, one placeholder per
            ' column. A column added to one list needs a matching placeholder in the other and a
            ' parameter below.
            Dim strSQL As String = "INSERT INTO [tbAsset] " + _
                "([AssetNo] " + _
                ",[AssetType] " + _
                ",[AssetShortDescription] " + _
                ",[AssetLongDescription] " + _
                ",[AssetStatusNo] " + _
                ",[WorkAreaNo] " + _
                ",[CriticalFactorNo] " + _
                ",[CostCenterNo] " + _
                ",[AssetCodeNo] " + _
                ",[AssetLocationNo] " + _
                ",[ParentAssetNo] " + _
                ",[AssetGroupCode] " + _
                ",[ManufacturerNo] " + _
                ",[ModelNo] " + _
                ",[SerialNo] " + _
                ",[CommissionDate] " + _
                ",[DecommissionDate] " + _
                ",[WorkGroupNo] " + _
                ",[RFIDNo]) " + _
                "VALUES " + _
                "(@AssetNo " + _
                ",@AssetType " + _
                ",@AssetShortDescription " + _
                ",@AssetLongDescription " + _
                ",@AssetStatusNo " + _
                ",@WorkAreaNo " + _
                ",@CriticalFactorNo " + _
                ",@CostCenterNo " + _
                ",@AssetCodeNo " + _
                ",@AssetLocationNo " + _
                ",@ParentAssetNo " + _
                ",@AssetGroupCode " + _
                ",@ManufacturerNo " + _
                ",@ModelNo " + _
                ",@SerialNo " + _
                ",@CommissionDate " + _
                ",@DecommissionDate " + _
                ",@WorkGroupNo " + _
                ",@RFIDNo);"

            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()

                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    With cmd
                        ' Each parameter name matches a placeholder in the VALUES list; the
                        ' strings are passed through as given, with no trimming or validation
                        ' here.
                        .Parameters.Add(New SqlCeParameter("@AssetNo", strAssetNo))
                        .Parameters.Add(New SqlCeParameter("@AssetType", strAssetType))
                        .Parameters.Add(New SqlCeParameter("@AssetShortDescription", strAssetShortDesc))
                        .Parameters.Add(New SqlCeParameter("@AssetLongDescription", strAssetLongDesc))
                        .Parameters.Add(New SqlCeParameter("@AssetStatusNo", strStatusNo))
                        .Parameters.Add(New SqlCeParameter("@WorkAreaNo", strWorkAreaNo))
                        .Parameters.Add(New SqlCeParameter("@CriticalFactorNo", strCriticalFactor))
                        .Parameters.Add(New SqlCeParameter("@CostCenterNo", strCostCenterNo))
                        .Parameters.Add(New SqlCeParameter("@AssetCodeNo", strAssetCodeNo))
                        .Parameters.Add(New SqlCeParameter("@AssetLocationNo", strAssetLocationNo))
                        .Parameters.Add(New SqlCeParameter("@ParentAssetNo", strParentAssetNo))
                        .Parameters.Add(New SqlCeParameter("@AssetGroupCode", strAssetGroupCode))
                        .Parameters.Add(New SqlCeParameter("@ManufacturerNo", strManufacturerNo))
                        .Parameters.Add(New SqlCeParameter("@ModelNo", strModelNo))
                        .Parameters.Add(New SqlCeParameter("@SerialNo", strSerialNo))
                        ' Both dates are DateTime, a value type, so a date value is always
                        ' written. This signature offers no way to store NULL in CommissionDate or
                        ' DecommissionDate.
                        .Parameters.Add(New SqlCeParameter("@CommissionDate", dtCommissionDate))
                        .Parameters.Add(New SqlCeParameter("@DecommissionDate", dtDecommissionDate))
                        .Parameters.Add(New SqlCeParameter("@WorkGroupNo", strWorkGroupNo))
                        .Parameters.Add(New SqlCeParameter("@RFIDNo", strRFIDNo))
                    End With
                    ' The whole row is written by this single INSERT. If it fails, nothing from
                    ' this call is stored.
                    cmd.ExecuteNonQuery()
                End Using
                cn.Close()
            End Using

        Catch ex As Exception
            ' As in UpdateAsset, only the failure's message is kept, prefixed with the class and
            ' method name.
            Throw New Exception("clsDBAsset - InsertAsset: " + ex.Message)
        End Try
    End Sub

End Class
