<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.mainMenu1 = New System.Windows.Forms.MainMenu()
		Me.btnSaveFile = New System.Windows.Forms.Button()
		Me.MainMenu2 = New System.Windows.Forms.MainMenu()
		Me.txtMapDrive = New System.Windows.Forms.Button()
		Me.btnTest = New System.Windows.Forms.Button()
		Me.MainMenu3 = New System.Windows.Forms.MainMenu()
		Me.txtSharedFolder = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtPassword = New System.Windows.Forms.TextBox()
		Me.txtDomain = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtUsername = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.btnGetRemoteSharedName = New System.Windows.Forms.Button()
		Me.btnTextConn = New System.Windows.Forms.Button()
		Me.btnDisConn = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'btnSaveFile
		'
		Me.btnSaveFile.Location = New System.Drawing.Point(3, 231)
		Me.btnSaveFile.Name = "btnSaveFile"
		Me.btnSaveFile.Size = New System.Drawing.Size(72, 20)
		Me.btnSaveFile.TabIndex = 31
		Me.btnSaveFile.Text = "Save File"
		'
		'txtMapDrive
		'
		Me.txtMapDrive.Location = New System.Drawing.Point(3, 204)
		Me.txtMapDrive.Name = "txtMapDrive"
		Me.txtMapDrive.Size = New System.Drawing.Size(72, 20)
		Me.txtMapDrive.TabIndex = 29
		Me.txtMapDrive.Text = "Map Drive"
		'
		'btnTest
		'
		Me.btnTest.Location = New System.Drawing.Point(3, 178)
		Me.btnTest.Name = "btnTest"
		Me.btnTest.Size = New System.Drawing.Size(72, 20)
		Me.btnTest.TabIndex = 30
		Me.btnTest.Text = "Test"
		'
		'txtSharedFolder
		'
		Me.txtSharedFolder.Location = New System.Drawing.Point(87, 103)
		Me.txtSharedFolder.Multiline = True
		Me.txtSharedFolder.Name = "txtSharedFolder"
		Me.txtSharedFolder.Size = New System.Drawing.Size(150, 64)
		Me.txtSharedFolder.TabIndex = 26
		Me.txtSharedFolder.Text = "\\fileserver.example\ClickOnce Updates\"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(3, 103)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(65, 20)
		Me.Label4.Text = "Folder:"
		'
		'txtPassword
		'
		Me.txtPassword.Location = New System.Drawing.Point(87, 76)
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.Size = New System.Drawing.Size(150, 21)
		Me.txtPassword.TabIndex = 25
		Me.txtPassword.Text = "<PASSWORD>"
		'
		'txtDomain
		'
		Me.txtDomain.Location = New System.Drawing.Point(87, 22)
		Me.txtDomain.Name = "txtDomain"
		Me.txtDomain.Size = New System.Drawing.Size(150, 21)
		Me.txtDomain.TabIndex = 27
		Me.txtDomain.Text = "valtatia"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(3, 76)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(65, 20)
		Me.Label2.Text = "Password:"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(3, 22)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(65, 20)
		Me.Label3.Text = "Domain:"
		'
		'txtUsername
		'
		Me.txtUsername.Location = New System.Drawing.Point(87, 49)
		Me.txtUsername.Name = "txtUsername"
		Me.txtUsername.Size = New System.Drawing.Size(150, 21)
		Me.txtUsername.TabIndex = 28
		Me.txtUsername.Text = "jdoe"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(3, 49)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(65, 20)
		Me.Label1.Text = "Username:"
		'
		'btnGetRemoteSharedName
		'
		Me.btnGetRemoteSharedName.Location = New System.Drawing.Point(87, 177)
		Me.btnGetRemoteSharedName.Name = "btnGetRemoteSharedName"
		Me.btnGetRemoteSharedName.Size = New System.Drawing.Size(120, 20)
		Me.btnGetRemoteSharedName.TabIndex = 36
		Me.btnGetRemoteSharedName.Text = "Get Remote Name"
		'
		'btnTextConn
		'
		Me.btnTextConn.Location = New System.Drawing.Point(87, 204)
		Me.btnTextConn.Name = "btnTextConn"
		Me.btnTextConn.Size = New System.Drawing.Size(72, 20)
		Me.btnTextConn.TabIndex = 41
		Me.btnTextConn.Text = "TestConn"
		'
		'btnDisConn
		'
		Me.btnDisConn.Location = New System.Drawing.Point(87, 231)
		Me.btnDisConn.Name = "btnDisConn"
		Me.btnDisConn.Size = New System.Drawing.Size(72, 20)
		Me.btnDisConn.TabIndex = 42
		Me.btnDisConn.Text = "Dis Conn"
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.AutoScroll = True
		Me.ClientSize = New System.Drawing.Size(240, 268)
		Me.Controls.Add(Me.btnDisConn)
		Me.Controls.Add(Me.btnTextConn)
		Me.Controls.Add(Me.btnGetRemoteSharedName)
		Me.Controls.Add(Me.btnSaveFile)
		Me.Controls.Add(Me.txtMapDrive)
		Me.Controls.Add(Me.btnTest)
		Me.Controls.Add(Me.txtSharedFolder)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.txtPassword)
		Me.Controls.Add(Me.txtDomain)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.txtUsername)
		Me.Controls.Add(Me.Label1)
		Me.Menu = Me.mainMenu1
		Me.Name = "Form1"
		Me.Text = "Form1"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents btnSaveFile As System.Windows.Forms.Button
    Private WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents txtMapDrive As System.Windows.Forms.Button
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Private WithEvents MainMenu3 As System.Windows.Forms.MainMenu
    Friend WithEvents txtSharedFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents btnGetRemoteSharedName As System.Windows.Forms.Button
	Friend WithEvents btnTextConn As System.Windows.Forms.Button
	Friend WithEvents btnDisConn As System.Windows.Forms.Button
End Class
