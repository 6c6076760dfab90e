' Describes one key binding: a key plus Ctrl, Shift and Alt flags mapped to an InputAction, with
' every property stored as an XML attribute.
Namespace Input
Public Class InputItem
    ''' <summary>
    ''' Each DefaultValue matches its property's initializer, so XmlSerializer leaves out attributes
    ''' that are still at their defaults.
    ''' </summary>
    <ComponentModel.DefaultValue(True), Xml.Serialization.XmlAttribute()> _
    Public Property Enabled As Boolean = True
    <ComponentModel.DefaultValue(GetType(Keys), "None"), Xml.Serialization.XmlAttribute()> _
    Public Property Key As Keys = Keys.None
    <Xml.Serialization.XmlAttribute(), ComponentModel.DefaultValue(False)> _
    Public Property ModifierControl As Boolean
    <Xml.Serialization.XmlAttribute(), ComponentModel.DefaultValue(False)> _
    Public Property ModifierShift As Boolean
    <ComponentModel.DefaultValue(False), Xml.Serialization.XmlAttribute()> _
    Public Property ModifierAlt As Boolean
    <Xml.Serialization.XmlAttribute(), ComponentModel.DefaultValue(GetType(InputAction), "None")> _
    Public Property Action As InputAction = InputAction.None
    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor to rebuild items.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Leaves all three modifiers False and Enabled True.
    ''' </summary>
    Public Sub New(ByVal key As Keys, ByVal action As InputAction)
        Me.Key = key
        Me.Action = action
    End Sub
    Public Sub New(ByVal key As Keys, ByVal modifierCtrl As Boolean, ByVal modifierShift As Boolean, ByVal modifierAlt As Boolean, ByVal action As InputAction)
        Me.Key = key
        Me.ModifierControl = modifierCtrl
        Me.ModifierShift = modifierShift
        Me.ModifierAlt = modifierAlt
        Me.Action = action
    End Sub
    ''' <summary>
    ''' Modifiers always follow the key in Shift, Ctrl, Alt order, whatever was pressed first: Key S
    ''' with Ctrl and Shift gives "S, Shift, Ctrl".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim returnText As String = Me.Key.ToString
        If Me.ModifierShift = True Then
            returnText &= ", Shift"
        End If
        If Me.ModifierControl = True Then
            returnText &= ", Ctrl"
        End If
        If Me.ModifierAlt = True Then
            returnText &= ", Alt"
        End If
        Return returnText
    End Function
End Class
End Namespace
