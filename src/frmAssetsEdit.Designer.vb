<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssetsEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssetsEdit))
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblAssetShortDesc = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pbExit = New System.Windows.Forms.PictureBox
        Me.lblAssetNo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRFIDNo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.btnCreateNewRFID = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblAssetLongDesc = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboWorkArea = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtParentAssetNo = New System.Windows.Forms.TextBox
        Me.btnInputParentAssetNo = New System.Windows.Forms.Button
        Me.btnInputLocation = New System.Windows.Forms.Button
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.txtDecommissionDate = New System.Windows.Forms.TextBox
        Me.txtCommissionDate = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label9.Location = New System.Drawing.Point(5, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 20)
        Me.Label9.Text = "Asset No:"
        '
        'lblAssetShortDesc
        '
        Me.lblAssetShortDesc.Location = New System.Drawing.Point(73, 50)
        Me.lblAssetShortDesc.Name = "lblAssetShortDesc"
        Me.lblAssetShortDesc.Size = New System.Drawing.Size(150, 20)
        Me.lblAssetShortDesc.Text = "Unknown"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label7.Location = New System.Drawing.Point(5, 50)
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
        Me.lblTitle.Text = ">>Asset Edit"
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(98, 4)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(86, 20)
        Me.lblStatus.Text = "Please wait..."
        Me.lblStatus.Visible = False
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(198, 0)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(25, 24)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'lblAssetNo
        '
        Me.lblAssetNo.Location = New System.Drawing.Point(73, 30)
        Me.lblAssetNo.Name = "lblAssetNo"
        Me.lblAssetNo.Size = New System.Drawing.Size(150, 20)
        Me.lblAssetNo.Text = "..."
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(5, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.Text = "Location:"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(15, 346)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 20)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.Location = New System.Drawing.Point(122, 346)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(101, 20)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(5, 278)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Text = "RFID No:"
        '
        'txtRFIDNo
        '
        Me.txtRFIDNo.BackColor = System.Drawing.SystemColors.Info
        Me.txtRFIDNo.Location = New System.Drawing.Point(73, 278)
        Me.txtRFIDNo.Name = "txtRFIDNo"
        Me.txtRFIDNo.Size = New System.Drawing.Size(150, 21)
        Me.txtRFIDNo.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(5, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.Text = "Status:"
        '
        'cboStatus
        '
        Me.cboStatus.BackColor = System.Drawing.SystemColors.Info
        Me.cboStatus.Location = New System.Drawing.Point(73, 102)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(150, 22)
        Me.cboStatus.TabIndex = 14
        '
        'btnCreateNewRFID
        '
        Me.btnCreateNewRFID.Location = New System.Drawing.Point(73, 305)
        Me.btnCreateNewRFID.Name = "btnCreateNewRFID"
        Me.btnCreateNewRFID.Size = New System.Drawing.Size(150, 29)
        Me.btnCreateNewRFID.TabIndex = 32
        Me.btnCreateNewRFID.Text = "Create random RFID"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(5, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 20)
        Me.Label4.Text = "Long Desc:"
        '
        'lblAssetLongDesc
        '
        Me.lblAssetLongDesc.Location = New System.Drawing.Point(73, 70)
        Me.lblAssetLongDesc.Name = "lblAssetLongDesc"
        Me.lblAssetLongDesc.Size = New System.Drawing.Size(150, 29)
        Me.lblAssetLongDesc.Text = "Unknown"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(5, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 20)
        Me.Label6.Text = "Work Area:"
        '
        'cboWorkArea
        '
        Me.cboWorkArea.BackColor = System.Drawing.SystemColors.Info
        Me.cboWorkArea.Location = New System.Drawing.Point(73, 130)
        Me.cboWorkArea.Name = "cboWorkArea"
        Me.cboWorkArea.Size = New System.Drawing.Size(150, 22)
        Me.cboWorkArea.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label8.Location = New System.Drawing.Point(5, 180)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 28)
        Me.Label8.Text = "Parent AssetNo:"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label10.Location = New System.Drawing.Point(4, 220)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 20)
        Me.Label10.Text = "Commission Date:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label11.Location = New System.Drawing.Point(5, 248)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 20)
        Me.Label11.Text = "Decommission Date:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(5, 361)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(10, 20)
        '
        'txtParentAssetNo
        '
        Me.txtParentAssetNo.BackColor = System.Drawing.SystemColors.Info
        Me.txtParentAssetNo.Location = New System.Drawing.Point(73, 186)
        Me.txtParentAssetNo.Name = "txtParentAssetNo"
        Me.txtParentAssetNo.ReadOnly = True
        Me.txtParentAssetNo.Size = New System.Drawing.Size(126, 21)
        Me.txtParentAssetNo.TabIndex = 64
        '
        'btnInputParentAssetNo
        '
        Me.btnInputParentAssetNo.Location = New System.Drawing.Point(205, 187)
        Me.btnInputParentAssetNo.Name = "btnInputParentAssetNo"
        Me.btnInputParentAssetNo.Size = New System.Drawing.Size(18, 20)
        Me.btnInputParentAssetNo.TabIndex = 65
        Me.btnInputParentAssetNo.Text = "i"
        '
        'btnInputLocation
        '
        Me.btnInputLocation.Location = New System.Drawing.Point(205, 160)
        Me.btnInputLocation.Name = "btnInputLocation"
        Me.btnInputLocation.Size = New System.Drawing.Size(18, 20)
        Me.btnInputLocation.TabIndex = 65
        Me.btnInputLocation.Text = "i"
        '
        'txtLocation
        '
        Me.txtLocation.BackColor = System.Drawing.SystemColors.Info
        Me.txtLocation.Location = New System.Drawing.Point(73, 159)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(126, 21)
        Me.txtLocation.TabIndex = 64
        '
        'txtDecommissionDate
        '
        Me.txtDecommissionDate.Location = New System.Drawing.Point(132, 246)
        Me.txtDecommissionDate.Name = "txtDecommissionDate"
        Me.txtDecommissionDate.ReadOnly = True
        Me.txtDecommissionDate.Size = New System.Drawing.Size(91, 21)
        Me.txtDecommissionDate.TabIndex = 64
        '
        'txtCommissionDate
        '
        Me.txtCommissionDate.Location = New System.Drawing.Point(132, 219)
        Me.txtCommissionDate.Name = "txtCommissionDate"
        Me.txtCommissionDate.ReadOnly = True
        Me.txtCommissionDate.Size = New System.Drawing.Size(91, 21)
        Me.txtCommissionDate.TabIndex = 64
        '
        'frmAssetsEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 381)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnInputLocation)
        Me.Controls.Add(Me.btnInputParentAssetNo)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.txtCommissionDate)
        Me.Controls.Add(Me.txtDecommissionDate)
        Me.Controls.Add(Me.txtParentAssetNo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.btnCreateNewRFID)
        Me.Controls.Add(Me.txtRFIDNo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboWorkArea)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.lblAssetNo)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pbExit)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblAssetLongDesc)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblAssetShortDesc)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmAssetsEdit"
        Me.Text = "frmAssetEdit"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblAssetShortDesc As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents lblAssetNo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRFIDNo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreateNewRFID As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAssetLongDesc As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboWorkArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtParentAssetNo As System.Windows.Forms.TextBox
    Friend WithEvents btnInputParentAssetNo As System.Windows.Forms.Button
    Friend WithEvents btnInputLocation As System.Windows.Forms.Button
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtDecommissionDate As System.Windows.Forms.TextBox
    Friend WithEvents txtCommissionDate As System.Windows.Forms.TextBox
End Class
