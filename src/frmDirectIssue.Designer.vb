<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDirectIssue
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDirectIssue))
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pbExit = New System.Windows.Forms.PictureBox
        Me.dgItem = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.colItemID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colItemDesc = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colBinID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colIssuesQty = New System.Windows.Forms.DataGridTextBoxColumn
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.btnRemoveItem = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(150, 20)
        Me.lblTitle.Text = ">>Direct Issue"
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(212, 0)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(25, 24)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'dgItem
        '
        Me.dgItem.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgItem.Location = New System.Drawing.Point(4, 28)
        Me.dgItem.Name = "dgItem"
        Me.dgItem.Size = New System.Drawing.Size(233, 150)
        Me.dgItem.TabIndex = 0
        Me.dgItem.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colItemID)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colItemDesc)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colBinID)
        Me.DataGridTableStyle1.GridColumnStyles.Add(Me.colIssuesQty)
        Me.DataGridTableStyle1.MappingName = "clsLoadRic[]"
        '
        'colItemID
        '
        Me.colItemID.HeaderText = "Item ID"
        Me.colItemID.MappingName = "ItemID"
        Me.colItemID.Width = 60
        '
        'colItemDesc
        '
        Me.colItemDesc.HeaderText = "Desc"
        Me.colItemDesc.MappingName = "ItemDesc"
        Me.colItemDesc.Width = 80
        '
        'colBinID
        '
        Me.colBinID.HeaderText = "Bin"
        Me.colBinID.MappingName = "BinID"
        Me.colBinID.Width = 40
        '
        'colIssuesQty
        '
        Me.colIssuesQty.HeaderText = "Qty"
        Me.colIssuesQty.MappingName = "IssuesQty"
        Me.colIssuesQty.Width = 40
        '
        'btnAddItem
        '
        Me.btnAddItem.Location = New System.Drawing.Point(4, 184)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(113, 20)
        Me.btnAddItem.TabIndex = 1
        Me.btnAddItem.Text = "Add Item"
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.Location = New System.Drawing.Point(123, 184)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(114, 20)
        Me.btnRemoveItem.TabIndex = 2
        Me.btnRemoveItem.Text = "Remove Item"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.Location = New System.Drawing.Point(123, 210)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(114, 20)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        '
        'frmDirectIssue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRemoveItem)
        Me.Controls.Add(Me.btnAddItem)
        Me.Controls.Add(Me.dgItem)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pbExit)
        Me.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmDirectIssue"
        Me.Text = "Direct Issue"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents dgItem As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colItemID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colItemDesc As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colBinID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colIssuesQty As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents btnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
