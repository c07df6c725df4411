' Lists the invalid transactions from clsDBLoadRIC in dgItem and lets the user delete one, or
' process it once its account link passes validation. Load binds the DataTable once. Both buttons
' read the selected row's cells by column position: 0 is the GUID, and 3, 4 and 9 to 12 are shown
' in the confirmation. After a Yes, each button deletes the record through DeleteTran and then
' removes the matching row from the bound table, so the grid matches the store. Processing first
' writes one CSV line built from the full record to the export folder.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Text

Public Class frmInvalidTransaction

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        ' Only a Yes answer closes the form; Button1 makes Yes the default.
        If MessageBox.Show("Are you sure want to exit?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub
    Private Sub frmInvalidTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The table is bound directly, so both button handlers can cast DataSource back to a
            ' DataTable and remove rows from it; if loading fails, the message is shown and the
            ' grid stays unbound.
            Dim dtResult As DataTable = clsDBLoadRIC.LoadInvalidTransaction()
            dgItem.DataSource = dtResult
        Catch ex As Exception
            MessageBox.Show("InitialScanner: " & ex.Message)
        End Try
    End Sub
    Private Sub btnRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveItem.Click
        ' CurrentRowIndex is -1 when no row is selected; an empty grid has no row either.
        Dim i As Integer = dgItem.CurrentRowIndex
        If i >= 0 AndAlso dgItem.BindingContext(dgItem.DataSource).Count > 0 Then
            Try
                ' Cells are read by position, so these indexes rely on the column order
                ' LoadInvalidTransaction returns.
                Dim strIDGUID As String = dgItem(dgItem.CurrentRowIndex, 0).ToString
                Dim strItem As String = dgItem(dgItem.CurrentRowIndex, 3).ToString
                Dim strStockroom As String = dgItem(dgItem.CurrentRowIndex, 4).ToString
                Dim strEntity As String = dgItem(dgItem.CurrentRowIndex, 9).ToString
                Dim strCostcentre As String = dgItem(dgItem.CurrentRowIndex, 10).ToString
                Dim strAccount As String = dgItem(dgItem.CurrentRowIndex, 11).ToString
                Dim strProject As String = dgItem(dgItem.CurrentRowIndex, 12).ToString
                If MessageBox.Show("Delete Trans?" & vbCrLf & vbCrLf & strItem & "," & strStockroom & "," & strEntity & "," & strCostcentre & "," & strAccount & "," & strProject, "Deleting...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ' A column 0 value that is not a GUID string makes this constructor throw
                    ' before DeleteTran runs, so nothing is deleted and the catch shows the error.
                    Dim gGUID As New Guid(strIDGUID)
                    ' The database delete comes first; if it throws, the local row is left in
                    ' place and the grid still lists the transaction.
                    clsDBLoadRIC.DeleteTran(gGUID)
                    'delete the current transaction
                    Dim dt As DataTable = dgItem.DataSource
                    ' The grid's row index counts the rows as shown, sorted or not.
                    dt.Rows.Remove(dt.DefaultView(i).Row)
                    ' Refresh redraws the grid after the row leaves the bound table.
                    dgItem.Refresh()
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Dim i As Integer = dgItem.CurrentRowIndex
        ' This is the same selection guard as removal, but here the user is warned instead of the
        ' click being ignored.
        If i < 0 OrElse dgItem.BindingContext(dgItem.DataSource).Count = 0 Then
            MessageBox.Show("Please select one item row", "Warning")
            Exit Sub
        End If
        Try
            Dim strIDGUID As String = dgItem(dgItem.CurrentRowIndex, 0).ToString
            Dim strItem As String = dgItem(dgItem.CurrentRowIndex, 3).ToString
            Dim strStockroom As String = dgItem(dgItem.CurrentRowIndex, 4).ToString
            Dim strEntity As String = dgItem(dgItem.CurrentRowIndex, 9).ToString
            Dim strCostcentre As String = dgItem(dgItem.CurrentRowIndex, 10).ToString
            Dim strAccount As String = dgItem(dgItem.CurrentRowIndex, 11).ToString
            Dim strProject As String = dgItem(dgItem.CurrentRowIndex, 12).ToString
            'set up the string builder to store the string value
            Dim stBuilder As New StringBuilder
            If MessageBox.Show("Process Trans?" & vbCrLf & vbCrLf & strItem & "," & strStockroom & "," & strEntity & "," & strCostcentre & "," & strAccount & "," & strProject, "Processing...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' The check pairs the global default entity with the row's entity, cost centre,
                ' account and project; if it returns False, nothing is written or deleted.
                If clsDBValidAccountLink.CheckValidAccountLinkSQL(g_strDefaultEntity, strEntity, strCostcentre, strAccount, strProject) = True Then
                    Dim gGUID As New Guid(strIDGUID)
                    Dim dtdtl As DataTable = clsDBLoadRIC.GetLoadRIC(gGUID)
                    Dim strLineBuilder As String = ""
                    ' If GetLoadRIC returns no rows, Rows(0) throws; the outer catch shows it and
                    ' the transaction stays.
                    Dim dr As DataRow = dtdtl.Rows(0)
                    ' Nineteen fields are joined in this fixed order, each followed by a comma, so
                    ' a record whose fields are all empty still gives a line of nineteen commas.
                    strLineBuilder = strLineBuilder & dr("SiteID") & ","
                    strLineBuilder = strLineBuilder & dr("StockRoomID") & ","
                    strLineBuilder = strLineBuilder & dr("ItemID") & ","
                    strLineBuilder = strLineBuilder & dr("BinID") & ","
                    strLineBuilder = strLineBuilder & dr("IssuesQty") & ","
                    strLineBuilder = strLineBuilder & dr("RequesterID") & ","
                    strLineBuilder = strLineBuilder & dr("RequesterName") & ","
                    strLineBuilder = strLineBuilder & dr("ShiftID") & ","
                    strLineBuilder = strLineBuilder & dr("ReferenceNBR") & ","
                    strLineBuilder = strLineBuilder & dr("ProjectEntityID") & ","
                    strLineBuilder = strLineBuilder & dr("ProjectID") & ","
                    strLineBuilder = strLineBuilder & dr("ComponentID") & ","
                    strLineBuilder = strLineBuilder & dr("CostElementID") & ","
                    strLineBuilder = strLineBuilder & dr("LDREntityID") & ","
                    strLineBuilder = strLineBuilder & dr("DBSDivison") & ","
                    strLineBuilder = strLineBuilder & dr("DBSAccount") & ","
                    strLineBuilder = strLineBuilder & dr("DBSDepartment") & ","
                    strLineBuilder = strLineBuilder & dr("DBSProduct") & ","
                    strLineBuilder = strLineBuilder & dr("DBSProject") & ","
                    strLineBuilder = strLineBuilder & ""
                    ' AppendLine ends the line with a line break, so each export is one terminated
                    ' CSV line.
                    stBuilder.AppendLine(strLineBuilder)
                    dr = Nothing
                    'export the value to UNC path
                    If stBuilder.ToString.Trim.Length > 0 Then
                        Try
                            ' The path is the root and RIC folder joined directly, plus a
                            ' backslash and the file name, so those two values must supply any
                            ' separator between them.
                            Dim strFileName As String = g_strExportFolderRootPath & g_strExportFolderRIC & "\" & "LoadRic.csv"
                            clsMethods.CreateCSVFileUNCPath(stBuilder.ToString, strFileName, True)
                        Catch ex As Exception
                            ' Rethrowing sends a write failure to the outer catch, which skips the
                            ' delete below.
                            Throw
                        End Try
                    End If
                    'delete the current transaction
                    Dim gGUIDDEL As New Guid(strIDGUID)
                    ' The delete runs only after the write above succeeded; a failed write is
                    ' shown by the outer catch and the transaction stays.
                    clsDBLoadRIC.DeleteTran(gGUIDDEL)
                    ' Removal goes through DefaultView, as in the remove handler, so the row index
                    ' still matches when the grid is sorted.
                    Dim dt As DataTable = dgItem.DataSource
                    dt.Rows.Remove(dt.DefaultView(i).Row)
                    dgItem.Refresh()

                Else
                    ' A failed link check leaves the transaction in both the database and the
                    ' grid.
                    MessageBox.Show("Account link is not valid!", "Error")
                End If
            End If

        Catch ex As Exception
            ' Any failure after confirmation lands here; if it happens after DeleteTran but before
            ' the row is removed, the grid still shows a transaction that is already deleted.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
