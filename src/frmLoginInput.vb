' A dialog that takes a typed value, suggests matching requestor IDs from a table fetched at load,
' and closes with DialogResult OK or Cancel. Callers set the title and an optional starting value
' through a constructor or the properties before showing it, then read InputValue after OK. Each
' key release in the text box refilters the table's default view and shows the list only when rows
' match. Picking an entry copies it into the box, and m_blnAllowSelect stops selection changes
' caused by the refilter from overwriting the typed text.
Imports Symbol.Barcode

Public Class frmLoginInput

    Private m_strTitle As String = ""
    Private m_strInputValue As String = ""
    Private m_contextMenu As ContextMenu()
    Private m_dtRequester As DataTable
    ''' <summary>
    ''' False while KeyUp rebinds and refilters the list, so any SelectedIndexChanged raised by that
    ''' rebinding leaves the text box alone.
    ''' </summary>
    Private m_blnAllowSelect As Boolean = False

    Public Property TitleMsg()
        Get
            Return m_strTitle
        End Get
        Set(ByVal Value)
            m_strTitle = Value
        End Set
    End Property

    Public Property InputValue()
        Get
            Return m_strInputValue
        End Get
        Set(ByVal Value)
            m_strInputValue = Value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal strTitle As String)
        InitializeComponent()
        m_strTitle = strTitle
    End Sub

    Public Sub New(ByVal strTitle As String, ByVal strInputValue As String)
        InitializeComponent()
        m_strTitle = strTitle
        m_strInputValue = strInputValue
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Only OK copies the text into InputValue; on Cancel it keeps whatever the constructor or
        ' property set.
        InputValue = txtInputValue.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub txtInputValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInputValue.GotFocus
        InputPanel3.Enabled = True
    End Sub

    Private Sub frmInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = m_strTitle
        ' The table is fetched on each load, and KeyUp filters its DefaultView.
        m_dtRequester = clsDBRequestor.GetRequestorIDListSQL
        If m_strInputValue.Trim.Length > 0 Then
            txtInputValue.Text = m_strInputValue
            ' Puts the caret after the preset text with nothing selected, so typing appends; an
            ' empty or whitespace-only preset leaves the box untouched.
            txtInputValue.Select(m_strInputValue.Length, 0)
        End If

    End Sub

    Private Sub frmInputValue_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        InputPanel3.Enabled = False
    End Sub

    Private Sub frmInputValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Up Then
        End If
        If e.KeyCode = Keys.Down Then
        End If
        If e.KeyCode = Keys.Left Then
        End If
        If e.KeyCode = Keys.Right Then
        End If
        If e.KeyCode = Keys.Enter Then
            ' Enter reuses the OK handler, which ignores its sender and event arguments.
            btnOk_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtInputValue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInputValue.KeyUp
        Dim strRequestor As String = txtInputValue.Text.Trim
        m_blnAllowSelect = False
        If strRequestor.Length > 0 Then
            ' Prefix match on the cached table, with quotes doubled and the wildcards * and % and
            ' brackets each put in brackets, so typed text cannot break the filter: O'B* gives
            ' RequestorID Like 'O''B[*]%'.
            m_dtRequester.DefaultView.RowFilter = "RequestorID Like '" & System.Text.RegularExpressions.Regex.Replace(txtInputValue.Text.Trim.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%'"
            lstRequester.DataSource = m_dtRequester.DefaultView
            lstRequester.DisplayMember = "RequestorID"
            lstRequester.ValueMember = "RequestorID"
            ' The list is shown only when the filter leaves at least one row.
            If lstRequester.Items.Count > 0 Then
                lstRequester.Visible = True
            Else
                lstRequester.Visible = False
            End If
        Else
            lstRequester.Visible = False
        End If
        m_blnAllowSelect = True
    End Sub

    Private Sub lstRequester_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRequester.SelectedIndexChanged
        If m_blnAllowSelect Then

            ' The list's Text is the selected RequestorID; the caret then moves to its end.
            txtInputValue.Text = lstRequester.Text
            txtInputValue.SelectionStart = txtInputValue.Text.Length
            lstRequester.Visible = False
        End If
    End Sub

    Private Sub frmLoginInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ' Clicking the form background dismisses the suggestion list.
        lstRequester.Visible = False
    End Sub
End Class
