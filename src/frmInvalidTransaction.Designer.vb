<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvalidTransaction
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvalidTransaction))
        Me.pbExit = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.dgItem = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.colRecordNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colSite = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colStockroom = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colItemID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colBinID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colItemDesc = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colOnHandQty = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colIssuesQty = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colLDREntityID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colCostElementID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colDBSAccount = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colDBSProject = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colRequesterID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colRequesterName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colReferenceNBR = New System.Windows.Forms.DataGridTextBoxColumn
        Me.btnRemoveItem = New System.Windows.Forms.Button
        Me.btnProcess = New System.Windows.Forms.Button
        Me.colDBSFund = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(212, 0)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(25, 24)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(182, 20)
        Me.lblTitle.Text = ">>Invalid Transactions"
        '
        'dgItem
        '
        Me.dgItem.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgItem.Location = New System.Drawing.Point(4, 30)
        Me.dgItem.Name = "dgItem"
        Me.dgItem.Size = New System.Drawing.Size(233, 181)
        Me.dgItem.TabIndex = 4
        Me.dgItem.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colRecordNo)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colSite)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colStockroom)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colItemID)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colBinID)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colItemDesc)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colOnHandQty)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colIssuesQty)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colLDREntityID)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colCostElementID)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colDBSAccount)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colDBSFund)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colDBSProject)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colRequesterID)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colRequesterName)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colReferenceNBR)
        Me.DataGridTableStyle1.MappingName = "tbLoadRic"
        '
        'colRecordNo
        '
        Me.colRecordNo.Format = ""
        Me.colRecordNo.FormatInfo = Nothing
        Me.colRecordNo.HeaderText = "RecordNo"
        Me.colRecordNo.MappingName = "RecordNo"
        Me.colRecordNo.Width = 0
        '
        'colSite
        '
        Me.colSite.Format = ""
        Me.colSite.FormatInfo = Nothing
        Me.colSite.HeaderText = "Site"
        Me.colSite.MappingName = "SiteID"
        '
        'colStockroom
        '
        Me.colStockroom.Format = ""
        Me.colStockroom.FormatInfo = Nothing
        Me.colStockroom.HeaderText = "Stockroom"
        Me.colStockroom.MappingName = "StockRoomID"
        Me.colStockroom.Width = 70
        '
        'colItemID
        '
        Me.colItemID.Format = ""
        Me.colItemID.FormatInfo = Nothing
        Me.colItemID.HeaderText = "Item"
        Me.colItemID.MappingName = "ItemID"
        '
        'colBinID
        '
        Me.colBinID.Format = ""
        Me.colBinID.FormatInfo = Nothing
        Me.colBinID.HeaderText = "Bin Location"
        Me.colBinID.MappingName = "BinID"
        Me.colBinID.Width = 70
        '
        'colItemDesc
        '
        Me.colItemDesc.Format = ""
        Me.colItemDesc.FormatInfo = Nothing
        Me.colItemDesc.HeaderText = "Description"
        Me.colItemDesc.MappingName = "ItemDesc"
        Me.colItemDesc.Width = 100
        '
        'colOnHandQty
        '
        Me.colOnHandQty.Format = ""
        Me.colOnHandQty.FormatInfo = Nothing
        Me.colOnHandQty.HeaderText = "Available Qty"
        Me.colOnHandQty.MappingName = "OnHandQty"
        Me.colOnHandQty.Width = 80
        '
        'colIssuesQty
        '
        Me.colIssuesQty.Format = ""
        Me.colIssuesQty.FormatInfo = Nothing
        Me.colIssuesQty.HeaderText = "Issue Qty"
        Me.colIssuesQty.MappingName = "IssuesQty"
        Me.colIssuesQty.Width = 70
        '
        'colLDREntityID
        '
        Me.colLDREntityID.Format = ""
        Me.colLDREntityID.FormatInfo = Nothing
        Me.colLDREntityID.HeaderText = "Entity"
        Me.colLDREntityID.MappingName = "LDREntityID"
        '
        'colCostElementID
        '
        Me.colCostElementID.Format = ""
        Me.colCostElementID.FormatInfo = Nothing
        Me.colCostElementID.HeaderText = "Cost Centre"
        Me.colCostElementID.MappingName = "DBSDivison"
        Me.colCostElementID.Width = 80
        '
        'colDBSAccount
        '
        Me.colDBSAccount.Format = ""
        Me.colDBSAccount.FormatInfo = Nothing
        Me.colDBSAccount.HeaderText = "Account"
        Me.colDBSAccount.MappingName = "DBSAccount"
        '
        'colDBSProject
        '
        Me.colDBSProject.Format = ""
        Me.colDBSProject.FormatInfo = Nothing
        Me.colDBSProject.HeaderText = "Project"
        Me.colDBSProject.MappingName = "DBSProduct"
        '
        'colRequesterID
        '
        Me.colRequesterID.Format = ""
        Me.colRequesterID.FormatInfo = Nothing
        Me.colRequesterID.HeaderText = "Requester"
        Me.colRequesterID.MappingName = "RequesterID"
        Me.colRequesterID.Width = 80
        '
        'colRequesterName
        '
        Me.colRequesterName.Format = ""
        Me.colRequesterName.FormatInfo = Nothing
        Me.colRequesterName.HeaderText = "Requester Name"
        Me.colRequesterName.MappingName = "RequesterName"
        Me.colRequesterName.Width = 100
        '
        'colReferenceNBR
        '
        Me.colReferenceNBR.Format = ""
        Me.colReferenceNBR.FormatInfo = Nothing
        Me.colReferenceNBR.HeaderText = "Reference NBR"
        Me.colReferenceNBR.MappingName = "ReferenceNBR"
        Me.colReferenceNBR.Width = 100
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.Location = New System.Drawing.Point(4, 217)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(114, 20)
        Me.btnRemoveItem.TabIndex = 5
        Me.btnRemoveItem.Text = "Delete"
        '
        'btnProcess
        '
        Me.btnProcess.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnProcess.Location = New System.Drawing.Point(123, 217)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(114, 20)
        Me.btnProcess.TabIndex = 5
        Me.btnProcess.Text = "Process"
        '
        'colDBSFund
        '
        Me.colDBSFund.Format = ""
        Me.colDBSFund.FormatInfo = Nothing
        Me.colDBSFund.HeaderText = "Fund"
        Me.colDBSFund.MappingName = "DBSDepartment"
        '
        'frmInvalidTransaction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRemoveItem)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.dgItem)
        Me.Controls.Add(Me.pbExit)
        Me.Controls.Add(Me.lblTitle)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmInvalidTransaction"
        Me.Text = "Direct Issue"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents dgItem As System.Windows.Forms.DataGrid
    Friend WithEvents btnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colSite As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colStockroom As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colItemID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colBinID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colItemDesc As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colOnHandQty As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colIssuesQty As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colLDREntityID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colCostElementID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colDBSAccount As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colDBSProject As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colRequesterID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colRequesterName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colReferenceNBR As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colRecordNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colDBSFund As System.Windows.Forms.DataGridTextBoxColumn
End Class
