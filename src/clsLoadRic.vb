''' <summary>
''' Holds one record as string properties over private fields: site, stock room, item, bin, on-hand
''' and issued quantities, requester, shift, reference, project and cost coding, the DBS segment
''' fields and a sync flag. Each property only reads or writes its own field, with no validation,
''' trimming or conversion, so quantities stay as text. Every string field starts as an empty string
''' and IsSynced starts False, so a new instance reads back blanks rather than Nothing.
''' clsLoadRicList gathers these records into one list.
''' </summary>
Public Class clsLoadRic
    Private m_strSiteID As String = ""
    Private m_strStockRoomID As String = ""
    Private m_strItemID As String = ""
    Private m_strItemDesc As String = ""
    Private m_strBinID As String = ""
    ''' <summary>
    ''' Quantities are stored as text, so a value that is not a number can be held here.
    ''' clsMethods.ParseDecimal turns such text into 0 when it is converted.
    ''' </summary>
    Private m_strOnHandQty As String = ""
    Private m_strIssuesQty As String = ""
    Private m_strRequesterID As String = ""
    Private m_strRequesterName As String = ""
    Private m_strShiftID As String = ""
    Private m_strReferenceNBR As String = ""
    Private m_strProjectEntityID As String = ""
    Private m_strProjectID As String = ""
    Private m_strComponentID As String = ""
    Private m_strCostElementID As String = ""
    Private m_strLDREntityID As String = ""
    ''' <summary>
    ''' The field and its property keep the spelling Divison, and code that reads the property must
    ''' use that name.
    ''' </summary>
    Private m_strDBSDivison As String = ""
    Private m_strDBSAccount As String = ""
    Private m_strDBSDepartment As String = ""
    Private m_strDBSProduct As String = ""
    Private m_strDBSProject As String = ""
    ''' <summary>
    ''' Starts False on every new record. Nothing in this class sets it to True, so the flag changes
    ''' only when a caller sets IsSynced.
    ''' </summary>
    Private m_blnIsSynced As Boolean = False


    ''' <summary>
    ''' Setters accept any value, including Nothing, which then replaces the empty-string default.
    ''' </summary>
    Public Property SiteID() As String
        Get
            Return m_strSiteID
        End Get
        Set(ByVal value As String)
            m_strSiteID = value
        End Set
    End Property


    Public Property StockRoomID() As String
        Get
            Return m_strStockRoomID
        End Get
        Set(ByVal value As String)
            m_strStockRoomID = value
        End Set
    End Property


    Public Property ItemID() As String
        Get
            Return m_strItemID
        End Get
        Set(ByVal value As String)
            m_strItemID = value
        End Set
    End Property

    Public Property ItemDesc() As String
        Get
            Return m_strItemDesc
        End Get
        Set(ByVal value As String)
            m_strItemDesc = value
        End Set
    End Property

    Public Property BinID() As String
        Get
            Return m_strBinID
        End Get
        Set(ByVal value As String)
            m_strBinID = value
        End Set
    End Property

    ''' <summary>
    ''' OnHandQty and IssuesQty are independent: setting one never changes the other, and no
    ''' relation between them is kept here.
    ''' </summary>
    Public Property OnHandQty() As String
        Get
            Return m_strOnHandQty
        End Get
        Set(ByVal value As String)
            m_strOnHandQty = value
        End Set
    End Property

    Public Property IssuesQty() As String
        Get
            Return m_strIssuesQty
        End Get
        Set(ByVal value As String)
            m_strIssuesQty = value
        End Set
    End Property

    ''' <summary>
    ''' RequesterID and RequesterName are set separately, so nothing here keeps the name matching
    ''' the ID.
    ''' </summary>
    Public Property RequesterID() As String
        Get
            Return m_strRequesterID
        End Get
        Set(ByVal value As String)
            m_strRequesterID = value
        End Set
    End Property

    Public Property RequesterName() As String
        Get
            Return m_strRequesterName
        End Get
        Set(ByVal value As String)
            m_strRequesterName = value
        End Set
    End Property

    Public Property ShiftID() As String
        Get
            Return m_strShiftID
        End Get
        Set(ByVal value As String)
            m_strShiftID = value
        End Set
    End Property

    Public Property ReferenceNBR() As String
        Get
            Return m_strReferenceNBR
        End Get
        Set(ByVal value As String)
            m_strReferenceNBR = value
        End Set
    End Property

    ''' <summary>
    ''' The project fields here and the DBS fields below are separate sets of coding, and nothing
    ''' here fills one set from the other.
    ''' </summary>
    Public Property ProjectEntityID() As String
        Get
            Return m_strProjectEntityID
        End Get
        Set(ByVal value As String)
            m_strProjectEntityID = value
        End Set
    End Property

    Public Property ProjectID() As String
        Get
            Return m_strProjectID
        End Get
        Set(ByVal value As String)
            m_strProjectID = value
        End Set
    End Property

    Public Property ComponentID() As String
        Get
            Return m_strComponentID
        End Get
        Set(ByVal value As String)
            m_strComponentID = value
        End Set
    End Property

    Public Property CostElementID() As String
        Get
            Return m_strCostElementID
        End Get
        Set(ByVal value As String)
            m_strCostElementID = value
        End Set
    End Property

    Public Property LDREntityID() As String
        Get
            Return m_strLDREntityID
        End Get
        Set(ByVal value As String)
            m_strLDREntityID = value
        End Set
    End Property

    Public Property DBSDivison() As String
        Get
            Return m_strDBSDivison
        End Get
        Set(ByVal value As String)
            m_strDBSDivison = value
        End Set
    End Property

    Public Property DBSAccount() As String
        Get
            Return m_strDBSAccount
        End Get
        Set(ByVal value As String)
            m_strDBSAccount = value
        End Set
    End Property

    Public Property DBSDepartment() As String
        Get
            Return m_strDBSDepartment
        End Get
        Set(ByVal value As String)
            m_strDBSDepartment = value
        End Set
    End Property

    Public Property DBSProduct() As String
        Get
            Return m_strDBSProduct
        End Get
        Set(ByVal value As String)
            m_strDBSProduct = value
        End Set
    End Property

    Public Property DBSProject() As String
        Get
            Return m_strDBSProject
        End Get
        Set(ByVal value As String)
            m_strDBSProject = value
        End Set
    End Property

    ''' <summary>
    ''' The only non-string property. It reads back False until something sets it.
    ''' </summary>
    Public Property IsSynced() As Boolean
        Get
            Return m_blnIsSynced
        End Get
        Set(ByVal value As Boolean)
            m_blnIsSynced = value
        End Set
    End Property

End Class
