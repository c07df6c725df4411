Imports System.Text

''' <summary>
''' List screen for Direct Issue and Return. Lines are added through frmInventoryControl and held
''' in g_listLoadRic until Save exports them.
''' </summary>
Public Class frmDirectIssue

    Private m_blnIsDirectIssue As Boolean

    ''' <summary>
    ''' True opens the screen for Direct Issue, False for Return.
    ''' </summary>
    Public Sub New(ByVal blnIsDirectIssue As Boolean)
        InitializeComponent()
        m_blnIsDirectIssue = blnIsDirectIssue
    End Sub

    Private Sub frmDirectIssue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_listLoadRic = New clsLoadRicList
        If m_blnIsDirectIssue Then
            lblTitle.Text = ">>Direct Issue"
        Else
            lblTitle.Text = ">>Return"
        End If
        dgItem.DataSource = g_listLoadRic.Items.ToArray()
    End Sub

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        If MessageBox.Show("Are you sure?", "Closing form?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Using objfrmInventoryControl As New frmInventoryControl(m_blnIsDirectIssue)
            If objfrmInventoryControl.ShowDialog = Windows.Forms.DialogResult.OK Then
                dgItem.DataSource = g_listLoadRic.Items.ToArray()
            End If
        End Using
    End Sub

    Private Sub btnRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveItem.Click
        Dim intSelectedIndex As Integer = dgItem.CurrentRowIndex
        If intSelectedIndex < 0 OrElse intSelectedIndex >= g_listLoadRic.Items.Count Then
            Exit Sub
        End If
        Try
            Dim objLoadRic As clsLoadRic = g_listLoadRic.Items(intSelectedIndex)
            If MessageBox.Show("Are you sure want to remove this item?" & vbCrLf & vbCrLf & _
                                "Item ID: " & objLoadRic.ItemID & vbCrLf & _
                                "Desc: " & objLoadRic.ItemDesc, "Remove Item", MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                g_listLoadRic.Items.RemoveAt(intSelectedIndex)
                dgItem.DataSource = g_listLoadRic.Items.ToArray()
                dgItem.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lines with a valid account link go to LoadRic.csv on the share; lines accepted with an
    ''' invalid link are stored in tbLoadRic for Invalid Transactions.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If g_listLoadRic.Items.Count = 0 Then
            MessageBox.Show("There is no item for this transaction. Please add at least one.", "Warning")
            Exit Sub
        End If
        If MessageBox.Show("Are you sure want to save this transaction?", "Save Transaction", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
            Exit Sub
        End If

        Try
            Dim sbLine As New StringBuilder
            For Each objLoadRic As clsLoadRic In g_listLoadRic.Items
                ' A return leaves as a negative issue.
                Dim strQty As String = If(m_blnIsDirectIssue, objLoadRic.IssuesQty, "-" & objLoadRic.IssuesQty)
                If objLoadRic.IsSynced Then
                    clsDBLoadRIC.InsertLoadRic(Guid.NewGuid(), objLoadRic.SiteID, objLoadRic.StockRoomID, objLoadRic.ItemID, _
                        objLoadRic.BinID, strQty, objLoadRic.RequesterID, objLoadRic.RequesterName, _
                        objLoadRic.ShiftID, objLoadRic.ReferenceNBR, objLoadRic.ProjectEntityID, objLoadRic.ProjectID, _
                        objLoadRic.ComponentID, objLoadRic.CostElementID, objLoadRic.LDREntityID, objLoadRic.DBSDivison, _
                        objLoadRic.DBSAccount, objLoadRic.DBSDepartment, objLoadRic.DBSProduct, objLoadRic.DBSProject, _
                        "", True, Date.Now)
                Else
                    Dim strLine As String = ""
                    strLine += objLoadRic.SiteID & ","
                    strLine += objLoadRic.StockRoomID & ","
                    strLine += objLoadRic.ItemID & ","
                    strLine += objLoadRic.BinID & ","
                    strLine += strQty & ","
                    strLine += objLoadRic.RequesterID & ","
                    strLine += objLoadRic.RequesterName & ","
                    strLine += objLoadRic.ShiftID & ","
                    strLine += objLoadRic.ReferenceNBR & ","
                    strLine += objLoadRic.ProjectEntityID & ","
                    strLine += objLoadRic.ProjectID & ","
                    strLine += objLoadRic.ComponentID & ","
                    strLine += objLoadRic.CostElementID & ","
                    strLine += objLoadRic.LDREntityID & ","
                    strLine += objLoadRic.DBSDivison & ","
                    strLine += objLoadRic.DBSAccount & ","
                    strLine += objLoadRic.DBSDepartment & ","
                    strLine += objLoadRic.DBSProduct & ","
                    strLine += objLoadRic.DBSProject & ","
                    sbLine.AppendLine(strLine)
                End If
            Next

            If sbLine.ToString.Trim.Length > 0 Then
                Dim strFileName As String = g_strExportFolderRootPath & g_strExportFolderRIC & "\LoadRic.csv"
                clsMethods.CreateCSVFileUNCPath(sbLine.ToString, strFileName, True)
            End If

            g_listLoadRic.Items.Clear()
            dgItem.DataSource = g_listLoadRic.Items.ToArray()
            dgItem.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
