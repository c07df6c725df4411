''' <summary>
''' Shown at start while the local database is created and brought up to the newest version.
''' Closes itself when the work is done.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = g_strAssemblyVersion
        lblCopyright.Text = g_strAssemblyCopyright
        ' Starting from a timer lets the splash paint before the database work begins.
        tmrStart.Enabled = True
    End Sub

    Private Sub tmrStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStart.Tick
        tmrStart.Enabled = False
        Try
            Cursor.Current = Cursors.WaitCursor
            lblStatus.Text = "Checking database..."
            Application.DoEvents()
            CreateDatabase()
            CheckDatabaseVersion()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        Finally
            Cursor.Current = Cursors.Default
        End Try
        ' The update check closes itself when there is no newer version.
        lblStatus.Text = "Checking for updates..."
        Using f As New frmUpdateApp(True)
            f.ShowDialog()
        End Using
        Me.Close()
    End Sub

End Class
