<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceipt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceipt))
        Me.tabControlMain = New System.Windows.Forms.TabControl
        Me.tabOrder = New System.Windows.Forms.TabPage
        Me.btnInputOrderID = New System.Windows.Forms.Button
        Me.btnSearchShipTo = New System.Windows.Forms.PictureBox
        Me.cboOrderType = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpDueDate = New System.Windows.Forms.DateTimePicker
        Me.txtShipTo = New System.Windows.Forms.TextBox
        Me.txtPurchaseSiteID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSiteID = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtOrderID = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.tabOrderLine = New System.Windows.Forms.TabPage
        Me.btnRemoveItem = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.dgItem = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pbExit = New System.Windows.Forms.PictureBox
        Me.tabControlMain.SuspendLayout()
        Me.tabOrder.SuspendLayout()
        Me.tabOrderLine.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControlMain
        '
        Me.tabControlMain.Controls.Add(Me.tabOrder)
        Me.tabControlMain.Controls.Add(Me.tabOrderLine)
        Me.tabControlMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tabControlMain.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.tabControlMain.Location = New System.Drawing.Point(0, 26)
        Me.tabControlMain.Name = "tabControlMain"
        Me.tabControlMain.SelectedIndex = 0
        Me.tabControlMain.Size = New System.Drawing.Size(240, 210)
        Me.tabControlMain.TabIndex = 7
        '
        'tabOrder
        '
        Me.tabOrder.Controls.Add(Me.btnInputOrderID)
        Me.tabOrder.Controls.Add(Me.btnSearchShipTo)
        Me.tabOrder.Controls.Add(Me.cboOrderType)
        Me.tabOrder.Controls.Add(Me.Label4)
        Me.tabOrder.Controls.Add(Me.dtpDueDate)
        Me.tabOrder.Controls.Add(Me.txtShipTo)
        Me.tabOrder.Controls.Add(Me.txtPurchaseSiteID)
        Me.tabOrder.Controls.Add(Me.Label1)
        Me.tabOrder.Controls.Add(Me.txtSiteID)
        Me.tabOrder.Controls.Add(Me.Label11)
        Me.tabOrder.Controls.Add(Me.txtOrderID)
        Me.tabOrder.Controls.Add(Me.Label13)
        Me.tabOrder.Controls.Add(Me.Label3)
        Me.tabOrder.Controls.Add(Me.Label15)
        Me.tabOrder.Location = New System.Drawing.Point(0, 0)
        Me.tabOrder.Name = "tabOrder"
        Me.tabOrder.Size = New System.Drawing.Size(240, 183)
        Me.tabOrder.Text = "Order"
        '
        'btnInputOrderID
        '
        Me.btnInputOrderID.Location = New System.Drawing.Point(215, 30)
        Me.btnInputOrderID.Name = "btnInputOrderID"
        Me.btnInputOrderID.Size = New System.Drawing.Size(18, 20)
        Me.btnInputOrderID.TabIndex = 63
        Me.btnInputOrderID.Text = "i"
        '
        'btnSearchShipTo
        '
        Me.btnSearchShipTo.Image = CType(resources.GetObject("btnSearchShipTo.Image"), System.Drawing.Image)
        Me.btnSearchShipTo.Location = New System.Drawing.Point(207, 154)
        Me.btnSearchShipTo.Name = "btnSearchShipTo"
        Me.btnSearchShipTo.Size = New System.Drawing.Size(26, 24)
        Me.btnSearchShipTo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'cboOrderType
        '
        Me.cboOrderType.Items.Add("Purchase Order")
        Me.cboOrderType.Items.Add("Return to StockRoom")
        Me.cboOrderType.Items.Add("Transfer Order")
        Me.cboOrderType.Location = New System.Drawing.Point(86, 57)
        Me.cboOrderType.Name = "cboOrderType"
        Me.cboOrderType.Size = New System.Drawing.Size(147, 22)
        Me.cboOrderType.TabIndex = 56
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(7, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 20)
        Me.Label4.Text = "Order Type:"
        '
        'dtpDueDate
        '
        Me.dtpDueDate.CustomFormat = "dd/MM/yyyy"
        Me.dtpDueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDueDate.Location = New System.Drawing.Point(86, 85)
        Me.dtpDueDate.Name = "dtpDueDate"
        Me.dtpDueDate.Size = New System.Drawing.Size(147, 22)
        Me.dtpDueDate.TabIndex = 47
        '
        'txtShipTo
        '
        Me.txtShipTo.Location = New System.Drawing.Point(86, 157)
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(115, 21)
        Me.txtShipTo.TabIndex = 31
        '
        'txtPurchaseSiteID
        '
        Me.txtPurchaseSiteID.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPurchaseSiteID.Location = New System.Drawing.Point(86, 124)
        Me.txtPurchaseSiteID.Name = "txtPurchaseSiteID"
        Me.txtPurchaseSiteID.ReadOnly = True
        Me.txtPurchaseSiteID.Size = New System.Drawing.Size(147, 21)
        Me.txtPurchaseSiteID.TabIndex = 29
        Me.txtPurchaseSiteID.Text = "SITE01"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(7, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 34)
        Me.Label1.Text = "Purchase SiteID:"
        '
        'txtSiteID
        '
        Me.txtSiteID.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSiteID.Location = New System.Drawing.Point(86, 3)
        Me.txtSiteID.Name = "txtSiteID"
        Me.txtSiteID.ReadOnly = True
        Me.txtSiteID.Size = New System.Drawing.Size(147, 21)
        Me.txtSiteID.TabIndex = 29
        Me.txtSiteID.Text = "SITE01"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label11.Location = New System.Drawing.Point(7, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 20)
        Me.Label11.Text = "SiteID:"
        '
        'txtOrderID
        '
        Me.txtOrderID.Location = New System.Drawing.Point(86, 30)
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Size = New System.Drawing.Size(123, 21)
        Me.txtOrderID.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label13.Location = New System.Drawing.Point(7, 87)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 20)
        Me.Label13.Text = "Due Date:"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(7, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 21)
        Me.Label3.Text = "Ship To:"
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label15.Location = New System.Drawing.Point(7, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 20)
        Me.Label15.Text = "Order ID:"
        '
        'tabOrderLine
        '
        Me.tabOrderLine.Controls.Add(Me.btnRemoveItem)
        Me.tabOrderLine.Controls.Add(Me.btnSave)
        Me.tabOrderLine.Controls.Add(Me.btnAddItem)
        Me.tabOrderLine.Controls.Add(Me.dgItem)
        Me.tabOrderLine.Location = New System.Drawing.Point(0, 0)
        Me.tabOrderLine.Name = "tabOrderLine"
        Me.tabOrderLine.Size = New System.Drawing.Size(232, 181)
        Me.tabOrderLine.Text = "Order Lines"
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.Location = New System.Drawing.Point(123, 134)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(114, 20)
        Me.btnRemoveItem.TabIndex = 66
        Me.btnRemoveItem.Text = "Remove Item"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.Location = New System.Drawing.Point(123, 160)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(114, 20)
        Me.btnSave.TabIndex = 65
        Me.btnSave.Text = "Save"
        '
        'btnAddItem
        '
        Me.btnAddItem.Location = New System.Drawing.Point(4, 134)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(113, 20)
        Me.btnAddItem.TabIndex = 64
        Me.btnAddItem.Text = "Add Item"
        '
        'dgItem
        '
        Me.dgItem.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgItem.Location = New System.Drawing.Point(4, 5)
        Me.dgItem.Name = "dgItem"
        Me.dgItem.Size = New System.Drawing.Size(233, 123)
        Me.dgItem.TabIndex = 63
        Me.dgItem.TableStyles.Add(Me.DataGridTableStyle1)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.MappingName = "clsLoadReceipt[]"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(100, 20)
        Me.lblTitle.Text = ">>Receipt"
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(212, 0)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(25, 24)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'frmReceipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.tabControlMain)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pbExit)
        Me.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmReceipt"
        Me.Text = "Receipt"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabControlMain.ResumeLayout(False)
        Me.tabOrder.ResumeLayout(False)
        Me.tabOrderLine.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents tabOrderLine As System.Windows.Forms.TabPage
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents tabOrder As System.Windows.Forms.TabPage
    Friend WithEvents dtpDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSiteID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboOrderType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgItem As System.Windows.Forms.DataGrid
    Friend WithEvents btnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents txtPurchaseSiteID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearchShipTo As System.Windows.Forms.PictureBox
    Friend WithEvents btnInputOrderID As System.Windows.Forms.Button
End Class
