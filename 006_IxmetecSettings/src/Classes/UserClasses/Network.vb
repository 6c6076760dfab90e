Imports System.Xml.Serialization
Imports Ixmetec.Settings.Enumeration

Namespace Classes.UserClasses
''' <summary>
''' Network and update-check settings. With no constructor, a new instance has both flags False, a
''' Nothing proxy address and port 0.
''' </summary>
Partial Public Class Network

    ''' <summary>
    ''' Each field backs exactly one property below, and no setter touches any field but its own, so
    ''' every setting can be changed without affecting the others.
    ''' </summary>
    Private _AutoCheckForNewIxmetecRelease As Boolean
    Private _AutoUpdateChecker As Boolean
    ''' <summary>
    ''' The proxy address and port are stored whether or not UseIxmetecProxy is True, and nothing in
    ''' this class clears them when that flag is switched off.
    ''' </summary>
    Private _IxmetecProxyAddress As String
    Private _IxmetecProxyPort As Integer
    Private _UpdateCheckType As UpdateCheckType
    Private _UseIxmetecProxy As Boolean

#Region "Properties"

    Public Property AutoCheckForNewIxmetecRelease() As Boolean
        Get
            Return _AutoCheckForNewIxmetecRelease
        End Get
        Set(ByVal value As Boolean)
            _AutoCheckForNewIxmetecRelease = value
        End Set
    End Property

    Public Property AutoUpdateChecker() As Boolean
        Get
            Return _AutoUpdateChecker
        End Get
        Set(ByVal value As Boolean)
            _AutoUpdateChecker = value
        End Set
    End Property

    Public Property IxmetecProxyAddress() As String
        Get
            Return _IxmetecProxyAddress
        End Get
        Set(ByVal value As String)
            ' The value is kept as given, including Nothing or an empty string, with no trimming
            ' or format check here.
            _IxmetecProxyAddress = value
        End Set
    End Property

    Public Property IxmetecProxyPort() As Integer
        Get
            Return _IxmetecProxyPort
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, so a negative number or one above 65535 is stored
            ' unchanged.
            _IxmetecProxyPort = value
        End Set
    End Property

    ''' <summary>
    ''' An unset value is CurrentCategory, the enum's value 0.
    ''' </summary>
    Public Property UpdateCheckType() As UpdateCheckType
        Get
            Return _UpdateCheckType
        End Get
        Set(ByVal value As UpdateCheckType)
            ' Any value of the enum type is stored, including a numeric cast that names no defined
            ' member.
            _UpdateCheckType = value
        End Set
    End Property

    Public Property UseIxmetecProxy() As Boolean
        Get
            Return _UseIxmetecProxy
        End Get
        Set(ByVal value As Boolean)
            _UseIxmetecProxy = value
        End Set
    End Property

#End Region

End Class
End Namespace
