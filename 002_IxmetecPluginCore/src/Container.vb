''' <summary>
''' A plugin read from disk: the file it came from and the instance made of its IPlugin type.
''' </summary>
Public Class Container

    Public Property Filename As String

    Public Property IPlugin As IPlugin

End Class
