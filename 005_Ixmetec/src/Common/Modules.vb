' Starts a helper program chosen by module type and shows an error box when it cannot be started.
Namespace Common
    Friend Class Modules
        ''' <summary>
        ''' Only SuggestComic has a path; any other value returns False without a message. Returns
        ''' True when Helpers.General.Launch succeeds.
        ''' </summary>
        Friend Shared Function Launch(ByVal type As Enumeration.Module) As Boolean
            Dim modulePath As String = Nothing
            Select Case type
                Case Enumeration.Module.SuggestComic : modulePath = Common.Locations.Modules.SuggestComic
                Case Else : Return False
            End Select

            If Helpers.General.Launch(modulePath) Then Return True
            Windows.Forms.MessageBox.Show("There was an error launching the " & type.ToString & " module. It may be missing." & vbNewLine & vbNewLine & _
                                          "  Module: " & modulePath, "Launch Module", _
                                          Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Function
    End Class ' Modules
End Namespace
