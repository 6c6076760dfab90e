' Overwrites the class style, window style and extended style of the passed CreateParams with
' fixed values when the system reports drop-shadow support, and otherwise returns it unchanged.
Namespace Utility.Windows

    Public Class Forms
        Public Shared Function GetCreateParamsForDropShadow(ByVal myBaseParams As CreateParams) As CreateParams
            If OSFeature.IsPresent(SystemParameter.DropShadow) Then
                myBaseParams.ClassStyle = &H20808
                myBaseParams.Style = &H84000000
                myBaseParams.ExStyle = &H88
            End If

            Return myBaseParams
        End Function
    End Class

End Namespace
