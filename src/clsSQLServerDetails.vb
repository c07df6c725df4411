''' <summary>
''' Holds the connection details of one SQL Server as five plain strings: server name, database,
''' port, user name and password. Each property reads and writes its backing field with no checks,
''' so any value, including Nothing, passes through unchanged. Nothing in this class builds a
''' connection string from these values or opens a connection.
''' </summary>
Public Class clsSQLServerDetails

#Region "Initialization"
    Public Sub New()
    End Sub
#End Region

#Region "Variables"
    Private m_strSQLServerName As String
    Private m_strSQLDatabaseName As String
    ''' <summary>
    ''' The port is held as text, not a number, so it is never range-checked here.
    ''' </summary>
    Private m_strSQLPort As String
    Private m_strSQLUsername As String
    Private m_strSQLPassword As String
#End Region

#Region "Methods"
    Public Property SQLServerName() As String
        Get
            Return m_strSQLServerName
        End Get
        Set(ByVal value As String)
            m_strSQLServerName = value
        End Set
    End Property

    Public Property SQLDatabaseName() As String
        Get
            Return m_strSQLDatabaseName
        End Get
        Set(ByVal value As String)
            m_strSQLDatabaseName = value
        End Set
    End Property

    Public Property SQLPort() As String
        Get
            Return m_strSQLPort
        End Get
        Set(ByVal value As String)
            m_strSQLPort = value
        End Set
    End Property

    Public Property SQLUsername() As String
        Get
            Return m_strSQLUsername
        End Get
        Set(ByVal value As String)
            m_strSQLUsername = value
        End Set
    End Property


    ''' <summary>
    ''' The password is stored and returned as plain text.
    ''' </summary>
    Public Property SQLPassword() As String
        Get
            Return m_strSQLPassword
        End Get
        Set(ByVal value As String)
            m_strSQLPassword = value
        End Set
    End Property
#End Region

End Class
