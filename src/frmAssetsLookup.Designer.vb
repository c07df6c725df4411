<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssetsLookup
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
        Dim DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssetsLookup))
        Me.colAssetNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colAssetType = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colAssetShortDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colAssetLongDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colAssetStatusNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colWorkAreaNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colCriticalFactorNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colCostCenterNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colAssetCodeNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colAssetLocationNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colParentAssetNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colAssetGroupCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colManufacturerNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colModelNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colSerialNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colCommissionDate = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colWorkGroupNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colRFIDNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAssetNo = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.PictureBox
        Me.dgItem = New System.Windows.Forms.DataGrid
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTotalRecord = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnInputAssetNo = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRFIDTag = New System.Windows.Forms.TextBox
        Me.btnInputRFID = New System.Windows.Forms.Button
        DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.SuspendLayout()
        '
        'DataGridTableStyle1
        '
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetType)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetShortDescription)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetLongDescription)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetStatusNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colWorkAreaNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colCriticalFactorNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colCostCenterNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetCodeNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetLocationNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colParentAssetNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colAssetGroupCode)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colManufacturerNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colModelNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colSerialNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colCommissionDate)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colWorkGroupNo)
        DataGridTableStyle1.GridColumnStyles.Add(Me.colRFIDNo)
        DataGridTableStyle1.MappingName = "Asset"
        '
        'colAssetNo
        '
        Me.colAssetNo.Format = ""
        Me.colAssetNo.FormatInfo = Nothing
        Me.colAssetNo.HeaderText = "Asset No"
        Me.colAssetNo.MappingName = "AssetNo"
        Me.colAssetNo.NullText = """"""
        '
        'colAssetType
        '
        Me.colAssetType.Format = ""
        Me.colAssetType.FormatInfo = Nothing
        Me.colAssetType.HeaderText = "Type"
        Me.colAssetType.MappingName = "AssetType"
        '
        'colAssetShortDescription
        '
        Me.colAssetShortDescription.Format = ""
        Me.colAssetShortDescription.FormatInfo = Nothing
        Me.colAssetShortDescription.HeaderText = "Short Desc"
        Me.colAssetShortDescription.MappingName = "AssetShortDescription"
        Me.colAssetShortDescription.NullText = """"""
        Me.colAssetShortDescription.Width = 100
        '
        'colAssetLongDescription
        '
        Me.colAssetLongDescription.Format = ""
        Me.colAssetLongDescription.FormatInfo = Nothing
        Me.colAssetLongDescription.HeaderText = "Long Desc"
        Me.colAssetLongDescription.MappingName = "AssetLongDescription"
        Me.colAssetLongDescription.NullText = """"""
        Me.colAssetLongDescription.Width = 150
        '
        'colAssetStatusNo
        '
        Me.colAssetStatusNo.Format = ""
        Me.colAssetStatusNo.FormatInfo = Nothing
        Me.colAssetStatusNo.HeaderText = "Status"
        Me.colAssetStatusNo.MappingName = "AssetStatusNo"
        Me.colAssetStatusNo.NullText = """"""
        Me.colAssetStatusNo.Width = 40
        '
        'colWorkAreaNo
        '
        Me.colWorkAreaNo.Format = ""
        Me.colWorkAreaNo.FormatInfo = Nothing
        Me.colWorkAreaNo.HeaderText = "Work Area"
        Me.colWorkAreaNo.MappingName = "WorkAreaNo"
        Me.colWorkAreaNo.NullText = """"""
        Me.colWorkAreaNo.Width = 70
        '
        'colCriticalFactorNo
        '
        Me.colCriticalFactorNo.Format = ""
        Me.colCriticalFactorNo.FormatInfo = Nothing
        Me.colCriticalFactorNo.HeaderText = "Critical Factor"
        Me.colCriticalFactorNo.MappingName = "CriticalFactorNo"
        Me.colCriticalFactorNo.NullText = """"""
        Me.colCriticalFactorNo.Width = 70
        '
        'colCostCenterNo
        '
        Me.colCostCenterNo.Format = ""
        Me.colCostCenterNo.FormatInfo = Nothing
        Me.colCostCenterNo.HeaderText = "Cost Center"
        Me.colCostCenterNo.MappingName = "CostCenterNo"
        Me.colCostCenterNo.NullText = """"""
        Me.colCostCenterNo.Width = 70
        '
        'colAssetCodeNo
        '
        Me.colAssetCodeNo.Format = ""
        Me.colAssetCodeNo.FormatInfo = Nothing
        Me.colAssetCodeNo.HeaderText = "Asset Code"
        Me.colAssetCodeNo.MappingName = "AssetCodeNo"
        Me.colAssetCodeNo.NullText = """"""
        Me.colAssetCodeNo.Width = 70
        '
        'colAssetLocationNo
        '
        Me.colAssetLocationNo.Format = ""
        Me.colAssetLocationNo.FormatInfo = Nothing
        Me.colAssetLocationNo.HeaderText = "Asset Location"
        Me.colAssetLocationNo.MappingName = "AssetLocationNo"
        Me.colAssetLocationNo.NullText = """"""
        Me.colAssetLocationNo.Width = 100
        '
        'colParentAssetNo
        '
        Me.colParentAssetNo.Format = ""
        Me.colParentAssetNo.FormatInfo = Nothing
        Me.colParentAssetNo.HeaderText = "Parent Asset No"
        Me.colParentAssetNo.MappingName = "ParentAssetNo"
        Me.colParentAssetNo.NullText = """"""
        Me.colParentAssetNo.Width = 120
        '
        'colAssetGroupCode
        '
        Me.colAssetGroupCode.Format = ""
        Me.colAssetGroupCode.FormatInfo = Nothing
        Me.colAssetGroupCode.HeaderText = "Group Code"
        Me.colAssetGroupCode.MappingName = "AssetGroupCode"
        Me.colAssetGroupCode.NullText = """"""
        Me.colAssetGroupCode.Width = 70
        '
        'colManufacturerNo
        '
        Me.colManufacturerNo.Format = ""
        Me.colManufacturerNo.FormatInfo = Nothing
        Me.colManufacturerNo.HeaderText = "Manufacturer"
        Me.colManufacturerNo.MappingName = "ManufacturerNo"
        Me.colManufacturerNo.NullText = """"""
        Me.colManufacturerNo.Width = 100
        '
        'colModelNo
        '
        Me.colModelNo.Format = ""
        Me.colModelNo.FormatInfo = Nothing
        Me.colModelNo.HeaderText = "Model No"
        Me.colModelNo.MappingName = "ModelNo"
        Me.colModelNo.NullText = """"""
        Me.colModelNo.Width = 100
        '
        'colSerialNo
        '
        Me.colSerialNo.Format = ""
        Me.colSerialNo.FormatInfo = Nothing
        Me.colSerialNo.HeaderText = "Serial No"
        Me.colSerialNo.MappingName = "SerialNo"
        Me.colSerialNo.NullText = """"""
        Me.colSerialNo.Width = 100
        '
        'colCommissionDate
        '
        Me.colCommissionDate.Format = ""
        Me.colCommissionDate.FormatInfo = Nothing
        Me.colCommissionDate.HeaderText = "Commission Date"
        Me.colCommissionDate.MappingName = "CommissionDate"
        Me.colCommissionDate.NullText = """"""
        Me.colCommissionDate.Width = 100
        '
        'colWorkGroupNo
        '
        Me.colWorkGroupNo.Format = ""
        Me.colWorkGroupNo.FormatInfo = Nothing
        Me.colWorkGroupNo.HeaderText = "Work Group"
        Me.colWorkGroupNo.MappingName = "WorkGroupNo"
        Me.colWorkGroupNo.NullText = """"""
        Me.colWorkGroupNo.Width = 100
        '
        'colRFIDNo
        '
        Me.colRFIDNo.Format = ""
        Me.colRFIDNo.FormatInfo = Nothing
        Me.colRFIDNo.HeaderText = "RFID No"
        Me.colRFIDNo.MappingName = "RFIDNo"
        Me.colRFIDNo.NullText = """"""
        Me.colRFIDNo.Width = 150
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(4, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 20)
        Me.Label1.Text = "Asset No:"
        '
        'txtAssetNo
        '
        Me.txtAssetNo.Location = New System.Drawing.Point(67, 11)
        Me.txtAssetNo.Name = "txtAssetNo"
        Me.txtAssetNo.Size = New System.Drawing.Size(145, 21)
        Me.txtAssetNo.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(68, 66)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(26, 24)
        Me.btnSearch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'dgItem
        '
        Me.dgItem.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dgItem.Location = New System.Drawing.Point(4, 96)
        Me.dgItem.Name = "dgItem"
        Me.dgItem.Size = New System.Drawing.Size(232, 115)
        Me.dgItem.TabIndex = 5
        Me.dgItem.TableStyles.Add(DataGridTableStyle1)
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(124, 217)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(113, 20)
        Me.btnSelect.TabIndex = 6
        Me.btnSelect.Text = "Select"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(5, 217)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(113, 20)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'lblTotalRecord
        '
        Me.lblTotalRecord.ForeColor = System.Drawing.Color.Red
        Me.lblTotalRecord.Location = New System.Drawing.Point(4, 73)
        Me.lblTotalRecord.Name = "lblTotalRecord"
        Me.lblTotalRecord.Size = New System.Drawing.Size(31, 17)
        Me.lblTotalRecord.Text = "0"
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(136, 72)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(100, 18)
        Me.lblStatus.Text = "Please wait..."
        Me.lblStatus.Visible = False
        '
        'btnInputAssetNo
        '
        Me.btnInputAssetNo.Location = New System.Drawing.Point(218, 12)
        Me.btnInputAssetNo.Name = "btnInputAssetNo"
        Me.btnInputAssetNo.Size = New System.Drawing.Size(18, 20)
        Me.btnInputAssetNo.TabIndex = 22
        Me.btnInputAssetNo.Text = "i"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(4, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 20)
        Me.Label3.Text = "RFID No:"
        '
        'txtRFIDTag
        '
        Me.txtRFIDTag.Location = New System.Drawing.Point(67, 38)
        Me.txtRFIDTag.Name = "txtRFIDTag"
        Me.txtRFIDTag.Size = New System.Drawing.Size(145, 21)
        Me.txtRFIDTag.TabIndex = 2
        '
        'btnInputRFID
        '
        Me.btnInputRFID.Location = New System.Drawing.Point(218, 38)
        Me.btnInputRFID.Name = "btnInputRFID"
        Me.btnInputRFID.Size = New System.Drawing.Size(18, 20)
        Me.btnInputRFID.TabIndex = 22
        Me.btnInputRFID.Text = "i"
        '
        'frmAssetsLookup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.Controls.Add(Me.btnInputRFID)
        Me.Controls.Add(Me.btnInputAssetNo)
        Me.Controls.Add(Me.lblTotalRecord)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.dgItem)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtRFIDTag)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAssetNo)
        Me.Controls.Add(Me.Label1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmAssetsLookup"
        Me.Text = "Item List"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAssetNo As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.PictureBox
    Friend WithEvents dgItem As System.Windows.Forms.DataGrid
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTotalRecord As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnInputAssetNo As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRFIDTag As System.Windows.Forms.TextBox
    Friend WithEvents btnInputRFID As System.Windows.Forms.Button
    Friend WithEvents colAssetNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colAssetShortDescription As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colAssetLongDescription As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colAssetType As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colAssetStatusNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colWorkAreaNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colCriticalFactorNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colCostCenterNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colAssetCodeNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colAssetLocationNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colParentAssetNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colAssetGroupCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colManufacturerNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colModelNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colSerialNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colCommissionDate As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colWorkGroupNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colRFIDNo As System.Windows.Forms.DataGridTextBoxColumn
End Class
