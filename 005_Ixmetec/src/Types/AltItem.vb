' Holds one alt-text entry for a comic file as a serializable pair of strings, which XmlSerializer
' writes as attributes rather than child elements.
Namespace Types
    <Serializable()> _
    Public Class AltItem
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create instances when
        ''' loading.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Both fields start empty; with DefaultValue(""), XmlSerializer omits the attribute while
        ''' the value stays empty.
        ''' </summary>
        Private _comicFilename As String = ""
        <ComponentModel.Browsable(True)> _
        <ComponentModel.Category("")> _
        <Xml.Serialization.XmlAttribute()> _
        <ComponentModel.Description(""), _
        ComponentModel.DefaultValue("")> _
        Public Property ComicFilename() As String
            Get
                Return _comicFilename
            End Get
            Set(ByVal value As String)
                _comicFilename = value

            End Set
        End Property

        Private _altText As String = ""
        <ComponentModel.Description(""), _
        ComponentModel.DefaultValue(""), _
        ComponentModel.Category(""), _
        ComponentModel.Browsable(True), _
        Xml.Serialization.XmlAttribute()> _
        Public Property AltText() As String
            Get
                Return _altText
            End Get
            Set(ByVal value As String)
                _altText = value

            End Set
        End Property

    End Class
End Namespace
