<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventoryControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventoryControl))
        Me.tabControlMain = New System.Windows.Forms.TabControl
        Me.tabItems = New System.Windows.Forms.TabPage
        Me.lblItemCode = New System.Windows.Forms.Label
        Me.btnSearchItemCode = New System.Windows.Forms.PictureBox
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtIssueQty = New System.Windows.Forms.TextBox
        Me.lblItemDesc = New System.Windows.Forms.Label
        Me.lblScannedQty = New System.Windows.Forms.Label
        Me.lblQtyOnhand = New System.Windows.Forms.Label
        Me.lblBinLocation = New System.Windows.Forms.Label
        Me.lblRoomID = New System.Windows.Forms.Label
        Me.lblSiteID = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.tabAccount = New System.Windows.Forms.TabPage
        Me.btnInputProject = New System.Windows.Forms.Button
        Me.btnInputFund = New System.Windows.Forms.Button
        Me.btnInputAccount = New System.Windows.Forms.Button
        Me.btnInputCostCentre = New System.Windows.Forms.Button
        Me.blbAddItemStatus = New System.Windows.Forms.Label
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.txtRefNBR = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFund = New System.Windows.Forms.TextBox
        Me.txtProject = New System.Windows.Forms.TextBox
        Me.txtEntity = New System.Windows.Forms.TextBox
        Me.txtAccount = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtCostCentre = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pbExit = New System.Windows.Forms.PictureBox
        Me.tabControlMain.SuspendLayout()
        Me.tabItems.SuspendLayout()
        Me.tabAccount.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControlMain
        '
        Me.tabControlMain.Controls.Add(Me.tabItems)
        Me.tabControlMain.Controls.Add(Me.tabAccount)
        Me.tabControlMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tabControlMain.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.tabControlMain.Location = New System.Drawing.Point(0, 26)
        Me.tabControlMain.Name = "tabControlMain"
        Me.tabControlMain.SelectedIndex = 0
        Me.tabControlMain.Size = New System.Drawing.Size(237, 214)
        Me.tabControlMain.TabIndex = 4
        '
        'tabItems
        '
        Me.tabItems.Controls.Add(Me.lblItemCode)
        Me.tabItems.Controls.Add(Me.btnSearchItemCode)
        Me.tabItems.Controls.Add(Me.txtItemCode)
        Me.tabItems.Controls.Add(Me.Label9)
        Me.tabItems.Controls.Add(Me.Label5)
        Me.tabItems.Controls.Add(Me.txtIssueQty)
        Me.tabItems.Controls.Add(Me.lblItemDesc)
        Me.tabItems.Controls.Add(Me.lblScannedQty)
        Me.tabItems.Controls.Add(Me.lblQtyOnhand)
        Me.tabItems.Controls.Add(Me.lblBinLocation)
        Me.tabItems.Controls.Add(Me.lblRoomID)
        Me.tabItems.Controls.Add(Me.lblSiteID)
        Me.tabItems.Controls.Add(Me.Label10)
        Me.tabItems.Controls.Add(Me.Label3)
        Me.tabItems.Controls.Add(Me.Label7)
        Me.tabItems.Controls.Add(Me.Label8)
        Me.tabItems.Location = New System.Drawing.Point(0, 0)
        Me.tabItems.Name = "tabItems"
        Me.tabItems.Size = New System.Drawing.Size(237, 187)
        Me.tabItems.Text = "Items"
        '
        'lblItemCode
        '
        Me.lblItemCode.Location = New System.Drawing.Point(129, 1)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.Size = New System.Drawing.Size(103, 20)
        Me.lblItemCode.Visible = False
        '
        'btnSearchItemCode
        '
        Me.btnSearchItemCode.Image = CType(resources.GetObject("btnSearchItemCode.Image"), System.Drawing.Image)
        Me.btnSearchItemCode.Location = New System.Drawing.Point(192, 25)
        Me.btnSearchItemCode.Name = "btnSearchItemCode"
        Me.btnSearchItemCode.Size = New System.Drawing.Size(26, 24)
        Me.btnSearchItemCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.SystemColors.Info
        Me.txtItemCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtItemCode.Location = New System.Drawing.Point(8, 28)
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(178, 21)
        Me.txtItemCode.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label9.Location = New System.Drawing.Point(8, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 20)
        Me.Label9.Text = "Item Barcode:"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label5.Location = New System.Drawing.Point(8, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 20)
        Me.Label5.Text = "Bin Location:"
        '
        'txtIssueQty
        '
        Me.txtIssueQty.ForeColor = System.Drawing.Color.Red
        Me.txtIssueQty.Location = New System.Drawing.Point(90, 137)
        Me.txtIssueQty.Name = "txtIssueQty"
        Me.txtIssueQty.Size = New System.Drawing.Size(140, 21)
        Me.txtIssueQty.TabIndex = 3
        Me.txtIssueQty.Text = "0"
        '
        'lblItemDesc
        '
        Me.lblItemDesc.Location = New System.Drawing.Point(49, 55)
        Me.lblItemDesc.Name = "lblItemDesc"
        Me.lblItemDesc.Size = New System.Drawing.Size(181, 35)
        Me.lblItemDesc.Text = "Unknown"
        '
        'lblScannedQty
        '
        Me.lblScannedQty.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblScannedQty.Location = New System.Drawing.Point(8, 138)
        Me.lblScannedQty.Name = "lblScannedQty"
        Me.lblScannedQty.Size = New System.Drawing.Size(66, 20)
        Me.lblScannedQty.Text = "Issue Qty:"
        '
        'lblQtyOnhand
        '
        Me.lblQtyOnhand.Location = New System.Drawing.Point(90, 114)
        Me.lblQtyOnhand.Name = "lblQtyOnhand"
        Me.lblQtyOnhand.Size = New System.Drawing.Size(140, 20)
        '
        'lblBinLocation
        '
        Me.lblBinLocation.Location = New System.Drawing.Point(90, 90)
        Me.lblBinLocation.Name = "lblBinLocation"
        Me.lblBinLocation.Size = New System.Drawing.Size(140, 20)
        '
        'lblRoomID
        '
        Me.lblRoomID.Location = New System.Drawing.Point(90, 190)
        Me.lblRoomID.Name = "lblRoomID"
        Me.lblRoomID.Size = New System.Drawing.Size(128, 20)
        '
        'lblSiteID
        '
        Me.lblSiteID.Location = New System.Drawing.Point(90, 165)
        Me.lblSiteID.Name = "lblSiteID"
        Me.lblSiteID.Size = New System.Drawing.Size(140, 20)
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label10.Location = New System.Drawing.Point(8, 114)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 20)
        Me.Label10.Text = "Qty On hand:"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(8, 190)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 20)
        Me.Label3.Text = "Room ID:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label7.Location = New System.Drawing.Point(8, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 20)
        Me.Label7.Text = "Desc:"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label8.Location = New System.Drawing.Point(8, 165)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 20)
        Me.Label8.Text = "Site ID:"
        '
        'tabAccount
        '
        Me.tabAccount.Controls.Add(Me.btnInputProject)
        Me.tabAccount.Controls.Add(Me.btnInputFund)
        Me.tabAccount.Controls.Add(Me.btnInputAccount)
        Me.tabAccount.Controls.Add(Me.btnInputCostCentre)
        Me.tabAccount.Controls.Add(Me.blbAddItemStatus)
        Me.tabAccount.Controls.Add(Me.btnAddItem)
        Me.tabAccount.Controls.Add(Me.txtRefNBR)
        Me.tabAccount.Controls.Add(Me.Label6)
        Me.tabAccount.Controls.Add(Me.txtFund)
        Me.tabAccount.Controls.Add(Me.txtProject)
        Me.tabAccount.Controls.Add(Me.txtEntity)
        Me.tabAccount.Controls.Add(Me.txtAccount)
        Me.tabAccount.Controls.Add(Me.Label11)
        Me.tabAccount.Controls.Add(Me.txtCostCentre)
        Me.tabAccount.Controls.Add(Me.Label13)
        Me.tabAccount.Controls.Add(Me.Label4)
        Me.tabAccount.Controls.Add(Me.Label14)
        Me.tabAccount.Controls.Add(Me.Label15)
        Me.tabAccount.Location = New System.Drawing.Point(0, 0)
        Me.tabAccount.Name = "tabAccount"
        Me.tabAccount.Size = New System.Drawing.Size(229, 185)
        Me.tabAccount.Text = "Account"
        '
        'btnInputProject
        '
        Me.btnInputProject.Location = New System.Drawing.Point(216, 113)
        Me.btnInputProject.Name = "btnInputProject"
        Me.btnInputProject.Size = New System.Drawing.Size(18, 20)
        Me.btnInputProject.TabIndex = 21
        Me.btnInputProject.Text = "i"
        '
        'btnInputFund
        '
        Me.btnInputFund.Location = New System.Drawing.Point(216, 85)
        Me.btnInputFund.Name = "btnInputFund"
        Me.btnInputFund.Size = New System.Drawing.Size(18, 20)
        Me.btnInputFund.TabIndex = 21
        Me.btnInputFund.Text = "i"
        '
        'btnInputAccount
        '
        Me.btnInputAccount.Location = New System.Drawing.Point(216, 58)
        Me.btnInputAccount.Name = "btnInputAccount"
        Me.btnInputAccount.Size = New System.Drawing.Size(18, 20)
        Me.btnInputAccount.TabIndex = 21
        Me.btnInputAccount.Text = "i"
        '
        'btnInputCostCentre
        '
        Me.btnInputCostCentre.Location = New System.Drawing.Point(216, 31)
        Me.btnInputCostCentre.Name = "btnInputCostCentre"
        Me.btnInputCostCentre.Size = New System.Drawing.Size(18, 20)
        Me.btnInputCostCentre.TabIndex = 21
        Me.btnInputCostCentre.Text = "i"
        '
        'blbAddItemStatus
        '
        Me.blbAddItemStatus.ForeColor = System.Drawing.Color.Red
        Me.blbAddItemStatus.Location = New System.Drawing.Point(86, 193)
        Me.blbAddItemStatus.Name = "blbAddItemStatus"
        Me.blbAddItemStatus.Size = New System.Drawing.Size(100, 20)
        Me.blbAddItemStatus.Text = "Please wait..."
        Me.blbAddItemStatus.Visible = False
        '
        'btnAddItem
        '
        Me.btnAddItem.Location = New System.Drawing.Point(86, 166)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(101, 20)
        Me.btnAddItem.TabIndex = 40
        Me.btnAddItem.Text = "Add this item"
        '
        'txtRefNBR
        '
        Me.txtRefNBR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRefNBR.Location = New System.Drawing.Point(86, 139)
        Me.txtRefNBR.Name = "txtRefNBR"
        Me.txtRefNBR.ReadOnly = True
        Me.txtRefNBR.Size = New System.Drawing.Size(124, 21)
        Me.txtRefNBR.TabIndex = 39
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(8, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 20)
        Me.Label6.Text = "Ref Nbr:"
        '
        'txtFund
        '
        Me.txtFund.Location = New System.Drawing.Point(86, 85)
        Me.txtFund.Name = "txtFund"
        Me.txtFund.Size = New System.Drawing.Size(124, 21)
        Me.txtFund.TabIndex = 31
        '
        'txtProject
        '
        Me.txtProject.Location = New System.Drawing.Point(86, 112)
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(124, 21)
        Me.txtProject.TabIndex = 31
        '
        'txtEntity
        '
        Me.txtEntity.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEntity.Location = New System.Drawing.Point(86, 4)
        Me.txtEntity.Name = "txtEntity"
        Me.txtEntity.ReadOnly = True
        Me.txtEntity.Size = New System.Drawing.Size(124, 21)
        Me.txtEntity.TabIndex = 29
        Me.txtEntity.Text = "EMSA"
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(86, 58)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(124, 21)
        Me.txtAccount.TabIndex = 32
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label11.Location = New System.Drawing.Point(8, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 20)
        Me.Label11.Text = "Entity:"
        '
        'txtCostCentre
        '
        Me.txtCostCentre.Location = New System.Drawing.Point(86, 31)
        Me.txtCostCentre.Name = "txtCostCentre"
        Me.txtCostCentre.Size = New System.Drawing.Size(124, 21)
        Me.txtCostCentre.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label13.Location = New System.Drawing.Point(8, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 20)
        Me.Label13.Text = "Account:"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(8, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 20)
        Me.Label4.Text = "Fund:"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label14.Location = New System.Drawing.Point(8, 113)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 20)
        Me.Label14.Text = "Project:"
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label15.Location = New System.Drawing.Point(8, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 20)
        Me.Label15.Text = "Cost Centre:"
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(120, 3)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(86, 20)
        Me.lblStatus.Text = "Please wait..."
        Me.lblStatus.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(100, 20)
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
        'frmInventoryControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pbExit)
        Me.Controls.Add(Me.tabControlMain)
        Me.Controls.Add(Me.lblTitle)
        Me.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmInventoryControl"
        Me.Text = "Inventory Control"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabControlMain.ResumeLayout(False)
        Me.tabItems.ResumeLayout(False)
        Me.tabAccount.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents tabItems As System.Windows.Forms.TabPage
    Friend WithEvents txtIssueQty As System.Windows.Forms.TextBox
    Friend WithEvents lblItemDesc As System.Windows.Forms.Label
    Friend WithEvents lblScannedQty As System.Windows.Forms.Label
    Friend WithEvents lblSiteID As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tabAccount As System.Windows.Forms.TabPage
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents txtEntity As System.Windows.Forms.TextBox
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCostCentre As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblBinLocation As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblQtyOnhand As System.Windows.Forms.Label
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents btnSearchItemCode As System.Windows.Forms.PictureBox
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblRoomID As System.Windows.Forms.Label
    Friend WithEvents lblItemCode As System.Windows.Forms.Label
    Friend WithEvents txtFund As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents txtRefNBR As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents blbAddItemStatus As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnInputProject As System.Windows.Forms.Button
    Friend WithEvents btnInputFund As System.Windows.Forms.Button
    Friend WithEvents btnInputAccount As System.Windows.Forms.Button
    Friend WithEvents btnInputCostCentre As System.Windows.Forms.Button
End Class
