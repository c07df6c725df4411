<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceiptInput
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceiptInput))
    Me.lblTitle = New System.Windows.Forms.Label
    Me.pbExit = New System.Windows.Forms.PictureBox
    Me.btnAddItem = New System.Windows.Forms.Button
    Me.dtpReceiptDate = New System.Windows.Forms.DateTimePicker
    Me.Label2 = New System.Windows.Forms.Label
    Me.cboUOM = New System.Windows.Forms.ComboBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.lblStatus = New System.Windows.Forms.Label
    Me.lblItemCode = New System.Windows.Forms.Label
    Me.btnSearchItemCode = New System.Windows.Forms.PictureBox
    Me.txtItemCode = New System.Windows.Forms.TextBox
    Me.Label9 = New System.Windows.Forms.Label
    Me.txtReceiptQty = New System.Windows.Forms.TextBox
    Me.lblItemDesc = New System.Windows.Forms.Label
    Me.lblScannedQty = New System.Windows.Forms.Label
    Me.Label7 = New System.Windows.Forms.Label
    Me.SuspendLayout()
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
    'btnAddItem
    '
    Me.btnAddItem.Location = New System.Drawing.Point(88, 206)
    Me.btnAddItem.Name = "btnAddItem"
    Me.btnAddItem.Size = New System.Drawing.Size(101, 20)
    Me.btnAddItem.TabIndex = 72
    Me.btnAddItem.Text = "Add this item"
    '
    'dtpReceiptDate
    '
    Me.dtpReceiptDate.CustomFormat = "dd/MM/yyyy"
    Me.dtpReceiptDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpReceiptDate.Location = New System.Drawing.Point(88, 178)
    Me.dtpReceiptDate.Name = "dtpReceiptDate"
    Me.dtpReceiptDate.Size = New System.Drawing.Size(142, 22)
    Me.dtpReceiptDate.TabIndex = 71
    '
    'Label2
    '
    Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
    Me.Label2.Location = New System.Drawing.Point(6, 180)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(82, 20)
    Me.Label2.Text = "Receipt Date:"
    '
    'cboUOM
    '
    Me.cboUOM.Items.Add("EA")
    Me.cboUOM.Location = New System.Drawing.Point(88, 150)
    Me.cboUOM.Name = "cboUOM"
    Me.cboUOM.Size = New System.Drawing.Size(142, 22)
    Me.cboUOM.TabIndex = 70
    '
    'Label1
    '
    Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
    Me.Label1.Location = New System.Drawing.Point(6, 152)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(76, 20)
    Me.Label1.Text = "UOM:"
    '
    'lblStatus
    '
    Me.lblStatus.ForeColor = System.Drawing.Color.Red
    Me.lblStatus.Location = New System.Drawing.Point(120, 3)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(91, 20)
    Me.lblStatus.Text = "Please wait..."
    Me.lblStatus.Visible = False
    '
    'lblItemCode
    '
    Me.lblItemCode.Location = New System.Drawing.Point(127, 26)
    Me.lblItemCode.Name = "lblItemCode"
    Me.lblItemCode.Size = New System.Drawing.Size(103, 20)
    Me.lblItemCode.Visible = False
    '
    'btnSearchItemCode
    '
    Me.btnSearchItemCode.Image = CType(resources.GetObject("btnSearchItemCode.Image"), System.Drawing.Image)
    Me.btnSearchItemCode.Location = New System.Drawing.Point(204, 51)
    Me.btnSearchItemCode.Name = "btnSearchItemCode"
    Me.btnSearchItemCode.Size = New System.Drawing.Size(26, 24)
    Me.btnSearchItemCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    '
    'txtItemCode
    '
    Me.txtItemCode.BackColor = System.Drawing.SystemColors.Info
    Me.txtItemCode.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtItemCode.Location = New System.Drawing.Point(6, 53)
    Me.txtItemCode.Name = "txtItemCode"
    Me.txtItemCode.Size = New System.Drawing.Size(192, 21)
    Me.txtItemCode.TabIndex = 68
    '
    'Label9
    '
    Me.Label9.ForeColor = System.Drawing.Color.RoyalBlue
    Me.Label9.Location = New System.Drawing.Point(6, 30)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(84, 20)
    Me.Label9.Text = "Item Barcode:"
    '
    'txtReceiptQty
    '
    Me.txtReceiptQty.ForeColor = System.Drawing.Color.Red
    Me.txtReceiptQty.Location = New System.Drawing.Point(88, 123)
    Me.txtReceiptQty.Name = "txtReceiptQty"
    Me.txtReceiptQty.Size = New System.Drawing.Size(143, 21)
    Me.txtReceiptQty.TabIndex = 69
    Me.txtReceiptQty.Text = "0"
    '
    'lblItemDesc
    '
    Me.lblItemDesc.Location = New System.Drawing.Point(47, 80)
    Me.lblItemDesc.Name = "lblItemDesc"
    Me.lblItemDesc.Size = New System.Drawing.Size(185, 35)
    '
    'lblScannedQty
    '
    Me.lblScannedQty.ForeColor = System.Drawing.Color.RoyalBlue
    Me.lblScannedQty.Location = New System.Drawing.Point(6, 124)
    Me.lblScannedQty.Name = "lblScannedQty"
    Me.lblScannedQty.Size = New System.Drawing.Size(76, 20)
    Me.lblScannedQty.Text = "Receipt Qty:"
    '
    'Label7
    '
    Me.Label7.ForeColor = System.Drawing.Color.RoyalBlue
    Me.Label7.Location = New System.Drawing.Point(6, 80)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(42, 20)
    Me.Label7.Text = "Desc:"
    '
    'frmReceiptInput
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.AutoScroll = True
    Me.ClientSize = New System.Drawing.Size(240, 240)
    Me.ControlBox = False
    Me.Controls.Add(Me.btnAddItem)
    Me.Controls.Add(Me.dtpReceiptDate)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.cboUOM)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.lblStatus)
    Me.Controls.Add(Me.lblItemCode)
    Me.Controls.Add(Me.btnSearchItemCode)
    Me.Controls.Add(Me.txtItemCode)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.txtReceiptQty)
    Me.Controls.Add(Me.lblItemDesc)
    Me.Controls.Add(Me.lblScannedQty)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.pbExit)
    Me.ForeColor = System.Drawing.Color.RoyalBlue
    Me.Location = New System.Drawing.Point(0, 0)
    Me.Name = "frmReceiptInput"
    Me.Text = "Receipt"
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents pbExit As System.Windows.Forms.PictureBox
  Friend WithEvents btnAddItem As System.Windows.Forms.Button
  Friend WithEvents dtpReceiptDate As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents cboUOM As System.Windows.Forms.ComboBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents lblItemCode As System.Windows.Forms.Label
  Friend WithEvents btnSearchItemCode As System.Windows.Forms.PictureBox
  Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents txtReceiptQty As System.Windows.Forms.TextBox
  Friend WithEvents lblItemDesc As System.Windows.Forms.Label
  Friend WithEvents lblScannedQty As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
