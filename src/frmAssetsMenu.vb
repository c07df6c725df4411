' Asset menu form that opens the add and lookup screens as modal dialogs, pausing the shared
' g_tmrSyncDetect timer while each is open.
Imports System
Imports System.Data.SqlServerCe


Public Class frmAssetsMenu

    Private Sub frmAssetsMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        g_tmrSyncDetect.Enabled = True
    End Sub

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        ' When the menu is shown modally, setting DialogResult closes it and returns Cancel to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnNewAsset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewAsset.Click
        ' The timer stays off until ShowDialog returns and the Using block disposes the dialog.
        g_tmrSyncDetect.Enabled = False
        Using frm As New frmAssetsAdd(True)
            frm.ShowDialog()
        End Using
        g_tmrSyncDetect.Enabled = True
    End Sub

    Private Sub btnLookupEditAsset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupEditAsset.Click
        g_tmrSyncDetect.Enabled = False
        Using frm As New frmAssetsLookup(False)
            frm.ShowDialog()
        End Using
        g_tmrSyncDetect.Enabled = True
    End Sub

End Class
