' A ship-to lookup dialog. The user enters code and description filters, either typed or through
' frmInputValue prompts, and searches with clsDBShipTo.GetShipToSQL, whose rows fill the grid.
' When the form is opened in select mode, picking a row copies its first two columns into
' ShipToCode and ItemDescription and closes the form with OK. The caller passes the mode to the
' constructor and reads the properties after ShowDialog returns OK.
Imports System.Data.SqlServerCe

Public Class frmShipTos

    Private m_strShipToCode As String
    Private m_strShipToCodeDesc As String
    Private m_dtShipTo As DataTable

    ''' <summary>
    ''' Set only by the constructor. On load it decides whether btnSelect is shown.
    ''' </summary>
    Private m_blnSelectItem As Boolean = False


    Sub New(ByVal blnSelectItem As Boolean)
        InitializeComponent()
        m_blnSelectItem = blnSelectItem
    End Sub

    Public Property ShipToCode()
        Get
            Return m_strShipToCode
        End Get
        Set(ByVal value)
            m_strShipToCode = value
        End Set
    End Property
    Public Property ItemDescription()
        Get
            Return m_strShipToCodeDesc
        End Get
        Set(ByVal value)
            m_strShipToCodeDesc = value
        End Set
    End Property
    Private Sub frmShipTos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With the select button hidden, the form can only be left by Cancel.
        btnSelect.Visible = m_blnSelectItem
    End Sub


    Private Sub btnSearchItemCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchShipTo.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            lblStatus.Visible = True
            ' Lets the wait cursor and status label paint before the query blocks the UI thread.
            Application.DoEvents()


            Dim strShipToCode As String = txtShipToCode.Text.Trim
            Dim strDesc As String = txtShipToDesc.Text.Trim


            m_dtShipTo = clsDBShipTo.GetShipToSQL(strShipToCode, strDesc)
            dgShipTo.DataSource = m_dtShipTo

            ' An empty result sets this to "0" rather than raising an error.
            lblTotalRecord.Text = m_dtShipTo.Rows.Count

        Catch ex As Exception
            ' Restores the cursor before the message box appears; Finally restores it again either
            ' way.
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message)

        Finally
            Cursor.Current = Cursors.Default
            lblStatus.Visible = False
            Application.DoEvents()

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Leaves the form open when nothing has been searched yet or the result is empty.
        If dgShipTo.CurrentRowIndex < 0 OrElse dgShipTo.BindingContext(dgShipTo.DataSource).Count = 0 Then Exit Sub

        Try
            ' Columns are read by position, so the query must return the code first and the
            ' description second.
            m_strShipToCode = dgShipTo.Item(dgShipTo.CurrentRowIndex, 0).ToString
            m_strShipToCodeDesc = dgShipTo.Item(dgShipTo.CurrentRowIndex, 1).ToString
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    Private Sub btnInputCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputCode.Click
        ' Prefills the prompt with the current text; the field changes only when the prompt
        ' returns OK.
        Using oFrm As New frmInputValue("Please enter Ship To Code:", txtShipToCode.Text)
            If oFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtShipToCode.Text = oFrm.InputValue
            End If
        End Using
    End Sub

    Private Sub btnInputDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDesc.Click
        Using oFrm As New frmInputValue("Please enter Ship To Desc:", txtShipToDesc.Text)
            If oFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtShipToDesc.Text = oFrm.InputValue
            End If
        End Using
    End Sub


End Class
