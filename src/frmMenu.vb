' Main menu that opens each task screen as a modal dialog and turns the shared sync-detection
' timer off and on around it. Every handler turns g_tmrSyncDetect off before showing its dialog
' and back on after the dialog closes. This keeps sync detection from firing while another screen
' is in front. Logout is the one path that leaves the timer off.
Imports System
Imports System.Data.SqlServerCe
Imports OpenNETCF.Net

Public Class frmMenu

#Region "Window Event"
    ''' <summary>
    ''' Load turns the timer on, so it is already running before any button handler toggles it. The
    ''' input panel starts out disabled.
    ''' </summary>
    Private Sub frmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblVersion.Text = g_strAssemblyVersion

        Me.InputPanel1.Enabled = False
        g_tmrSyncDetect.Enabled = True
    End Sub
#End Region

#Region "Button Event"

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click

        ' The timer is stopped before the confirmation box appears, so sync detection cannot run
        ' while the question is waiting for an answer.
        g_tmrSyncDetect.Enabled = False


        ' Only a Yes answer sets DialogResult. Cancel is the result the menu reports for a
        ' confirmed logout; No turns sync detection back on.
        If MessageBox.Show("Are you sure?", "Logout", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            g_tmrSyncDetect.Enabled = True
        End If

    End Sub

    Private Sub btnItemLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemLookup.Click

        g_tmrSyncDetect.Enabled = False

        ' ShowDialog blocks until the lookup closes, and Using then disposes the form. The timer
        ' line after End Using therefore runs only after the dialog has gone. It sits outside any
        ' Finally, so it is skipped if ShowDialog throws.
        Using objItemsLookup As New frmItems(False)
            objItemsLookup.ShowDialog()
        End Using
        g_tmrSyncDetect.Enabled = True
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click

        g_tmrSyncDetect.Enabled = False

        ' The return button opens frmDirectIssue with False.
        Using objReturnScanningItem As New frmDirectIssue(False)
            objReturnScanningItem.ShowDialog()

        End Using

        g_tmrSyncDetect.Enabled = True
    End Sub

    Private Sub btnDirectIssue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirectIssue.Click

        g_tmrSyncDetect.Enabled = False

        ' The direct-issue button opens the same frmDirectIssue form as the return button, but
        ' passes True instead of False.
        Using objIssueScanningItem As New frmDirectIssue(True)
            objIssueScanningItem.ShowDialog()

        End Using

        g_tmrSyncDetect.Enabled = True
    End Sub

    Private Sub btnReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceipt.Click

        g_tmrSyncDetect.Enabled = False

        Using objReceipt As New frmReceipt
            objReceipt.ShowDialog()

        End Using

        g_tmrSyncDetect.Enabled = True

    End Sub

    Private Sub btnStocktake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStocktake.Click

        g_tmrSyncDetect.Enabled = False

        Using objStocktake As New frmScanItems()
            objStocktake.ShowDialog()

        End Using

        g_tmrSyncDetect.Enabled = True
    End Sub

    Private Sub btnAsset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsset.Click

        g_tmrSyncDetect.Enabled = False

        Using objAsset As New frmAssetsMenu()
            objAsset.ShowDialog()
        End Using

        g_tmrSyncDetect.Enabled = True
    End Sub

    Private Sub btnViewInvalidAccTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewInvalidAccTrans.Click

        g_tmrSyncDetect.Enabled = False

        Using objInvalidTrans As New frmInvalidTransaction
            objInvalidTrans.ShowDialog()
        End Using

        g_tmrSyncDetect.Enabled = True

    End Sub

    ''' <summary>
    ''' Follows the same off, modal dialog, on sequence as the other buttons.
    ''' </summary>
    Private Sub btnAssignRFIDTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        g_tmrSyncDetect.Enabled = False

        Using objAssignRFIDTag As New frmAssignRFIDTag
            objAssignRFIDTag.ShowDialog()
        End Using

        g_tmrSyncDetect.Enabled = True

    End Sub

#End Region

End Class
