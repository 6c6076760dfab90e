' Holds the system-level settings in the Interface, Metrics and Misc groups and moves them to and
' from an XML file through the Xml helper. Load falls back to a new instance flagged
' IsNewSettingsFile when the helper returns Nothing. Load then stamps FileName, which is
' XmlIgnore'd and so never read from the file. Save needs that FileName.
Imports Ixmetec.Settings.Utility

''' <summary>
''' Inside Ixmetec.Settings the name System refers to this class, which is why framework types in
''' this library are written as Global.System.
''' </summary>
<Global.System.Xml.Serialization.XmlType("Ixmetec.Settings.System")>
Public Class System

    <Global.System.Xml.Serialization.XmlIgnore()>
    Public FileName As String = Nothing

    <Global.System.Xml.Serialization.XmlIgnore()>
    Public IsNewSettingsFile As Boolean

    Public Property [Interface] As Classes.SystemClasses.[Interface]

    Public Property Metrics As Classes.SystemClasses.Metrics

    Public Property Misc As Classes.SystemClasses.Misc

    Public Sub New()
        Me.New(Nothing)
    End Sub
    Public Sub New(fileName As String)

        Me.FileName = fileName

        Me.[Interface] = New Classes.SystemClasses.[Interface]()
        Me.Metrics = New Classes.SystemClasses.Metrics()
        Me.Misc = New Classes.SystemClasses.Misc()

    End Sub

    Public Shared Function Load(fileName As String) As System

        Dim item As System = Xml.Load(Of System)(fileName)

        If item Is Nothing Then

            item = New System(fileName)
            item.IsNewSettingsFile = True

        End If

        item.FileName = fileName

        Return item

    End Function
    Public Sub Save()

        ' A System built with the parameterless constructor has no FileName, so Save throws until
        ' one is assigned.
        If Me.FileName Is Nothing Then
            Throw New ArgumentException("The FileName property is null (Nothing in Visual Basic). It needs to be set using the constructor.", "FileName")
        End If

        Xml.Save(Me, Me.FileName)

    End Sub

End Class
