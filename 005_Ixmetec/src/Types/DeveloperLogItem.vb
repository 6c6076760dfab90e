' Pairs a developer-log kind with an arbitrary payload. Both are set in the constructor and
' exposed only through read-only properties, so an item cannot change after it is created.
Imports VellaZa.Libraries.Comic

Namespace Types
    Friend Class DeveloperLogItem
        Public Sub New(ByVal method As DevelopersLogType, ByVal data As Object)

            _method = method
            _data = data
        End Sub

        Private _method As DevelopersLogType = Nothing
        <ComponentModel.DefaultValue(GetType(DevelopersLogType), "None"), _
        ComponentModel.Category(""), _
        ComponentModel.Description(""), _
        ComponentModel.Browsable(True)> _
        Public ReadOnly Property Method() As DevelopersLogType
            Get
                Return _method
            End Get
        End Property

        ''' <summary>
        ''' Any value, including Nothing, is stored as given, with no check against Method.
        ''' </summary>
        Private _data As Object
        <ComponentModel.Description(""), _
        ComponentModel.Browsable(True), _
        ComponentModel.Category("")> _
        Public ReadOnly Property Data() As Object
            Get
                Return _data

            End Get
        End Property
    End Class
End Namespace
