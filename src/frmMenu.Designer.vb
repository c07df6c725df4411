<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu))
        Me.lblTitle2 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnDirectIssue = New System.Windows.Forms.Button()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.btnReceipt = New System.Windows.Forms.Button()
        Me.btnStocktake = New System.Windows.Forms.Button()
        Me.pbExit = New System.Windows.Forms.PictureBox()
        Me.btnItemLookup = New System.Windows.Forms.Button()
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.btnViewInvalidAccTrans = New System.Windows.Forms.Button()
        Me.btnAsset = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle2
        '
        Me.lblTitle2.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle2.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle2.Location = New System.Drawing.Point(56, 6)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(132, 32)
        Me.lblTitle2.Text = "Main Menu"
        Me.lblTitle2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblVersion.Location = New System.Drawing.Point(20, 38)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(199, 18)
        Me.lblVersion.Text = "(Version 1.0.1)"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnDirectIssue
        '
        Me.btnDirectIssue.Location = New System.Drawing.Point(15, 65)
        Me.btnDirectIssue.Name = "btnDirectIssue"
        Me.btnDirectIssue.Size = New System.Drawing.Size(209, 23)
        Me.btnDirectIssue.TabIndex = 5
        Me.btnDirectIssue.Text = "Direct Issue"
        '
        'btnReturn
        '
        Me.btnReturn.ForeColor = System.Drawing.Color.Red
        Me.btnReturn.Location = New System.Drawing.Point(15, 210)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(209, 23)
        Me.btnReturn.TabIndex = 5
        Me.btnReturn.Text = "Return"
        '
        'btnReceipt
        '
        Me.btnReceipt.Location = New System.Drawing.Point(15, 123)
        Me.btnReceipt.Name = "btnReceipt"
        Me.btnReceipt.Size = New System.Drawing.Size(209, 23)
        Me.btnReceipt.TabIndex = 5
        Me.btnReceipt.Text = "Receipt"
        '
        'btnStocktake
        '
        Me.btnStocktake.Location = New System.Drawing.Point(15, 152)
        Me.btnStocktake.Name = "btnStocktake"
        Me.btnStocktake.Size = New System.Drawing.Size(103, 23)
        Me.btnStocktake.TabIndex = 5
        Me.btnStocktake.Text = "Stocktake"
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(194, 3)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(35, 34)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'btnItemLookup
        '
        Me.btnItemLookup.Location = New System.Drawing.Point(15, 181)
        Me.btnItemLookup.Name = "btnItemLookup"
        Me.btnItemLookup.Size = New System.Drawing.Size(209, 23)
        Me.btnItemLookup.TabIndex = 5
        Me.btnItemLookup.Text = "Item Lookup"
        '
        'btnViewInvalidAccTrans
        '
        Me.btnViewInvalidAccTrans.Location = New System.Drawing.Point(15, 94)
        Me.btnViewInvalidAccTrans.Name = "btnViewInvalidAccTrans"
        Me.btnViewInvalidAccTrans.Size = New System.Drawing.Size(209, 23)
        Me.btnViewInvalidAccTrans.TabIndex = 5
        Me.btnViewInvalidAccTrans.Text = "Invalid Transactions"
        '
        'btnAsset
        '
        Me.btnAsset.Location = New System.Drawing.Point(121, 152)
        Me.btnAsset.Name = "btnAsset"
        Me.btnAsset.Size = New System.Drawing.Size(103, 23)
        Me.btnAsset.TabIndex = 5
        Me.btnAsset.Text = "Asset"
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.Controls.Add(Me.pbExit)
        Me.Controls.Add(Me.btnAsset)
        Me.Controls.Add(Me.btnStocktake)
        Me.Controls.Add(Me.btnReceipt)
        Me.Controls.Add(Me.btnViewInvalidAccTrans)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.btnItemLookup)
        Me.Controls.Add(Me.btnDirectIssue)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblTitle2)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmMenu"
        Me.Text = "Main Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnDirectIssue As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents btnReceipt As System.Windows.Forms.Button
    Friend WithEvents btnStocktake As System.Windows.Forms.Button
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents btnItemLookup As System.Windows.Forms.Button
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents btnViewInvalidAccTrans As System.Windows.Forms.Button
    Friend WithEvents btnAsset As System.Windows.Forms.Button
End Class
