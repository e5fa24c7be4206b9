Namespace GeoSyncGo
''' <summary>
''' The signed-in account: the account row and what the program works out for this session.
''' The session fields are Friend, so they are not written to the table with the row.
''' </summary>
Public Class GoUser
    Inherits GoContainerEntity
    Public Sub New(ByVal WebID As String, ByVal GoUID As String)
        MyBase.New(WebID, GoUID)
    End Sub
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Set at sign-in from GoPlan and Expires; expired accounts get a disabled desktop.
    ''' </summary>
    Private m_IsExpired As Boolean
    ''' <summary>
    ''' Set when the used space is found to exceed Storage.
    ''' </summary>
    Private m_IsOutofSpace As Boolean
    ''' <summary>
    ''' UID and DeviceCnt come from the account database when signing in through ODBC.
    ''' </summary>
    Private m_UID As String = ""
    Private m_DeviceCnt As Integer
    Friend Property IsExpired() As Boolean
        Get
            Return m_IsExpired
        End Get
        Set(ByVal value As Boolean)
            m_IsExpired = value
        End Set
    End Property
    Friend Property IsOutofSpace() As Boolean
        Get
            Return m_IsOutofSpace
        End Get
        Set(ByVal value As Boolean)
            m_IsOutofSpace = value
        End Set
    End Property
    Friend Property UID() As String
        Get
            Return m_UID
        End Get
        Set(ByVal value As String)
            m_UID = value
        End Set
    End Property
    Friend Property DeviceCnt() As Integer
        Get
            Return m_DeviceCnt
        End Get
        Set(ByVal value As Integer)
            m_DeviceCnt = value
        End Set
    End Property
End Class
End Namespace
