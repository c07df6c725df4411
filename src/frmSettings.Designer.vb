<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tabControlMain = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.txtCurrentNBRRef = New System.Windows.Forms.TextBox
        Me.txtPrefixNBRRef = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDefaultSiteID = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDefaultEntity = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboDevice = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.tabRFID = New System.Windows.Forms.TabPage
        Me.cboRFIDTransmitPower = New System.Windows.Forms.ComboBox
        Me.chkRFIDEnableAssignTag = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRFIDIPAddress = New System.Windows.Forms.TextBox
        Me.txtRFIDIgnoreTag = New System.Windows.Forms.TextBox
        Me.txtRFIDPort = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.portLabel = New System.Windows.Forms.Label
        Me.readerIPLabel = New System.Windows.Forms.Label
        Me.tabSQLServer = New System.Windows.Forms.TabPage
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnDBTestConnection = New System.Windows.Forms.Button
        Me.btnInputDBPort = New System.Windows.Forms.Button
        Me.txtDBPort = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnInputDBPassword = New System.Windows.Forms.Button
        Me.txtDBPassword = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnInputDBUsername = New System.Windows.Forms.Button
        Me.txtDBUsername = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnInputDBName = New System.Windows.Forms.Button
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnInputDBServer = New System.Windows.Forms.Button
        Me.txtDBServerIP = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.tabSQLQuery = New System.Windows.Forms.TabPage
        Me.lblSQLQueryStatus = New System.Windows.Forms.Label
        Me.lblSQLQueryTotalRecord = New System.Windows.Forms.Label
        Me.btnExecSQLQuery = New System.Windows.Forms.Button
        Me.gvSQLQueryTest = New System.Windows.Forms.DataGrid
        Me.txtSQLQuery = New System.Windows.Forms.TextBox
        Me.tabExportFolder = New System.Windows.Forms.TabPage
        Me.lblExportStatus = New System.Windows.Forms.Label
        Me.btnExportTest = New System.Windows.Forms.Button
        Me.txtExportPassword = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtExportUsername = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtExportDomain = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtExportUNCPath = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tabExportFolder2 = New System.Windows.Forms.TabPage
        Me.lblExportContStatus = New System.Windows.Forms.Label
        Me.btnExportContTest = New System.Windows.Forms.Button
        Me.txtExportFolderStocktake = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtExportFolderReceipt = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtExportFolderLoadRic = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.tabControlMain.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabRFID.SuspendLayout()
        Me.tabSQLServer.SuspendLayout()
        Me.tabSQLQuery.SuspendLayout()
        Me.tabExportFolder.SuspendLayout()
        Me.tabExportFolder2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(123, 217)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(114, 20)
        Me.btnSave.TabIndex = 41
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(4, 217)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(114, 20)
        Me.btnCancel.TabIndex = 40
        Me.btnCancel.Text = "Cancel"
        '
        'tabControlMain
        '
        Me.tabControlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControlMain.Controls.Add(Me.tabGeneral)
        Me.tabControlMain.Controls.Add(Me.tabRFID)
        Me.tabControlMain.Controls.Add(Me.tabSQLServer)
        Me.tabControlMain.Controls.Add(Me.tabSQLQuery)
        Me.tabControlMain.Controls.Add(Me.tabExportFolder)
        Me.tabControlMain.Controls.Add(Me.tabExportFolder2)
        Me.tabControlMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tabControlMain.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.tabControlMain.Location = New System.Drawing.Point(4, 3)
        Me.tabControlMain.Name = "tabControlMain"
        Me.tabControlMain.SelectedIndex = 0
        Me.tabControlMain.Size = New System.Drawing.Size(233, 208)
        Me.tabControlMain.TabIndex = 57
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.txtCurrentNBRRef)
        Me.tabGeneral.Controls.Add(Me.txtPrefixNBRRef)
        Me.tabGeneral.Controls.Add(Me.Label5)
        Me.tabGeneral.Controls.Add(Me.txtDefaultSiteID)
        Me.tabGeneral.Controls.Add(Me.Label7)
        Me.tabGeneral.Controls.Add(Me.Label4)
        Me.tabGeneral.Controls.Add(Me.txtDefaultEntity)
        Me.tabGeneral.Controls.Add(Me.Label2)
        Me.tabGeneral.Controls.Add(Me.cboDevice)
        Me.tabGeneral.Controls.Add(Me.Label1)
        Me.tabGeneral.Controls.Add(Me.Label6)
        Me.tabGeneral.Controls.Add(Me.PictureBox2)
        Me.tabGeneral.Location = New System.Drawing.Point(0, 0)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(233, 183)
        Me.tabGeneral.Text = "General"
        '
        'txtCurrentNBRRef
        '
        Me.txtCurrentNBRRef.Location = New System.Drawing.Point(111, 122)
        Me.txtCurrentNBRRef.Name = "txtCurrentNBRRef"
        Me.txtCurrentNBRRef.Size = New System.Drawing.Size(116, 21)
        Me.txtCurrentNBRRef.TabIndex = 60
        Me.txtCurrentNBRRef.Text = "000001"
        '
        'txtPrefixNBRRef
        '
        Me.txtPrefixNBRRef.Location = New System.Drawing.Point(111, 85)
        Me.txtPrefixNBRRef.Name = "txtPrefixNBRRef"
        Me.txtPrefixNBRRef.Size = New System.Drawing.Size(116, 21)
        Me.txtPrefixNBRRef.TabIndex = 59
        Me.txtPrefixNBRRef.Text = "1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 20)
        Me.Label5.Text = "Current NBR Ref:"
        '
        'txtDefaultSiteID
        '
        Me.txtDefaultSiteID.Location = New System.Drawing.Point(111, 58)
        Me.txtDefaultSiteID.Name = "txtDefaultSiteID"
        Me.txtDefaultSiteID.Size = New System.Drawing.Size(116, 21)
        Me.txtDefaultSiteID.TabIndex = 57
        Me.txtDefaultSiteID.Text = "DRAVITEC"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(13, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 20)
        Me.Label7.Text = "(Device ID)"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 20)
        Me.Label4.Text = "Prefix NBR Ref:"
        '
        'txtDefaultEntity
        '
        Me.txtDefaultEntity.Location = New System.Drawing.Point(111, 31)
        Me.txtDefaultEntity.Name = "txtDefaultEntity"
        Me.txtDefaultEntity.Size = New System.Drawing.Size(116, 21)
        Me.txtDefaultEntity.TabIndex = 58
        Me.txtDefaultEntity.Text = "DRAVITEC"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 20)
        Me.Label2.Text = "Default SiteID:"
        '
        'cboDevice
        '
        Me.cboDevice.Items.Add("Motorola")
        Me.cboDevice.Location = New System.Drawing.Point(111, 3)
        Me.cboDevice.Name = "cboDevice"
        Me.cboDevice.Size = New System.Drawing.Size(116, 22)
        Me.cboDevice.TabIndex = 56
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 20)
        Me.Label1.Text = "Default Entity:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(7, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 20)
        Me.Label6.Text = "Device Model:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(233, 183)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'tabRFID
        '
        Me.tabRFID.Controls.Add(Me.cboRFIDTransmitPower)
        Me.tabRFID.Controls.Add(Me.chkRFIDEnableAssignTag)
        Me.tabRFID.Controls.Add(Me.Label8)
        Me.tabRFID.Controls.Add(Me.txtRFIDIPAddress)
        Me.tabRFID.Controls.Add(Me.txtRFIDIgnoreTag)
        Me.tabRFID.Controls.Add(Me.txtRFIDPort)
        Me.tabRFID.Controls.Add(Me.Label9)
        Me.tabRFID.Controls.Add(Me.portLabel)
        Me.tabRFID.Controls.Add(Me.readerIPLabel)
        Me.tabRFID.Location = New System.Drawing.Point(0, 0)
        Me.tabRFID.Name = "tabRFID"
        Me.tabRFID.Size = New System.Drawing.Size(225, 181)
        Me.tabRFID.Text = "RFID"
        '
        'cboRFIDTransmitPower
        '
        Me.cboRFIDTransmitPower.Location = New System.Drawing.Point(92, 58)
        Me.cboRFIDTransmitPower.Name = "cboRFIDTransmitPower"
        Me.cboRFIDTransmitPower.Size = New System.Drawing.Size(127, 22)
        Me.cboRFIDTransmitPower.TabIndex = 14
        '
        'chkRFIDEnableAssignTag
        '
        Me.chkRFIDEnableAssignTag.Location = New System.Drawing.Point(87, 115)
        Me.chkRFIDEnableAssignTag.Name = "chkRFIDEnableAssignTag"
        Me.chkRFIDEnableAssignTag.Size = New System.Drawing.Size(139, 20)
        Me.chkRFIDEnableAssignTag.TabIndex = 9
        Me.chkRFIDEnableAssignTag.Text = "Enable Assign Tag"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.Text = "Ignore Tag:"
        '
        'txtRFIDIPAddress
        '
        Me.txtRFIDIPAddress.Location = New System.Drawing.Point(92, 3)
        Me.txtRFIDIPAddress.Name = "txtRFIDIPAddress"
        Me.txtRFIDIPAddress.Size = New System.Drawing.Size(127, 21)
        Me.txtRFIDIPAddress.TabIndex = 5
        '
        'txtRFIDIgnoreTag
        '
        Me.txtRFIDIgnoreTag.Location = New System.Drawing.Point(92, 88)
        Me.txtRFIDIgnoreTag.Name = "txtRFIDIgnoreTag"
        Me.txtRFIDIgnoreTag.Size = New System.Drawing.Size(127, 21)
        Me.txtRFIDIgnoreTag.TabIndex = 6
        '
        'txtRFIDPort
        '
        Me.txtRFIDPort.Location = New System.Drawing.Point(92, 30)
        Me.txtRFIDPort.Name = "txtRFIDPort"
        Me.txtRFIDPort.Size = New System.Drawing.Size(127, 21)
        Me.txtRFIDPort.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 30)
        Me.Label9.Text = "Transmit Power (dBm):"
        '
        'portLabel
        '
        Me.portLabel.Location = New System.Drawing.Point(7, 32)
        Me.portLabel.Name = "portLabel"
        Me.portLabel.Size = New System.Drawing.Size(35, 13)
        Me.portLabel.Text = "Port:"
        '
        'readerIPLabel
        '
        Me.readerIPLabel.Location = New System.Drawing.Point(7, 4)
        Me.readerIPLabel.Name = "readerIPLabel"
        Me.readerIPLabel.Size = New System.Drawing.Size(58, 13)
        Me.readerIPLabel.Text = "Reader IP:"
        '
        'tabSQLServer
        '
        Me.tabSQLServer.Controls.Add(Me.lblStatus)
        Me.tabSQLServer.Controls.Add(Me.btnDBTestConnection)
        Me.tabSQLServer.Controls.Add(Me.btnInputDBPort)
        Me.tabSQLServer.Controls.Add(Me.txtDBPort)
        Me.tabSQLServer.Controls.Add(Me.Label10)
        Me.tabSQLServer.Controls.Add(Me.btnInputDBPassword)
        Me.tabSQLServer.Controls.Add(Me.txtDBPassword)
        Me.tabSQLServer.Controls.Add(Me.Label11)
        Me.tabSQLServer.Controls.Add(Me.btnInputDBUsername)
        Me.tabSQLServer.Controls.Add(Me.txtDBUsername)
        Me.tabSQLServer.Controls.Add(Me.Label12)
        Me.tabSQLServer.Controls.Add(Me.btnInputDBName)
        Me.tabSQLServer.Controls.Add(Me.txtDBName)
        Me.tabSQLServer.Controls.Add(Me.Label13)
        Me.tabSQLServer.Controls.Add(Me.btnInputDBServer)
        Me.tabSQLServer.Controls.Add(Me.txtDBServerIP)
        Me.tabSQLServer.Controls.Add(Me.Label14)
        Me.tabSQLServer.Location = New System.Drawing.Point(0, 0)
        Me.tabSQLServer.Name = "tabSQLServer"
        Me.tabSQLServer.Size = New System.Drawing.Size(225, 181)
        Me.tabSQLServer.Text = "SQL Server"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(76, 162)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(95, 18)
        Me.lblStatus.Text = "Please wait..."
        Me.lblStatus.Visible = False
        '
        'btnDBTestConnection
        '
        Me.btnDBTestConnection.Location = New System.Drawing.Point(76, 139)
        Me.btnDBTestConnection.Name = "btnDBTestConnection"
        Me.btnDBTestConnection.Size = New System.Drawing.Size(113, 20)
        Me.btnDBTestConnection.TabIndex = 109
        Me.btnDBTestConnection.Text = "Test"
        '
        'btnInputDBPort
        '
        Me.btnInputDBPort.Location = New System.Drawing.Point(212, 31)
        Me.btnInputDBPort.Name = "btnInputDBPort"
        Me.btnInputDBPort.Size = New System.Drawing.Size(18, 20)
        Me.btnInputDBPort.TabIndex = 103
        Me.btnInputDBPort.Text = "i"
        '
        'txtDBPort
        '
        Me.txtDBPort.Location = New System.Drawing.Point(76, 31)
        Me.txtDBPort.Name = "txtDBPort"
        Me.txtDBPort.Size = New System.Drawing.Size(130, 21)
        Me.txtDBPort.TabIndex = 102
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(7, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 20)
        Me.Label10.Text = "Port:"
        '
        'btnInputDBPassword
        '
        Me.btnInputDBPassword.Location = New System.Drawing.Point(212, 112)
        Me.btnInputDBPassword.Name = "btnInputDBPassword"
        Me.btnInputDBPassword.Size = New System.Drawing.Size(18, 20)
        Me.btnInputDBPassword.TabIndex = 101
        Me.btnInputDBPassword.Text = "i"
        '
        'txtDBPassword
        '
        Me.txtDBPassword.Location = New System.Drawing.Point(76, 112)
        Me.txtDBPassword.Name = "txtDBPassword"
        Me.txtDBPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtDBPassword.Size = New System.Drawing.Size(130, 21)
        Me.txtDBPassword.TabIndex = 100
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(7, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 20)
        Me.Label11.Text = "Password:"
        '
        'btnInputDBUsername
        '
        Me.btnInputDBUsername.Location = New System.Drawing.Point(212, 85)
        Me.btnInputDBUsername.Name = "btnInputDBUsername"
        Me.btnInputDBUsername.Size = New System.Drawing.Size(18, 20)
        Me.btnInputDBUsername.TabIndex = 99
        Me.btnInputDBUsername.Text = "i"
        '
        'txtDBUsername
        '
        Me.txtDBUsername.Location = New System.Drawing.Point(76, 85)
        Me.txtDBUsername.Name = "txtDBUsername"
        Me.txtDBUsername.Size = New System.Drawing.Size(130, 21)
        Me.txtDBUsername.TabIndex = 98
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(7, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 20)
        Me.Label12.Text = "Username:"
        '
        'btnInputDBName
        '
        Me.btnInputDBName.Location = New System.Drawing.Point(212, 58)
        Me.btnInputDBName.Name = "btnInputDBName"
        Me.btnInputDBName.Size = New System.Drawing.Size(18, 20)
        Me.btnInputDBName.TabIndex = 97
        Me.btnInputDBName.Text = "i"
        '
        'txtDBName
        '
        Me.txtDBName.Location = New System.Drawing.Point(76, 58)
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.Size = New System.Drawing.Size(130, 21)
        Me.txtDBName.TabIndex = 96
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(7, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 20)
        Me.Label13.Text = "DB Name:"
        '
        'btnInputDBServer
        '
        Me.btnInputDBServer.Location = New System.Drawing.Point(212, 4)
        Me.btnInputDBServer.Name = "btnInputDBServer"
        Me.btnInputDBServer.Size = New System.Drawing.Size(18, 20)
        Me.btnInputDBServer.TabIndex = 95
        Me.btnInputDBServer.Text = "i"
        '
        'txtDBServerIP
        '
        Me.txtDBServerIP.Location = New System.Drawing.Point(76, 4)
        Me.txtDBServerIP.Name = "txtDBServerIP"
        Me.txtDBServerIP.Size = New System.Drawing.Size(130, 21)
        Me.txtDBServerIP.TabIndex = 94
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(7, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 20)
        Me.Label14.Text = "Server IP:"
        '
        'tabSQLQuery
        '
        Me.tabSQLQuery.Controls.Add(Me.lblSQLQueryStatus)
        Me.tabSQLQuery.Controls.Add(Me.lblSQLQueryTotalRecord)
        Me.tabSQLQuery.Controls.Add(Me.btnExecSQLQuery)
        Me.tabSQLQuery.Controls.Add(Me.gvSQLQueryTest)
        Me.tabSQLQuery.Controls.Add(Me.txtSQLQuery)
        Me.tabSQLQuery.Location = New System.Drawing.Point(0, 0)
        Me.tabSQLQuery.Name = "tabSQLQuery"
        Me.tabSQLQuery.Size = New System.Drawing.Size(225, 181)
        Me.tabSQLQuery.Text = "SQL Query"
        '
        'lblSQLQueryStatus
        '
        Me.lblSQLQueryStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSQLQueryStatus.ForeColor = System.Drawing.Color.Red
        Me.lblSQLQueryStatus.Location = New System.Drawing.Point(85, 61)
        Me.lblSQLQueryStatus.Name = "lblSQLQueryStatus"
        Me.lblSQLQueryStatus.Size = New System.Drawing.Size(86, 18)
        Me.lblSQLQueryStatus.Text = "Please wait..."
        Me.lblSQLQueryStatus.Visible = False
        '
        'lblSQLQueryTotalRecord
        '
        Me.lblSQLQueryTotalRecord.ForeColor = System.Drawing.Color.Red
        Me.lblSQLQueryTotalRecord.Location = New System.Drawing.Point(174, 60)
        Me.lblSQLQueryTotalRecord.Name = "lblSQLQueryTotalRecord"
        Me.lblSQLQueryTotalRecord.Size = New System.Drawing.Size(52, 20)
        Me.lblSQLQueryTotalRecord.Text = "0"
        Me.lblSQLQueryTotalRecord.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnExecSQLQuery
        '
        Me.btnExecSQLQuery.Location = New System.Drawing.Point(8, 60)
        Me.btnExecSQLQuery.Name = "btnExecSQLQuery"
        Me.btnExecSQLQuery.Size = New System.Drawing.Size(72, 20)
        Me.btnExecSQLQuery.TabIndex = 2
        Me.btnExecSQLQuery.Text = "Execute"
        '
        'gvSQLQueryTest
        '
        Me.gvSQLQueryTest.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.gvSQLQueryTest.Location = New System.Drawing.Point(7, 86)
        Me.gvSQLQueryTest.Name = "gvSQLQueryTest"
        Me.gvSQLQueryTest.Size = New System.Drawing.Size(219, 94)
        Me.gvSQLQueryTest.TabIndex = 1
        '
        'txtSQLQuery
        '
        Me.txtSQLQuery.Location = New System.Drawing.Point(8, 8)
        Me.txtSQLQuery.Multiline = True
        Me.txtSQLQuery.Name = "txtSQLQuery"
        Me.txtSQLQuery.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSQLQuery.Size = New System.Drawing.Size(218, 45)
        Me.txtSQLQuery.TabIndex = 0
        '
        'tabExportFolder
        '
        Me.tabExportFolder.Controls.Add(Me.lblExportStatus)
        Me.tabExportFolder.Controls.Add(Me.btnExportTest)
        Me.tabExportFolder.Controls.Add(Me.txtExportPassword)
        Me.tabExportFolder.Controls.Add(Me.Label18)
        Me.tabExportFolder.Controls.Add(Me.txtExportUsername)
        Me.tabExportFolder.Controls.Add(Me.Label17)
        Me.tabExportFolder.Controls.Add(Me.txtExportDomain)
        Me.tabExportFolder.Controls.Add(Me.Label15)
        Me.tabExportFolder.Controls.Add(Me.txtExportUNCPath)
        Me.tabExportFolder.Controls.Add(Me.Label16)
        Me.tabExportFolder.Location = New System.Drawing.Point(0, 0)
        Me.tabExportFolder.Name = "tabExportFolder"
        Me.tabExportFolder.Size = New System.Drawing.Size(233, 183)
        Me.tabExportFolder.Text = "Export Folder"
        '
        'lblExportStatus
        '
        Me.lblExportStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblExportStatus.ForeColor = System.Drawing.Color.Red
        Me.lblExportStatus.Location = New System.Drawing.Point(74, 161)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(95, 18)
        Me.lblExportStatus.Text = "Please wait..."
        Me.lblExportStatus.Visible = False
        '
        'btnExportTest
        '
        Me.btnExportTest.Location = New System.Drawing.Point(74, 138)
        Me.btnExportTest.Name = "btnExportTest"
        Me.btnExportTest.Size = New System.Drawing.Size(113, 20)
        Me.btnExportTest.TabIndex = 117
        Me.btnExportTest.Text = "Test"
        '
        'txtExportPassword
        '
        Me.txtExportPassword.Location = New System.Drawing.Point(74, 84)
        Me.txtExportPassword.Name = "txtExportPassword"
        Me.txtExportPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtExportPassword.Size = New System.Drawing.Size(152, 21)
        Me.txtExportPassword.TabIndex = 115
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(5, 85)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 20)
        Me.Label18.Text = "Password:"
        '
        'txtExportUsername
        '
        Me.txtExportUsername.Location = New System.Drawing.Point(74, 57)
        Me.txtExportUsername.Name = "txtExportUsername"
        Me.txtExportUsername.Size = New System.Drawing.Size(152, 21)
        Me.txtExportUsername.TabIndex = 115
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(5, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 20)
        Me.Label17.Text = "Username:"
        '
        'txtExportDomain
        '
        Me.txtExportDomain.Location = New System.Drawing.Point(74, 30)
        Me.txtExportDomain.Name = "txtExportDomain"
        Me.txtExportDomain.Size = New System.Drawing.Size(152, 21)
        Me.txtExportDomain.TabIndex = 115
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(5, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 20)
        Me.Label15.Text = "Domain:"
        '
        'txtExportUNCPath
        '
        Me.txtExportUNCPath.Location = New System.Drawing.Point(74, 3)
        Me.txtExportUNCPath.Name = "txtExportUNCPath"
        Me.txtExportUNCPath.Size = New System.Drawing.Size(152, 21)
        Me.txtExportUNCPath.TabIndex = 113
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(5, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 20)
        Me.Label16.Text = "UNC Path:"
        '
        'tabExportFolder2
        '
        Me.tabExportFolder2.Controls.Add(Me.lblExportContStatus)
        Me.tabExportFolder2.Controls.Add(Me.btnExportContTest)
        Me.tabExportFolder2.Controls.Add(Me.txtExportFolderStocktake)
        Me.tabExportFolder2.Controls.Add(Me.Label19)
        Me.tabExportFolder2.Controls.Add(Me.txtExportFolderReceipt)
        Me.tabExportFolder2.Controls.Add(Me.Label20)
        Me.tabExportFolder2.Controls.Add(Me.txtExportFolderLoadRic)
        Me.tabExportFolder2.Controls.Add(Me.Label21)
        Me.tabExportFolder2.Location = New System.Drawing.Point(0, 0)
        Me.tabExportFolder2.Name = "tabExportFolder2"
        Me.tabExportFolder2.Size = New System.Drawing.Size(233, 183)
        Me.tabExportFolder2.Text = "Export Folder Cont"
        '
        'lblExportContStatus
        '
        Me.lblExportContStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblExportContStatus.ForeColor = System.Drawing.Color.Red
        Me.lblExportContStatus.Location = New System.Drawing.Point(74, 107)
        Me.lblExportContStatus.Name = "lblExportContStatus"
        Me.lblExportContStatus.Size = New System.Drawing.Size(95, 18)
        Me.lblExportContStatus.Text = "Please wait..."
        Me.lblExportContStatus.Visible = False
        '
        'btnExportContTest
        '
        Me.btnExportContTest.Location = New System.Drawing.Point(74, 84)
        Me.btnExportContTest.Name = "btnExportContTest"
        Me.btnExportContTest.Size = New System.Drawing.Size(113, 20)
        Me.btnExportContTest.TabIndex = 134
        Me.btnExportContTest.Text = "Test"
        '
        'txtExportFolderStocktake
        '
        Me.txtExportFolderStocktake.Location = New System.Drawing.Point(74, 57)
        Me.txtExportFolderStocktake.Name = "txtExportFolderStocktake"
        Me.txtExportFolderStocktake.Size = New System.Drawing.Size(152, 21)
        Me.txtExportFolderStocktake.TabIndex = 125
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(5, 58)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 20)
        Me.Label19.Text = "Stocktake:"
        '
        'txtExportFolderReceipt
        '
        Me.txtExportFolderReceipt.Location = New System.Drawing.Point(74, 30)
        Me.txtExportFolderReceipt.Name = "txtExportFolderReceipt"
        Me.txtExportFolderReceipt.Size = New System.Drawing.Size(152, 21)
        Me.txtExportFolderReceipt.TabIndex = 123
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(5, 31)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 20)
        Me.Label20.Text = "Receipt:"
        '
        'txtExportFolderLoadRic
        '
        Me.txtExportFolderLoadRic.Location = New System.Drawing.Point(74, 3)
        Me.txtExportFolderLoadRic.Name = "txtExportFolderLoadRic"
        Me.txtExportFolderLoadRic.Size = New System.Drawing.Size(152, 21)
        Me.txtExportFolderLoadRic.TabIndex = 121
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(5, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 20)
        Me.Label21.Text = "LoadRIC:"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.tabControlMain)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmSettings"
        Me.Text = "Scan Items"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabControlMain.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabRFID.ResumeLayout(False)
        Me.tabSQLServer.ResumeLayout(False)
        Me.tabSQLQuery.ResumeLayout(False)
        Me.tabExportFolder.ResumeLayout(False)
        Me.tabExportFolder2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents txtCurrentNBRRef As System.Windows.Forms.TextBox
    Friend WithEvents txtPrefixNBRRef As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultSiteID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultEntity As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDevice As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tabRFID As System.Windows.Forms.TabPage
    Private WithEvents txtRFIDIPAddress As System.Windows.Forms.TextBox
    Private WithEvents txtRFIDPort As System.Windows.Forms.TextBox
    Private WithEvents portLabel As System.Windows.Forms.Label
    Private WithEvents readerIPLabel As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents txtRFIDIgnoreTag As System.Windows.Forms.TextBox
    Friend WithEvents chkRFIDEnableAssignTag As System.Windows.Forms.CheckBox
    Friend WithEvents cboRFIDTransmitPower As System.Windows.Forms.ComboBox
    Private WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tabSQLServer As System.Windows.Forms.TabPage
    Friend WithEvents btnInputDBPort As System.Windows.Forms.Button
    Friend WithEvents txtDBPort As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnInputDBPassword As System.Windows.Forms.Button
    Friend WithEvents txtDBPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnInputDBUsername As System.Windows.Forms.Button
    Friend WithEvents txtDBUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnInputDBName As System.Windows.Forms.Button
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnInputDBServer As System.Windows.Forms.Button
    Friend WithEvents txtDBServerIP As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnDBTestConnection As System.Windows.Forms.Button
    Friend WithEvents tabSQLQuery As System.Windows.Forms.TabPage
    Friend WithEvents gvSQLQueryTest As System.Windows.Forms.DataGrid
    Friend WithEvents txtSQLQuery As System.Windows.Forms.TextBox
    Friend WithEvents btnExecSQLQuery As System.Windows.Forms.Button
    Friend WithEvents lblSQLQueryTotalRecord As System.Windows.Forms.Label
    Friend WithEvents lblSQLQueryStatus As System.Windows.Forms.Label
    Friend WithEvents tabExportFolder As System.Windows.Forms.TabPage
    Friend WithEvents lblExportStatus As System.Windows.Forms.Label
    Friend WithEvents btnExportTest As System.Windows.Forms.Button
    Friend WithEvents txtExportDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtExportUNCPath As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtExportPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtExportUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tabExportFolder2 As System.Windows.Forms.TabPage
    Friend WithEvents txtExportFolderStocktake As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtExportFolderReceipt As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtExportFolderLoadRic As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblExportContStatus As System.Windows.Forms.Label
    Friend WithEvents btnExportContTest As System.Windows.Forms.Button
End Class
