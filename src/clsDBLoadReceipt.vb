' Writes one load receipt row into tbLoadReceipt through a SQL Server Compact connection.
' InsertLoadReceipt builds a fixed INSERT naming all 23 columns and binds each argument to its
' named parameter. It runs the statement with ExecuteNonQuery on a connection it opens and
' disposes itself. Nothing is returned; any failure is rethrown as an Exception whose message
' starts with the class and method name.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Public Class clsDBLoadReceipt

    ''' <summary>
    ''' Every value is stored as given: the caller supplies the RecordNo GUID, the sync flag and the
    ''' creation time, and the date, quantity and line fields arrive as strings rather than typed
    ''' values.
    ''' </summary>
    Public Shared Sub InsertLoadReceipt(ByVal guidRecordNo As Guid, ByVal strSiteID As String, ByVal strDueDoDockDate As String, ByVal strOrderID As String _
                , ByVal strOrderLineNBR As String, ByVal strPurchaseSiteID As String, ByVal strShipToCode As String, ByVal strRecvQty As String _
                , ByVal strUnitOfReceipt As String, ByVal strReceiptDate As String, ByVal strAsnID As String, ByVal strShipmentRefNBR As String _
                , ByVal strCarrierID As String, ByVal strPackingSlipNBR As String, ByVal strBillOfLading As String, ByVal strSourceID As String _
                , ByVal strVendorLocCode As String, ByVal strSourceItemID As String, ByVal strItemID As String, ByVal strOrderTypeCode As String _
                , ByVal strRowID As String, ByVal blnIsSynced As Boolean, ByVal dtCreatedDate As DateTime)
        Try

            ' The column list and the VALUES list are paired by position, and each @name must also
            ' get a parameter below; adding or removing a column means changing all three places
            ' together, or the statement fails when it runs.
            Dim sSQL As String = "INSERT INTO [tbLoadReceipt]" _
                            & " ([RecordNo]" _
                            & " ,[SiteID]" _
                            & " ,[DueDoDockDate]" _
                            & " ,[OrderID]" _
                            & " ,[OrderLineNBR]" _
                            & " ,[PurchaseSiteID]" _
                            & " ,[ShipToCode]" _
                            & " ,[RecvQty]" _
                            & " ,[UnitOfReceipt]" _
                            & " ,[ReceiptDate]" _
                            & " ,[AsnID]" _
                            & " ,[ShipmentRefNBR]" _
                            & " ,[CarrierID]" _
                            & " ,[PackingSlipNBR]" _
                            & " ,[BillOfLading]" _
                            & " ,[SourceID]" _
                            & " ,[VendorLocCode]" _
                            & " ,[SourceItemID]" _
                            & " ,[ItemID]" _
                            & " ,[OrderTypeCode]" _
                            & " ,[RowID]" _
                            & " ,[IsSynced]" _
                            & " ,[CreatedDate])" _
                            & " VALUES (" _
                            & "  @RecordNo" _
                            & " ,@SiteID" _
                            & " ,@DueDoDockDate" _
                            & " ,@OrderID" _
                            & " ,@OrderLineNBR" _
                            & " ,@PurchaseSiteID" _
                            & " ,@ShipToCode" _
                            & " ,@RecvQty" _
                            & " ,@UnitOfReceipt" _
                            & " ,@ReceiptDate" _
                            & " ,@AsnID" _
                            & " ,@ShipmentRefNBR" _
                            & " ,@CarrierID" _
                            & " ,@PackingSlipNBR" _
                            & " ,@BillOfLading" _
                            & " ,@SourceID" _
                            & " ,@VendorLocCode" _
                            & " ,@SourceItemID" _
                            & " ,@ItemID" _
                            & " ,@OrderTypeCode" _
                            & " ,@RowID" _
                            & " ,@IsSynced" _
                            & " ,@CreatedDate); "

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(sSQL, sCnn)
                    With sCmd
                        ' SqlCeParameter(name, value) infers the parameter type from the .NET type
                        ' of the value, so RecordNo goes as a GUID, IsSynced as a boolean and
                        ' CreatedDate as a date-time. Every string, including DueDoDockDate,
                        ' RecvQty and ReceiptDate, goes as text, leaving any conversion to the
                        ' column's type to the engine.
                        .Parameters.Add(New SqlCeParameter("@RecordNo", guidRecordNo))
                        .Parameters.Add(New SqlCeParameter("@SiteID", strSiteID))
                        .Parameters.Add(New SqlCeParameter("@DueDoDockDate", strDueDoDockDate))
                        .Parameters.Add(New SqlCeParameter("@OrderID", strOrderID))
                        .Parameters.Add(New SqlCeParameter("@OrderLineNBR", strOrderLineNBR))
                        .Parameters.Add(New SqlCeParameter("@PurchaseSiteID", strPurchaseSiteID))
                        .Parameters.Add(New SqlCeParameter("@ShipToCode", strShipToCode))
                        .Parameters.Add(New SqlCeParameter("@RecvQty", strRecvQty))
                        .Parameters.Add(New SqlCeParameter("@UnitOfReceipt", strUnitOfReceipt))
                        .Parameters.Add(New SqlCeParameter("@ReceiptDate", strReceiptDate))
                        .Parameters.Add(New SqlCeParameter("@AsnID", strAsnID))
                        .Parameters.Add(New SqlCeParameter("@ShipmentRefNBR", strShipmentRefNBR))
                        .Parameters.Add(New SqlCeParameter("@CarrierID", strCarrierID))
                        .Parameters.Add(New SqlCeParameter("@PackingSlipNBR", strPackingSlipNBR))
                        .Parameters.Add(New SqlCeParameter("@BillOfLading", strBillOfLading))
                        .Parameters.Add(New SqlCeParameter("@SourceID", strSourceID))
                        .Parameters.Add(New SqlCeParameter("@VendorLocCode", strVendorLocCode))
                        .Parameters.Add(New SqlCeParameter("@SourceItemID", strSourceItemID))
                        .Parameters.Add(New SqlCeParameter("@ItemID", strItemID))
                        .Parameters.Add(New SqlCeParameter("@OrderTypeCode", strOrderTypeCode))
                        .Parameters.Add(New SqlCeParameter("@RowID", strRowID))
                        .Parameters.Add(New SqlCeParameter("@IsSynced", blnIsSynced))
                        .Parameters.Add(New SqlCeParameter("@CreatedDate", dtCreatedDate))
                    End With

                    ' The statement inserts a single row, and the affected-row count is discarded,
                    ' so success is shown only by the absence of an exception.
                    sCmd.ExecuteNonQuery()
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            Throw New Exception("clsDBLoadReceipt - InsertLoadReceipt: " + ex.Message)
        End Try
    End Sub

End Class
