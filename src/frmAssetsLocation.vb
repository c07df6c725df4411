''' <summary>
''' Searches asset locations by the typed text, lists the matches in a grid and hands back the
''' chosen location number. Search fills m_dtAssetLocation from clsDBAsset.GetAssetLocation and
''' binds it to the grid. The select button then reads the first column of the current row into
''' AssetLocationNo. The constructor flag decides whether that button reads "Select" and ends the
''' dialog with OK, or reads "Edit" and leaves the form open.
''' </summary>
Public Class frmAssetsLocation
#Region "Private Variables"
    Private m_strAssetLocationNo As String
    Private m_dtAssetLocation As DataTable
    ''' <summary>
    ''' Set once by the constructor; it drives both the button caption on load and whether selecting
    ''' sets DialogResult to OK.
    ''' </summary>
    Private m_blnShowSelectButton As Boolean = False
#End Region

#Region "Properties"
    Public Property AssetLocationNo() As Object
        Get
            Return m_strAssetLocationNo
        End Get
        Set(ByVal value As Object)
            m_strAssetLocationNo = value
        End Set
    End Property
#End Region

    Public Sub New(ByVal blnShowSelectButton As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_blnShowSelectButton = blnShowSelectButton

    End Sub

    Private Sub frmAssetsLookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_blnShowSelectButton = True Then
            btnSelect.Text = "Select"
        Else
            btnSelect.Text = "Edit"
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            lblStatus.Visible = True
            ' DoEvents lets the wait cursor and status label repaint before the blocking database
            ' call.
            Application.DoEvents()

            ' Trim means whitespace-only input is sent as an empty string.
            Dim strLoc As String = txtLocation.Text.Trim()

            m_dtAssetLocation = clsDBAsset.GetAssetLocation(strLoc)

            lblTotalRecord.Text = m_dtAssetLocation.Rows.Count.ToString
            dgItem.DataSource = m_dtAssetLocation

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message)
        Finally
            ' Finally runs after success and after an error, so the status label is always hidden
            ' again.
            Cursor.Current = Cursors.Default
            lblStatus.Visible = False
            Application.DoEvents()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' This guard stops the handler when there is no current row or the bound list is empty, as
        ' before any search or after a search with zero rows.
        If dgItem.CurrentRowIndex < 0 OrElse dgItem.BindingContext(dgItem.DataSource).Count = 0 Then Exit Sub
        Try
            m_strAssetLocationNo = dgItem.Item(dgItem.CurrentRowIndex, 0).ToString
            AssetLocationNo = m_strAssetLocationNo
            ' In Edit mode the number is stored, but the form stays open.
            If m_blnShowSelectButton = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnInputLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLocation.Click
        Using frmInput As New frmInputValue("Please enter Location:", txtLocation.Text)
            If frmInput.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Only an OK result replaces the location text; the user must still press Search
                ' to run the query.
                txtLocation.Text = frmInput.InputValue
            End If
        End Using
    End Sub
End Class
