''' <summary>
''' What a plugin tells about itself (Plugin) and its author (Author).
''' </summary>
Public Class PluginInformation

    ''' <summary>
    ''' Created along with the object, so the constructor can fill it directly without a null check.
    ''' </summary>
    Public Property Plugin As New PluginClass

    Public Property Author As New AuthorClass

    ''' <summary>
    ''' Only Plugin's name, version, images, description and website are set here; Type stays
    ''' Standard, Guid stays empty and every Author field keeps its empty string.
    ''' </summary>
    Public Sub New(name As String, version As Version, smallImage As Image, largeImage As Image, description As String, website As String)
        With Me.Plugin
            .Name = name
            .Version = version
            .SmallImage = smallImage
            .LargeImage = largeImage
            .Description = description
            .Website = website
        End With
    End Sub

    Public Class PluginClass

        Public Property Name As String = ""

        ''' <summary>
        ''' Unlike the text properties, Version and both images have no default and stay Nothing
        ''' unless given.
        ''' </summary>
        Public Property Version As Version

        Public Property Type As PluginType = PluginType.Standard

        Public Property Website As String = ""

        Public Property Description As String = ""

        Public Property Guid As String = ""

        Public Property SmallImage As Image

        Public Property LargeImage As Image

    End Class

    Public Class AuthorClass

        Public Property Name As String = ""

        Public Property Email As String = ""

        Public Property Website As String = ""

        Public Property Notes As String = ""

    End Class

End Class
