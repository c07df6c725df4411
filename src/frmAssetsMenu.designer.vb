<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssetsMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssetsMenu))
        Me.btnNewAsset = New System.Windows.Forms.Button
        Me.pbExit = New System.Windows.Forms.PictureBox
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.btnLookupEditAsset = New System.Windows.Forms.Button
        Me.lblTitle2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnNewAsset
        '
        Me.btnNewAsset.Location = New System.Drawing.Point(15, 65)
        Me.btnNewAsset.Name = "btnNewAsset"
        Me.btnNewAsset.Size = New System.Drawing.Size(209, 62)
        Me.btnNewAsset.TabIndex = 5
        Me.btnNewAsset.Text = "Create New Asset"
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(194, 3)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(35, 34)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'btnLookupEditAsset
        '
        Me.btnLookupEditAsset.Location = New System.Drawing.Point(15, 133)
        Me.btnLookupEditAsset.Name = "btnLookupEditAsset"
        Me.btnLookupEditAsset.Size = New System.Drawing.Size(209, 62)
        Me.btnLookupEditAsset.TabIndex = 5
        Me.btnLookupEditAsset.Text = "Lookup / Edit Asset"
        '
        'lblTitle2
        '
        Me.lblTitle2.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle2.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblTitle2.Location = New System.Drawing.Point(56, 6)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(132, 32)
        Me.lblTitle2.Text = "Asset Menu"
        Me.lblTitle2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAssetsMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.Controls.Add(Me.pbExit)
        Me.Controls.Add(Me.btnLookupEditAsset)
        Me.Controls.Add(Me.btnNewAsset)
        Me.Controls.Add(Me.lblTitle2)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmAssetsMenu"
        Me.Text = "Main Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNewAsset As System.Windows.Forms.Button
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents btnLookupEditAsset As System.Windows.Forms.Button
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
End Class
