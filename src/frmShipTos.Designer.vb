<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShipTos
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
        Dim DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle = New System.Windows.Forms.DataGridTableStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShipTos))


        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtShipToCode = New System.Windows.Forms.TextBox()
        Me.btnSearchShipTo = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtShipToDesc = New System.Windows.Forms.TextBox()
        Me.dgShipTo = New System.Windows.Forms.DataGrid()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblTotalRecord = New System.Windows.Forms.Label()
        Me.btnInputCode = New System.Windows.Forms.Button()
        Me.btnInputDesc = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'DataGridTableStyle1
        '
        DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxColumn1)
        DataGridTableStyle1.GridColumnStyles.Add(Me.DataGridTextBoxColumn2)
        DataGridTableStyle1.MappingName = "ReceiptShipTo"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Ship To Code"
        Me.DataGridTextBoxColumn1.MappingName = "ShipToCode"
        Me.DataGridTextBoxColumn1.Width = 70
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Description"
        Me.DataGridTextBoxColumn2.MappingName = "Name"
        Me.DataGridTextBoxColumn2.Width = 200
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(4, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 20)
        Me.Label1.Text = "Code:"
        '
        'txtShipToCode
        '
        Me.txtShipToCode.Location = New System.Drawing.Point(67, 11)
        Me.txtShipToCode.Name = "txtShipToCode"
        Me.txtShipToCode.Size = New System.Drawing.Size(145, 21)
        Me.txtShipToCode.TabIndex = 1
        '
        'btnSearchShipTo
        '
        Me.btnSearchShipTo.Image = CType(resources.GetObject("btnSearchShipTo.Image"), System.Drawing.Image)
        Me.btnSearchShipTo.Location = New System.Drawing.Point(67, 61)
        Me.btnSearchShipTo.Name = "btnSearchShipTo"
        Me.btnSearchShipTo.Size = New System.Drawing.Size(26, 24)
        Me.btnSearchShipTo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(4, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 20)
        Me.Label2.Text = "Desc:"
        '
        'txtShipToDesc
        '
        Me.txtShipToDesc.Location = New System.Drawing.Point(67, 38)
        Me.txtShipToDesc.Name = "txtShipToDesc"
        Me.txtShipToDesc.Size = New System.Drawing.Size(145, 21)
        Me.txtShipToDesc.TabIndex = 2
        '
        'dgShipTo
        '
        Me.dgShipTo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgShipTo.Location = New System.Drawing.Point(4, 88)
        Me.dgShipTo.Name = "dgShipTo"
        Me.dgShipTo.Size = New System.Drawing.Size(232, 123)
        Me.dgShipTo.TabIndex = 5
        Me.dgShipTo.TableStyles.Add(DataGridTableStyle1)
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(127, 217)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(109, 20)
        Me.btnSelect.TabIndex = 6
        Me.btnSelect.Text = "Select"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(4, 217)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(117, 20)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(136, 67)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(100, 18)
        Me.lblStatus.Text = "Please wait..."
        Me.lblStatus.Visible = False
        '
        'lblTotalRecord
        '
        Me.lblTotalRecord.ForeColor = System.Drawing.Color.Red
        Me.lblTotalRecord.Location = New System.Drawing.Point(3, 68)
        Me.lblTotalRecord.Name = "lblTotalRecord"
        Me.lblTotalRecord.Size = New System.Drawing.Size(58, 17)
        Me.lblTotalRecord.Text = "0"
        '
        'btnInputCode
        '
        Me.btnInputCode.Location = New System.Drawing.Point(218, 12)
        Me.btnInputCode.Name = "btnInputCode"
        Me.btnInputCode.Size = New System.Drawing.Size(18, 20)
        Me.btnInputCode.TabIndex = 23
        Me.btnInputCode.Text = "i"
        '
        'btnInputDesc
        '
        Me.btnInputDesc.Location = New System.Drawing.Point(218, 38)
        Me.btnInputDesc.Name = "btnInputDesc"
        Me.btnInputDesc.Size = New System.Drawing.Size(18, 20)
        Me.btnInputDesc.TabIndex = 24
        Me.btnInputDesc.Text = "i"
        '
        'frmShipTos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.Controls.Add(Me.btnInputDesc)
        Me.Controls.Add(Me.btnInputCode)
        Me.Controls.Add(Me.lblTotalRecord)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.dgShipTo)
        Me.Controls.Add(Me.btnSearchShipTo)
        Me.Controls.Add(Me.txtShipToDesc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtShipToCode)
        Me.Controls.Add(Me.Label1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmShipTos"
        Me.Text = "Item List"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtShipToCode As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchShipTo As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtShipToDesc As System.Windows.Forms.TextBox
    Friend WithEvents dgShipTo As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblTotalRecord As System.Windows.Forms.Label
    Friend WithEvents btnInputCode As System.Windows.Forms.Button
    Friend WithEvents btnInputDesc As System.Windows.Forms.Button
End Class
