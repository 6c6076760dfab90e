' Holds all settings as seven section objects and moves them to and from an XML file through
' Utility.Xml. Load reads the file, or builds a fresh instance flagged as new when nothing is
' read, then records the path that Save writes back to.
Imports System.Xml.Serialization
Imports Ixmetec.Settings.Classes.UserClasses

Public Class User

    ''' <summary>
    ''' Left out of the XML, so a deserialized instance has no path until Load assigns one.
    ''' </summary>
    <XmlIgnore()> Public FileName As String = Nothing
    <XmlIgnore()> Public IsNewSettingsFile As Boolean

    Public Property Advanced As Advanced
    Public Property Archival As Archival
    Public Property Comics As Comics
    Public Property Input As Input
    Public Property [Interface] As [Interface]
    Public Property Network As Network
    Public Property Startup As Startup

    ''' <summary>
    ''' XmlSerializer builds instances through this constructor, so any section absent from the file
    ''' keeps these defaults.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing)
    End Sub

    Public Sub New(ByVal fileName As String)
        Me.FileName = fileName

        Me.Advanced = New Advanced
        Me.Archival = New Archival
        Me.Comics = New Comics
        Me.Input = New Input
        Me.[Interface] = New [Interface]
        Me.Network = New Network
        Me.Startup = New Startup
    End Sub

    Public Shared Function Load(ByVal fileName As String) As User
        Dim settings As User = Utility.Xml.Load(Of User)(fileName)
        ' A missing or unparsable file gives Nothing here.
        If settings Is Nothing Then
            settings = New User(fileName)
            settings.IsNewSettingsFile = True
        End If
        settings.FileName = fileName

        Return settings
    End Function

    Public Sub Save()
        ' An empty string passes this check and is rejected by Utility.Xml.Save.
        If Me.FileName Is Nothing Then
            Throw New ArgumentException("The FileName property is null (Nothing in Visual Basic). It needs to be set using the constructor.", "FileName")
        End If
        Utility.Xml.Save(Me, Me.FileName)
    End Sub

End Class
