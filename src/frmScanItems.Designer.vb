<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScanItems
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
        Me.components = New System.ComponentModel.Container
        Me.txtBarcode = New System.Windows.Forms.TextBox
        Me.btnEnter = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.txtQuantity = New System.Windows.Forms.TextBox
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.btnDone = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblItemDesc = New System.Windows.Forms.Label
        Me.btnInputItemID = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboYear = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboMonth = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboRow = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblTotalRecord = New System.Windows.Forms.Label
        Me.StockTake = New System.Windows.Forms.DataGridTableStyle
        Me.ID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BinID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.ItemID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Quantity = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Description = New System.Windows.Forms.DataGridTextBoxColumn
        Me.StockRoomID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.StockRow = New System.Windows.Forms.DataGridTextBoxColumn
        Me.StockYear = New System.Windows.Forms.DataGridTextBoxColumn
        Me.StockMonth = New System.Windows.Forms.DataGridTextBoxColumn
        Me.dgScanBarcode = New System.Windows.Forms.DataGrid
        Me.btnExit = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboStockRoom = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblUOM = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtBarcode
        '
        Me.txtBarcode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBarcode.Location = New System.Drawing.Point(74, 73)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(127, 21)
        Me.txtBarcode.TabIndex = 2
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEnter.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnEnter.Location = New System.Drawing.Point(170, 162)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(51, 20)
        Me.btnEnter.TabIndex = 4
        Me.btnEnter.Text = "Add"
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(108, 390)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(113, 20)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Remove Item"
        '
        'txtQuantity
        '
        Me.txtQuantity.ForeColor = System.Drawing.Color.Red
        Me.txtQuantity.Location = New System.Drawing.Point(74, 161)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(90, 21)
        Me.txtQuantity.TabIndex = 3
        Me.txtQuantity.Text = "0"
        '
        'btnDone
        '
        Me.btnDone.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnDone.Location = New System.Drawing.Point(3, 217)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(105, 20)
        Me.btnDone.TabIndex = 6
        Me.btnDone.Text = "Save"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(4, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 20)
        Me.Label1.Text = "Item ID:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(4, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.Text = "Count Qty:"
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(144, 139)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(80, 18)
        Me.lblStatus.Text = "Please wait..."
        Me.lblStatus.Visible = False
        '
        'lblItemDesc
        '
        Me.lblItemDesc.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblItemDesc.Location = New System.Drawing.Point(4, 99)
        Me.lblItemDesc.Name = "lblItemDesc"
        Me.lblItemDesc.Size = New System.Drawing.Size(216, 29)
        Me.lblItemDesc.Text = "Desc: Unknown"
        '
        'btnInputItemID
        '
        Me.btnInputItemID.Location = New System.Drawing.Point(203, 73)
        Me.btnInputItemID.Name = "btnInputItemID"
        Me.btnInputItemID.Size = New System.Drawing.Size(18, 20)
        Me.btnInputItemID.TabIndex = 23
        Me.btnInputItemID.Text = "i"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(4, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 20)
        Me.Label4.Text = "Year:"
        '
        'cboYear
        '
        Me.cboYear.Location = New System.Drawing.Point(41, 8)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(60, 22)
        Me.cboYear.TabIndex = 31
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label5.Location = New System.Drawing.Point(109, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 20)
        Me.Label5.Text = "Month:"
        '
        'cboMonth
        '
        Me.cboMonth.Items.Add("")
        Me.cboMonth.Items.Add("JAN")
        Me.cboMonth.Items.Add("FEB")
        Me.cboMonth.Items.Add("MAR")
        Me.cboMonth.Items.Add("APR")
        Me.cboMonth.Items.Add("MAY")
        Me.cboMonth.Items.Add("JUN")
        Me.cboMonth.Items.Add("JUL")
        Me.cboMonth.Items.Add("AUG")
        Me.cboMonth.Items.Add("SEP")
        Me.cboMonth.Items.Add("OCT")
        Me.cboMonth.Items.Add("NOV")
        Me.cboMonth.Items.Add("DEC")
        Me.cboMonth.Location = New System.Drawing.Point(178, 8)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(42, 22)
        Me.cboMonth.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(5, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 20)
        Me.Label6.Text = "Row:"
        '
        'cboRow
        '
        Me.cboRow.Items.Add("")
        Me.cboRow.Items.Add("A")
        Me.cboRow.Items.Add("B")
        Me.cboRow.Items.Add("C")
        Me.cboRow.Items.Add("D")
        Me.cboRow.Items.Add("E")
        Me.cboRow.Items.Add("F")
        Me.cboRow.Items.Add("G")
        Me.cboRow.Items.Add("H")
        Me.cboRow.Items.Add("I")
        Me.cboRow.Items.Add("J")
        Me.cboRow.Items.Add("K")
        Me.cboRow.Items.Add("L")
        Me.cboRow.Items.Add("M")
        Me.cboRow.Items.Add("N")
        Me.cboRow.Items.Add("O")
        Me.cboRow.Items.Add("P")
        Me.cboRow.Items.Add("Q")
        Me.cboRow.Items.Add("R")
        Me.cboRow.Items.Add("S")
        Me.cboRow.Items.Add("T")
        Me.cboRow.Items.Add("U")
        Me.cboRow.Items.Add("V")
        Me.cboRow.Items.Add("W")
        Me.cboRow.Items.Add("X")
        Me.cboRow.Items.Add("Y")
        Me.cboRow.Items.Add("Z")
        Me.cboRow.Location = New System.Drawing.Point(41, 36)
        Me.cboRow.Name = "cboRow"
        Me.cboRow.Size = New System.Drawing.Size(60, 22)
        Me.cboRow.TabIndex = 31
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(4, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(215, 2)
        '
        'lblTotalRecord
        '
        Me.lblTotalRecord.ForeColor = System.Drawing.Color.Red
        Me.lblTotalRecord.Location = New System.Drawing.Point(141, 244)
        Me.lblTotalRecord.Name = "lblTotalRecord"
        Me.lblTotalRecord.Size = New System.Drawing.Size(77, 17)
        Me.lblTotalRecord.Text = "0"
        Me.lblTotalRecord.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StockTake
        '
        Me.StockTake.GridColumnStyles.Add(Me.ID)
        Me.StockTake.GridColumnStyles.Add(Me.BinID)
        Me.StockTake.GridColumnStyles.Add(Me.ItemID)
        Me.StockTake.GridColumnStyles.Add(Me.Quantity)
        Me.StockTake.GridColumnStyles.Add(Me.Description)
        Me.StockTake.GridColumnStyles.Add(Me.StockRoomID)
        Me.StockTake.GridColumnStyles.Add(Me.StockRow)
        Me.StockTake.GridColumnStyles.Add(Me.StockYear)
        Me.StockTake.GridColumnStyles.Add(Me.StockMonth)
        Me.StockTake.MappingName = "StockTake"
        '
        'ID
        '
        Me.ID.Format = ""
        Me.ID.FormatInfo = Nothing
        Me.ID.MappingName = "ID"
        Me.ID.Width = 0
        '
        'BinID
        '
        Me.BinID.Format = ""
        Me.BinID.FormatInfo = Nothing
        Me.BinID.HeaderText = "BinID"
        Me.BinID.MappingName = "BinID"
        Me.BinID.Width = 70
        '
        'ItemID
        '
        Me.ItemID.Format = ""
        Me.ItemID.FormatInfo = Nothing
        Me.ItemID.HeaderText = "ItemID"
        Me.ItemID.MappingName = "ItemID"
        Me.ItemID.Width = 70
        '
        'Quantity
        '
        Me.Quantity.Format = ""
        Me.Quantity.FormatInfo = Nothing
        Me.Quantity.HeaderText = "Count Qty"
        Me.Quantity.MappingName = "Quantity"
        '
        'Description
        '
        Me.Description.Format = ""
        Me.Description.FormatInfo = Nothing
        Me.Description.HeaderText = "Description"
        Me.Description.MappingName = "ItemDesc"
        Me.Description.Width = 150
        '
        'StockRoomID
        '
        Me.StockRoomID.Format = ""
        Me.StockRoomID.FormatInfo = Nothing
        Me.StockRoomID.HeaderText = "StockRoomID"
        Me.StockRoomID.MappingName = "StockRoomID"
        '
        'StockRow
        '
        Me.StockRow.Format = ""
        Me.StockRow.FormatInfo = Nothing
        Me.StockRow.HeaderText = "Row"
        Me.StockRow.MappingName = "StockRow"
        '
        'StockYear
        '
        Me.StockYear.Format = ""
        Me.StockYear.FormatInfo = Nothing
        Me.StockYear.HeaderText = "Year"
        Me.StockYear.MappingName = "StockYear"
        '
        'StockMonth
        '
        Me.StockMonth.Format = ""
        Me.StockMonth.FormatInfo = Nothing
        Me.StockMonth.HeaderText = "Month"
        Me.StockMonth.MappingName = "StockMonth"
        '
        'dgScanBarcode
        '
        Me.dgScanBarcode.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgScanBarcode.Location = New System.Drawing.Point(5, 264)
        Me.dgScanBarcode.Name = "dgScanBarcode"
        Me.dgScanBarcode.Size = New System.Drawing.Size(216, 121)
        Me.dgScanBarcode.TabIndex = 8
        Me.dgScanBarcode.TableStyles.Add(Me.StockTake)
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(116, 217)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(105, 20)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "Exit"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(109, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 20)
        Me.Label3.Text = "Stockroom:"
        '
        'cboStockRoom
        '
        Me.cboStockRoom.Items.Add("FM")
        Me.cboStockRoom.Items.Add("BA")
        Me.cboStockRoom.Location = New System.Drawing.Point(178, 36)
        Me.cboStockRoom.Name = "cboStockRoom"
        Me.cboStockRoom.Size = New System.Drawing.Size(43, 22)
        Me.cboStockRoom.TabIndex = 31
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(5, 191)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(195, 17)
        Me.Label8.Text = "Scroll down to see counted items"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 393)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 20)
        '
        'lblUOM
        '
        Me.lblUOM.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblUOM.Location = New System.Drawing.Point(4, 137)
        Me.lblUOM.Name = "lblUOM"
        Me.lblUOM.Size = New System.Drawing.Size(136, 20)
        Me.lblUOM.Text = "UOM: Unknown"
        '
        'frmScanItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cboStockRoom)
        Me.Controls.Add(Me.cboRow)
        Me.Controls.Add(Me.cboMonth)
        Me.Controls.Add(Me.cboYear)
        Me.Controls.Add(Me.btnInputItemID)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblTotalRecord)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblItemDesc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblUOM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgScanBarcode)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnDone)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEnter)
        Me.Controls.Add(Me.txtBarcode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmScanItems"
        Me.Text = "Scan Items"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnInputItemID As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboRow As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTotalRecord As System.Windows.Forms.Label
    Friend WithEvents StockTake As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BinID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ItemID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Quantity As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents StockRoomID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgScanBarcode As System.Windows.Forms.DataGrid
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboStockRoom As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents StockRow As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents StockYear As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents StockMonth As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblUOM As System.Windows.Forms.Label
End Class
