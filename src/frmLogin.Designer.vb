<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.Header = New System.Windows.Forms.PictureBox
        Me.btnInputLogin = New System.Windows.Forms.Button
        Me.btnInputPass = New System.Windows.Forms.Button
        Me.pbSetting = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCopyright.Location = New System.Drawing.Point(46, 220)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(190, 15)
        Me.lblCopyright.Text = "Copyright: Valtatia Pty Ltd 2006"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(14, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(212, 50)
        Me.Label3.Text = "Valtatia - DRAVITEC Mobility"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(154, 172)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 20)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(76, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 20)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.Text = "Password:"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(43, 200)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(185, 15)
        Me.lblVersion.Text = "Version 1.0.1.0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 20)
        Me.Label1.Text = "Login code:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(76, 145)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(126, 21)
        Me.txtPassword.TabIndex = 2
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(76, 118)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(126, 21)
        Me.txtUsername.TabIndex = 0
        '
        'Header
        '
        Me.Header.Image = CType(resources.GetObject("Header.Image"), System.Drawing.Image)
        Me.Header.Location = New System.Drawing.Point(0, 4)
        Me.Header.Name = "Header"
        Me.Header.Size = New System.Drawing.Size(236, 51)
        Me.Header.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'btnInputLogin
        '
        Me.btnInputLogin.Location = New System.Drawing.Point(208, 119)
        Me.btnInputLogin.Name = "btnInputLogin"
        Me.btnInputLogin.Size = New System.Drawing.Size(18, 20)
        Me.btnInputLogin.TabIndex = 1
        Me.btnInputLogin.Text = "i"
        '
        'btnInputPass
        '
        Me.btnInputPass.Location = New System.Drawing.Point(208, 145)
        Me.btnInputPass.Name = "btnInputPass"
        Me.btnInputPass.Size = New System.Drawing.Size(18, 20)
        Me.btnInputPass.TabIndex = 3
        Me.btnInputPass.Text = "i"
        '
        'pbSetting
        '
        Me.pbSetting.Image = CType(resources.GetObject("pbSetting.Image"), System.Drawing.Image)
        Me.pbSetting.Location = New System.Drawing.Point(6, 205)
        Me.pbSetting.Name = "pbSetting"
        Me.pbSetting.Size = New System.Drawing.Size(32, 32)
        Me.pbSetting.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'frmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbSetting)
        Me.Controls.Add(Me.btnInputPass)
        Me.Controls.Add(Me.btnInputLogin)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.Header)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmLogin"
        Me.Text = "Login"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Header As System.Windows.Forms.PictureBox
    Friend WithEvents btnInputLogin As System.Windows.Forms.Button
    Friend WithEvents btnInputPass As System.Windows.Forms.Button
    Friend WithEvents pbSetting As System.Windows.Forms.PictureBox
End Class
