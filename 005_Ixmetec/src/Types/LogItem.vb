' Represents one log entry: a timestamp captured at construction, a kind from LogType that
' defaults to Information, and message text that defaults to empty. Only the kind and the text can
' be changed afterward.
Imports Ixmetec.Enumeration
Namespace Types
    Friend Class LogItem
        Sub New()
            ' DateTime.Now records local time, so entries made across a clock change may not sort
            ' in creation order.
            _time = DateTime.Now

        End Sub
        Private _time As DateTime
        <ComponentModel.Category(""), _
          ComponentModel.Description(""), _
          ComponentModel.Browsable(True)> _
        Public ReadOnly Property Time() As DateTime
            Get
                Return _time
            End Get
        End Property

        Private _type As LogType = LogType.Information
        <ComponentModel.DefaultValue(GetType(LogType), "Information"), _
        ComponentModel.Category(""), _
        ComponentModel.Browsable(True), _
        ComponentModel.Description("")> _
        Public Property Type() As LogType
            Get
                Return _type
            End Get
            Set(ByVal value As LogType)
                _type = value
            End Set
        End Property

        Private _text As String = ""
        <ComponentModel.DefaultValue(""), _
        ComponentModel.Description(""), _
        ComponentModel.Category(""), _
        ComponentModel.Browsable(True)> _
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value

            End Set
        End Property

    End Class

End Namespace
