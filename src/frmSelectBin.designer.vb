<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSelectBin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.dgItem = New System.Windows.Forms.DataGrid
        Me.dgTableStyleItem = New System.Windows.Forms.DataGridTableStyle
        Me.colBin = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colItemID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colItemDesc = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colOnHand = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colSiteID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colStockroomID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.colUnitOfMeasure = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(3, 217)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(113, 20)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(123, 217)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(113, 20)
        Me.btnSelect.TabIndex = 9
        Me.btnSelect.Text = "Select"
        '
        'dgItem
        '
        Me.dgItem.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgItem.Location = New System.Drawing.Point(4, 45)
        Me.dgItem.Name = "dgItem"
        Me.dgItem.Size = New System.Drawing.Size(232, 166)
        Me.dgItem.TabIndex = 7
        Me.dgItem.TableStyles.Add(Me.dgTableStyleItem)
        '
        'dgTableStyleItem
        '
        Me.dgTableStyleItem.GridColumnStyles.Add(Me.colBin)
        Me.dgTableStyleItem.GridColumnStyles.Add(Me.colItemID)
        Me.dgTableStyleItem.GridColumnStyles.Add(Me.colItemDesc)
        Me.dgTableStyleItem.GridColumnStyles.Add(Me.colOnHand)
        Me.dgTableStyleItem.GridColumnStyles.Add(Me.colSiteID)
        Me.dgTableStyleItem.GridColumnStyles.Add(Me.colStockroomID)
        Me.dgTableStyleItem.GridColumnStyles.Add(Me.colUnitOfMeasure)
        Me.dgTableStyleItem.MappingName = "Item"
        '
        'colBin
        '
        Me.colBin.Format = ""
        Me.colBin.FormatInfo = Nothing
        Me.colBin.HeaderText = "Bin ID"
        Me.colBin.MappingName = "BinID"
        Me.colBin.Width = 70
        '
        'colItemID
        '
        Me.colItemID.Format = ""
        Me.colItemID.FormatInfo = Nothing
        Me.colItemID.HeaderText = "Item ID"
        Me.colItemID.MappingName = "ItemID"
        '
        'colItemDesc
        '
        Me.colItemDesc.Format = ""
        Me.colItemDesc.FormatInfo = Nothing
        Me.colItemDesc.HeaderText = "Item Desc"
        Me.colItemDesc.MappingName = "ItemDesc"
        Me.colItemDesc.Width = 180
        '
        'colOnHand
        '
        Me.colOnHand.Format = ""
        Me.colOnHand.FormatInfo = Nothing
        Me.colOnHand.HeaderText = "On Hand"
        Me.colOnHand.MappingName = "OnHandQty"
        '
        'colSiteID
        '
        Me.colSiteID.Format = ""
        Me.colSiteID.FormatInfo = Nothing
        Me.colSiteID.HeaderText = "Site ID"
        Me.colSiteID.MappingName = "SiteID"
        '
        'colStockroomID
        '
        Me.colStockroomID.Format = ""
        Me.colStockroomID.FormatInfo = Nothing
        Me.colStockroomID.HeaderText = "Stockroom ID"
        Me.colStockroomID.MappingName = "StockRoomID"
        Me.colStockroomID.Width = 80
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 38)
        Me.Label1.Text = "There are multiple Bin IDs for this item. Please select the correct one:"
        '
        'colUnitOfMeasure
        '
        Me.colUnitOfMeasure.Format = ""
        Me.colUnitOfMeasure.FormatInfo = Nothing
        Me.colUnitOfMeasure.HeaderText = "UOM"
        Me.colUnitOfMeasure.MappingName = "UnitOfMeasure"
        Me.colUnitOfMeasure.NullText = """"""
        '
        'frmSelectBin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.dgItem)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmSelectBin"
        Me.Text = "frmSelectBin"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents dgItem As System.Windows.Forms.DataGrid
    Friend WithEvents dgTableStyleItem As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents colBin As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colItemID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colItemDesc As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colOnHand As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colSiteID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colStockroomID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colUnitOfMeasure As System.Windows.Forms.DataGridTextBoxColumn
End Class
