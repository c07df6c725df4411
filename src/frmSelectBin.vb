''' <summary>
''' A modal picker that shows a caller-supplied DataTable of bin rows in a grid. When the user
''' confirms a row, it copies that row's first seven columns into string fields, and the caller
''' reads them through the properties once ShowDialog returns OK. The table and the show-on-hand
''' flag are set in the constructor and are applied only when Load binds the grid. Cancel closes the
''' dialog with no row copied.
''' </summary>
Public Class frmSelectBin

#Region "Declarations"
    ''' <summary>
    ''' These fields stay Nothing until Select copies a row into them.
    ''' </summary>
    Private m_strItemID As String
    Private m_strItemDesc As String
    Private m_strBinID As String
    Private m_strSiteID As String
    Private m_strStockRoomID As String
    Private m_strQtyOnHand As String
    Private m_strUOM As String
    ''' <summary>
    ''' Defaults to True, but the constructor always overwrites it.
    ''' </summary>
    Private m_blnShowOnHand As Boolean = True
    Private m_dtItem As DataTable
#End Region

#Region "Properties to Return"
    ''' <summary>
    ''' These properties are declared without a type, so they expose Object while the backing fields
    ''' stay strings.
    ''' </summary>
    Public Property ItemID()
        Get
            Return m_strItemID
        End Get
        Set(ByVal Value)
            m_strItemID = Value
        End Set
    End Property
    Public Property ItemDescription()
        Get
            Return m_strItemDesc
        End Get
        Set(ByVal Value)
            m_strItemDesc = Value
        End Set
    End Property
    Public Property BinID()
        Get
            Return m_strBinID
        End Get
        Set(ByVal Value)
            m_strBinID = Value
        End Set
    End Property
    Public Property SiteID()
        Get
            Return m_strSiteID
        End Get
        Set(ByVal Value)
            m_strSiteID = Value
        End Set
    End Property
    Public Property StockRoomID()
        Get
            Return m_strStockRoomID
        End Get
        Set(ByVal Value)
            m_strStockRoomID = Value
        End Set
    End Property
    Public Property QtyOnHand()
        Get
            Return m_strQtyOnHand
        End Get
        Set(ByVal Value)
            m_strQtyOnHand = Value
        End Set
    End Property
    Public Property UOM()
        Get
            Return m_strUOM
        End Get
        Set(ByVal Value)
            m_strUOM = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' The table is only stored here; Load binds it to the grid.
    ''' </summary>
    Public Sub New(ByVal dtItem As DataTable, ByVal blnShowOnhand As Boolean)
       MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_dtItem = dtItem
        m_blnShowOnHand = blnShowOnhand
    End Sub

    Private Sub frmSelectBin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If m_blnShowOnHand = False Then
                ' A width of zero hides the on-hand column without removing it from the grid.
                Me.colOnHand.Width = 0
            End If
            Me.dgItem.DataSource = m_dtItem

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' With no current row (CurrentRowIndex -1) or an empty grid, the form stays open.
        If (Me.dgItem.CurrentRowIndex < 0 OrElse Me.dgItem.BindingContext(Me.dgItem.DataSource).Count = 0) Then
            Exit Sub
        Else
            Try
                ' Values are read by position: columns 0 to 6 must be bin, item, description,
                ' on-hand, site, stockroom and UOM. A table with fewer columns throws and falls
                ' into the catch below.
                m_strBinID = Me.dgItem(Me.dgItem.CurrentRowIndex, 0).ToString
                m_strItemID = Me.dgItem(Me.dgItem.CurrentRowIndex, 1).ToString
                m_strItemDesc = Me.dgItem(Me.dgItem.CurrentRowIndex, 2).ToString
                m_strQtyOnHand = Me.dgItem(Me.dgItem.CurrentRowIndex, 3).ToString
                m_strSiteID = Me.dgItem(Me.dgItem.CurrentRowIndex, 4).ToString
                m_strStockRoomID = Me.dgItem(Me.dgItem.CurrentRowIndex, 5).ToString
                m_strUOM = Me.dgItem(Me.dgItem.CurrentRowIndex, 6).ToString
                ' Setting OK closes the modal dialog and tells the caller the fields now hold the
                ' chosen row.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                ' The dialog stays open, so the caller gets no partly read row.
                Exit Sub
            End Try
            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If

    End Sub
End Class
