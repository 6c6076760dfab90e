' Records one log entry with its creation time, type, plugin name and text, with attributes for
' property-grid display.
Namespace Logging
Public Class LogItem
    ''' <summary>
    ''' Time has no setter and is set only by the constructor, so it marks when the item was
    ''' created.
    ''' </summary>
    <ComponentModel.Browsable(True), _
    ComponentModel.Category(""), _
    ComponentModel.Description("")> _
    Public ReadOnly Property Time As DateTime

    <ComponentModel.Browsable(True), _
    ComponentModel.Category(""), _
    ComponentModel.DefaultValue(GetType(LogType), "Information"), _
    ComponentModel.Description("")> _
    Public Property Type As LogType = LogType.Information

    <ComponentModel.Browsable(True), _
    ComponentModel.Category(""), _
    ComponentModel.DefaultValue(""), _
    ComponentModel.Description("")> _
    Public Property Plugin As String = ""

    <ComponentModel.Browsable(True), _
    ComponentModel.Category(""), _
    ComponentModel.DefaultValue(""), _
    ComponentModel.Description("")> _
    Public Property Text As String = ""

    ''' <summary>
    ''' DateTime.Now gives local time, not UTC.
    ''' </summary>
    Public Sub New()
        Me.Time = DateTime.Now
    End Sub
End Class
End Namespace
