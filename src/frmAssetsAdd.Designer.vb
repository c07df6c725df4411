<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssetsAdd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssetsAdd))
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pbExit = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRFIDNo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.btnCreateNewRFID = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboWorkArea = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpCommissionDate = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtAssetNo = New System.Windows.Forms.TextBox
        Me.btnInputAssetNo = New System.Windows.Forms.Button
        Me.txtShortDesc = New System.Windows.Forms.TextBox
        Me.btnInputShortDesc = New System.Windows.Forms.Button
        Me.txtLongDesc = New System.Windows.Forms.TextBox
        Me.btnInputLongDesc = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboCritcalFactor = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboCostCenter = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cboAssetCode = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboAssetGroupCode = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cboManufacturer = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cboModelNo = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboWorkGroup = New System.Windows.Forms.ComboBox
        Me.txtSerialNo = New System.Windows.Forms.TextBox
        Me.btnInputSerialNo = New System.Windows.Forms.Button
        Me.btnInputLocation = New System.Windows.Forms.Button
        Me.btnInputParentAssetNo = New System.Windows.Forms.Button
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.txtParentAssetNo = New System.Windows.Forms.TextBox
        Me.tmrLoadData = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(3, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 20)
        Me.Label9.Text = "Asset No:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label7.Location = New System.Drawing.Point(3, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 20)
        Me.Label7.Text = "Short Desc:"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(100, 20)
        Me.lblTitle.Text = ">>Asset Add"
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(198, 0)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(25, 24)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(3, 280)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.Text = "Location:"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(13, 584)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 20)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.Location = New System.Drawing.Point(120, 584)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(101, 20)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(3, 511)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Text = "RFID No:"
        '
        'txtRFIDNo
        '
        Me.txtRFIDNo.Location = New System.Drawing.Point(72, 510)
        Me.txtRFIDNo.Name = "txtRFIDNo"
        Me.txtRFIDNo.Size = New System.Drawing.Size(150, 21)
        Me.txtRFIDNo.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(3, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.Text = "Status:"
        '
        'cboStatus
        '
        Me.cboStatus.Location = New System.Drawing.Point(73, 136)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(150, 22)
        Me.cboStatus.TabIndex = 14
        '
        'btnCreateNewRFID
        '
        Me.btnCreateNewRFID.Location = New System.Drawing.Point(72, 537)
        Me.btnCreateNewRFID.Name = "btnCreateNewRFID"
        Me.btnCreateNewRFID.Size = New System.Drawing.Size(150, 29)
        Me.btnCreateNewRFID.TabIndex = 32
        Me.btnCreateNewRFID.Text = "Create random RFID"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(3, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 20)
        Me.Label4.Text = "Long Desc:"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(3, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 20)
        Me.Label6.Text = "Work Area:"
        '
        'cboWorkArea
        '
        Me.cboWorkArea.Location = New System.Drawing.Point(73, 164)
        Me.cboWorkArea.Name = "cboWorkArea"
        Me.cboWorkArea.Size = New System.Drawing.Size(150, 22)
        Me.cboWorkArea.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label8.Location = New System.Drawing.Point(3, 299)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 28)
        Me.Label8.Text = "Parent Asset No:"
        '
        'dtpCommissionDate
        '
        Me.dtpCommissionDate.CustomFormat = "dd/MM/yyyy"
        Me.dtpCommissionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCommissionDate.Location = New System.Drawing.Point(88, 451)
        Me.dtpCommissionDate.Name = "dtpCommissionDate"
        Me.dtpCommissionDate.Size = New System.Drawing.Size(133, 22)
        Me.dtpCommissionDate.TabIndex = 47
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label10.Location = New System.Drawing.Point(4, 446)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 29)
        Me.Label10.Text = "Commission" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Date:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(3, 600)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(10, 20)
        Me.Label12.Text = "."
        '
        'txtAssetNo
        '
        Me.txtAssetNo.Location = New System.Drawing.Point(73, 30)
        Me.txtAssetNo.Name = "txtAssetNo"
        Me.txtAssetNo.Size = New System.Drawing.Size(126, 21)
        Me.txtAssetNo.TabIndex = 0
        '
        'btnInputAssetNo
        '
        Me.btnInputAssetNo.Location = New System.Drawing.Point(205, 31)
        Me.btnInputAssetNo.Name = "btnInputAssetNo"
        Me.btnInputAssetNo.Size = New System.Drawing.Size(18, 20)
        Me.btnInputAssetNo.TabIndex = 65
        Me.btnInputAssetNo.Text = "i"
        '
        'txtShortDesc
        '
        Me.txtShortDesc.Location = New System.Drawing.Point(73, 57)
        Me.txtShortDesc.Name = "txtShortDesc"
        Me.txtShortDesc.Size = New System.Drawing.Size(126, 21)
        Me.txtShortDesc.TabIndex = 64
        '
        'btnInputShortDesc
        '
        Me.btnInputShortDesc.Location = New System.Drawing.Point(205, 58)
        Me.btnInputShortDesc.Name = "btnInputShortDesc"
        Me.btnInputShortDesc.Size = New System.Drawing.Size(18, 20)
        Me.btnInputShortDesc.TabIndex = 65
        Me.btnInputShortDesc.Text = "i"
        '
        'txtLongDesc
        '
        Me.txtLongDesc.Location = New System.Drawing.Point(73, 84)
        Me.txtLongDesc.Multiline = True
        Me.txtLongDesc.Name = "txtLongDesc"
        Me.txtLongDesc.Size = New System.Drawing.Size(150, 46)
        Me.txtLongDesc.TabIndex = 64
        '
        'btnInputLongDesc
        '
        Me.btnInputLongDesc.Location = New System.Drawing.Point(47, 107)
        Me.btnInputLongDesc.Name = "btnInputLongDesc"
        Me.btnInputLongDesc.Size = New System.Drawing.Size(18, 20)
        Me.btnInputLongDesc.TabIndex = 65
        Me.btnInputLongDesc.Text = "i"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(3, 189)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 28)
        Me.Label5.Text = "Critical Factor:"
        '
        'cboCritcalFactor
        '
        Me.cboCritcalFactor.Location = New System.Drawing.Point(73, 194)
        Me.cboCritcalFactor.Name = "cboCritcalFactor"
        Me.cboCritcalFactor.Size = New System.Drawing.Size(150, 22)
        Me.cboCritcalFactor.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(3, 222)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 22)
        Me.Label13.Text = "Cost Center:"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.Location = New System.Drawing.Point(73, 222)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(150, 22)
        Me.cboCostCenter.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label14.Location = New System.Drawing.Point(4, 252)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 28)
        Me.Label14.Text = "Asset Code:"
        '
        'cboAssetCode
        '
        Me.cboAssetCode.Location = New System.Drawing.Point(73, 250)
        Me.cboAssetCode.Name = "cboAssetCode"
        Me.cboAssetCode.Size = New System.Drawing.Size(149, 22)
        Me.cboAssetCode.TabIndex = 14
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label15.Location = New System.Drawing.Point(3, 332)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 28)
        Me.Label15.Text = "Asset" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Group Code:"
        '
        'cboAssetGroupCode
        '
        Me.cboAssetGroupCode.Location = New System.Drawing.Point(89, 338)
        Me.cboAssetGroupCode.Name = "cboAssetGroupCode"
        Me.cboAssetGroupCode.Size = New System.Drawing.Size(134, 22)
        Me.cboAssetGroupCode.TabIndex = 14
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label16.Location = New System.Drawing.Point(3, 366)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 22)
        Me.Label16.Text = "Manufacturer:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cboManufacturer
        '
        Me.cboManufacturer.Location = New System.Drawing.Point(89, 366)
        Me.cboManufacturer.Name = "cboManufacturer"
        Me.cboManufacturer.Size = New System.Drawing.Size(134, 22)
        Me.cboManufacturer.TabIndex = 14
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label17.Location = New System.Drawing.Point(3, 394)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 22)
        Me.Label17.Text = "Model No:"
        '
        'cboModelNo
        '
        Me.cboModelNo.Location = New System.Drawing.Point(89, 394)
        Me.cboModelNo.Name = "cboModelNo"
        Me.cboModelNo.Size = New System.Drawing.Size(134, 22)
        Me.cboModelNo.TabIndex = 14
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label18.Location = New System.Drawing.Point(4, 422)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 22)
        Me.Label18.Text = "Serial No:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label11.Location = New System.Drawing.Point(3, 482)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 20)
        Me.Label11.Text = "Work Group:"
        '
        'cboWorkGroup
        '
        Me.cboWorkGroup.Location = New System.Drawing.Point(88, 482)
        Me.cboWorkGroup.Name = "cboWorkGroup"
        Me.cboWorkGroup.Size = New System.Drawing.Size(133, 22)
        Me.cboWorkGroup.TabIndex = 14
        '
        'txtSerialNo
        '
        Me.txtSerialNo.Location = New System.Drawing.Point(89, 422)
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(110, 21)
        Me.txtSerialNo.TabIndex = 64
        '
        'btnInputSerialNo
        '
        Me.btnInputSerialNo.Location = New System.Drawing.Point(205, 423)
        Me.btnInputSerialNo.Name = "btnInputSerialNo"
        Me.btnInputSerialNo.Size = New System.Drawing.Size(18, 20)
        Me.btnInputSerialNo.TabIndex = 65
        Me.btnInputSerialNo.Text = "i"
        '
        'btnInputLocation
        '
        Me.btnInputLocation.Location = New System.Drawing.Point(205, 280)
        Me.btnInputLocation.Name = "btnInputLocation"
        Me.btnInputLocation.Size = New System.Drawing.Size(18, 20)
        Me.btnInputLocation.TabIndex = 89
        Me.btnInputLocation.Text = "i"
        '
        'btnInputParentAssetNo
        '
        Me.btnInputParentAssetNo.Location = New System.Drawing.Point(205, 307)
        Me.btnInputParentAssetNo.Name = "btnInputParentAssetNo"
        Me.btnInputParentAssetNo.Size = New System.Drawing.Size(18, 20)
        Me.btnInputParentAssetNo.TabIndex = 90
        Me.btnInputParentAssetNo.Text = "i"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(73, 279)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(126, 21)
        Me.txtLocation.TabIndex = 87
        '
        'txtParentAssetNo
        '
        Me.txtParentAssetNo.Location = New System.Drawing.Point(73, 306)
        Me.txtParentAssetNo.Name = "txtParentAssetNo"
        Me.txtParentAssetNo.ReadOnly = True
        Me.txtParentAssetNo.Size = New System.Drawing.Size(126, 21)
        Me.txtParentAssetNo.TabIndex = 88
        '
        'tmrLoadData
        '
        '
        'frmAssetsAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 626)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnInputLocation)
        Me.Controls.Add(Me.btnInputParentAssetNo)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.txtParentAssetNo)
        Me.Controls.Add(Me.btnInputLongDesc)
        Me.Controls.Add(Me.btnInputSerialNo)
        Me.Controls.Add(Me.btnInputShortDesc)
        Me.Controls.Add(Me.btnInputAssetNo)
        Me.Controls.Add(Me.txtLongDesc)
        Me.Controls.Add(Me.txtSerialNo)
        Me.Controls.Add(Me.txtShortDesc)
        Me.Controls.Add(Me.txtAssetNo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.dtpCommissionDate)
        Me.Controls.Add(Me.btnCreateNewRFID)
        Me.Controls.Add(Me.txtRFIDNo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboModelNo)
        Me.Controls.Add(Me.cboManufacturer)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.cboCritcalFactor)
        Me.Controls.Add(Me.cboAssetGroupCode)
        Me.Controls.Add(Me.cboWorkGroup)
        Me.Controls.Add(Me.cboAssetCode)
        Me.Controls.Add(Me.cboWorkArea)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.pbExit)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmAssetsAdd"
        Me.Text = "frmAssetEdit"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRFIDNo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreateNewRFID As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboWorkArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpCommissionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAssetNo As System.Windows.Forms.TextBox
    Friend WithEvents btnInputAssetNo As System.Windows.Forms.Button
    Friend WithEvents txtShortDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnInputShortDesc As System.Windows.Forms.Button
    Friend WithEvents txtLongDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnInputLongDesc As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboCritcalFactor As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboAssetCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboAssetGroupCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboManufacturer As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboModelNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboWorkGroup As System.Windows.Forms.ComboBox
    Friend WithEvents txtSerialNo As System.Windows.Forms.TextBox
    Friend WithEvents btnInputSerialNo As System.Windows.Forms.Button
    Friend WithEvents btnInputLocation As System.Windows.Forms.Button
    Friend WithEvents btnInputParentAssetNo As System.Windows.Forms.Button
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtParentAssetNo As System.Windows.Forms.TextBox
    Friend WithEvents tmrLoadData As System.Windows.Forms.Timer
End Class
