Namespace Utility.Windows

    Public Class Forms
        ''' <summary>
        ''' CreateParams is a class, so the object passed in is changed and returned. When drop
        ''' shadows are not supported, it comes back unchanged.
        ''' </summary>
        Public Shared Function GetCreateParamsForDropShadow(ByVal myBaseParams As CreateParams) As CreateParams
            Dim returnValue As CreateParams = myBaseParams

            If OSFeature.IsPresent(SystemParameter.DropShadow) Then
                returnValue.ClassStyle = &H20808
                returnValue.Style = &H84000000
                returnValue.ExStyle = &H88
            End If

            Return returnValue
        End Function
    End Class

End Namespace
