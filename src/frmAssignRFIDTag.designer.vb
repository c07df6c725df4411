<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssignRFIDTag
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
        Me.txtItemDesc = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRFIDTag = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.lblMsg = New System.Windows.Forms.Label
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnInputTagDesc = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnCreateNewRFID = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtItemDesc
        '
        Me.txtItemDesc.Location = New System.Drawing.Point(53, 81)
        Me.txtItemDesc.Multiline = True
        Me.txtItemDesc.Name = "txtItemDesc"
        Me.txtItemDesc.Size = New System.Drawing.Size(152, 57)
        Me.txtItemDesc.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(4, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.Text = "Desc:"
        '
        'txtRFIDTag
        '
        Me.txtRFIDTag.Location = New System.Drawing.Point(53, 28)
        Me.txtRFIDTag.Name = "txtRFIDTag"
        Me.txtRFIDTag.Size = New System.Drawing.Size(176, 21)
        Me.txtRFIDTag.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(4, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.Text = "Tag ID:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(5, 217)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(113, 20)
        Me.btnClose.TabIndex = 30
        Me.btnClose.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(53, 144)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 20)
        Me.btnSave.TabIndex = 31
        Me.btnSave.Text = "Save"
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(4, 167)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(232, 44)
        Me.lblMsg.Text = "lblMsg"
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(124, 217)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(113, 20)
        Me.btnExport.TabIndex = 30
        Me.btnExport.Text = "Export to CSV"
        '
        'btnInputTagDesc
        '
        Me.btnInputTagDesc.Location = New System.Drawing.Point(211, 81)
        Me.btnInputTagDesc.Name = "btnInputTagDesc"
        Me.btnInputTagDesc.Size = New System.Drawing.Size(18, 20)
        Me.btnInputTagDesc.TabIndex = 27
        Me.btnInputTagDesc.Text = "i"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(231, 20)
        Me.Label3.Text = "Hold the trigger to scan RFID tag:"
        '
        'btnCreateNewRFID
        '
        Me.btnCreateNewRFID.Enabled = False
        Me.btnCreateNewRFID.Location = New System.Drawing.Point(53, 55)
        Me.btnCreateNewRFID.Name = "btnCreateNewRFID"
        Me.btnCreateNewRFID.Size = New System.Drawing.Size(176, 20)
        Me.btnCreateNewRFID.TabIndex = 31
        Me.btnCreateNewRFID.Text = "Create random RFID"
        '
        'frmAssignRFIDTag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCreateNewRFID)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnInputTagDesc)
        Me.Controls.Add(Me.txtItemDesc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRFIDTag)
        Me.Controls.Add(Me.Label1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmAssignRFIDTag"
        Me.Text = "Assign RFID Tag"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtItemDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRFIDTag As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnInputTagDesc As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCreateNewRFID As System.Windows.Forms.Button
End Class
