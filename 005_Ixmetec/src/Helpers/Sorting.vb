Namespace Helpers

    Friend Class Sorting

        ''' <summary>
        ''' Orders file names as a person would: runs of digits compare by their number, so
        ''' "strip2.png" comes before "strip10.png"; other text compares regardless of case.
        ''' </summary>
        Friend Class NaturalSort
            Implements IComparer(Of String)

            Friend Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
                If x Is Nothing OrElse y Is Nothing Then Return String.Compare(x, y)

                Dim i As Integer = 0, j As Integer = 0
                While i < x.Length AndAlso j < y.Length
                    If Char.IsDigit(x(i)) AndAlso Char.IsDigit(y(j)) Then
                        Dim startX As Integer = i, startY As Integer = j
                        While i < x.Length AndAlso Char.IsDigit(x(i)) : i += 1 : End While
                        While j < y.Length AndAlso Char.IsDigit(y(j)) : j += 1 : End While
                        ' Leading zeros are dropped, then the longer number is the larger one.
                        Dim numberX As String = x.Substring(startX, i - startX).TrimStart("0"c)
                        Dim numberY As String = y.Substring(startY, j - startY).TrimStart("0"c)
                        If numberX.Length <> numberY.Length Then Return numberX.Length.CompareTo(numberY.Length)
                        Dim result As Integer = String.CompareOrdinal(numberX, numberY)
                        If result <> 0 Then Return result
                    Else
                        Dim result As Integer = Char.ToLowerInvariant(x(i)).CompareTo(Char.ToLowerInvariant(y(j)))
                        If result <> 0 Then Return result
                        i += 1 : j += 1
                    End If
                End While

                Return (x.Length - i).CompareTo(y.Length - j)
            End Function

        End Class

    End Class

End Namespace
