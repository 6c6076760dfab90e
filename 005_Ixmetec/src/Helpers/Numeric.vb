' Small integer helpers for picking and clamping values, computing a percentage and formatting a
' byte count with units.
Namespace Helpers
	Friend Class Numeric

		Friend Shared Function GetSmallest(value1 As Integer, value2 As Integer) As Integer
			If value1 < value2 Then Return value1
			Return value2
		End Function

		Friend Shared Function GetBiggest(value1 As Integer, value2 As Integer) As Integer
			If value1 > value2 Then Return value1
			Return value2
		End Function

		''' <summary>
		''' Integer / gives a Double in Visual Basic, so 1 of 3 yields 33.33…. A total of zero gives
		''' infinity or NaN instead of throwing.
		''' </summary>
		Friend Shared Function GetPercentage(current As Integer, total As Integer) As Double
			Return (current / total) * 100
		End Function

		''' <summary>
		''' The lower bound is applied first, so if lowerBound exceeds upperBound the result is
		''' upperBound.
		''' </summary>
		Friend Shared Function EnsureBetween(value As Integer, lowerBound As Integer, upperBound As Integer) As Integer
			If value < lowerBound Then value = lowerBound
			If value > upperBound Then value = upperBound
			Return value
		End Function

		Friend Shared Function FormatBytes(formatMask As String, bytes As Long) As String
			Dim units As String = "Bytes"
			' Each step is integer division, so 1536 becomes "1 KB". Exactly 1024 stays "1,024
			' Bytes" because the test is strictly greater.
			If bytes > 1024 Then bytes \= 1024 : units = "KB"
			If bytes > 1024 Then bytes \= 1024 : units = "MB"
			If bytes > 1024 Then bytes \= 1024 : units = "GB"
			Return formatMask.Replace("%s", bytes.ToString("N0")).Replace("%u", units)
		End Function

	End Class
End Namespace
