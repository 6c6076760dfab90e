' Stand-in for the maker's control library (VellaZa.Suite.Controls), which no registry serves:
' its input box, which returns the text typed or Nothing when cancelled.
Public NotInheritable Class General

    <Flags()>
    Public Enum InputBoxOptions
        None = 0
        ''' <summary>OK may be pressed with the box empty.</summary>
        AllowEmpty = 1
        ''' <summary>A wide box, for long texts such as addresses.</summary>
        Large = 2
    End Enum

    Private Sub New()
    End Sub

    ''' <summary>Asks for a text under title and prompt, starting from defaultValue; returns the text, or Nothing when cancelled.</summary>
    Public Shared Function InputBox(title As String, prompt As String, defaultValue As String, options As InputBoxOptions) As String
        Dim width As Integer = If((options And InputBoxOptions.Large) <> 0, 520, 340)
        Using dialog As New Form() With {.Text = title, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent,
                                         .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .ClientSize = New Size(width, 120)}
            Dim promptLabel As New Label() With {.Text = prompt, .Location = New Point(12, 9), .Size = New Size(width - 24, 42)}
            Dim input As New TextBox() With {.Text = defaultValue, .Location = New Point(12, 54), .Width = width - 24}
            Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(width - 168, 86)}
            Dim cancel As New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(width - 87, 86)}
            If (options And InputBoxOptions.AllowEmpty) = 0 Then
                ok.Enabled = input.Text.Length > 0
                AddHandler input.TextChanged, Sub(sender, e) ok.Enabled = input.Text.Length > 0
            End If
            dialog.Controls.AddRange(New Control() {promptLabel, input, ok, cancel})
            dialog.AcceptButton = ok
            dialog.CancelButton = cancel

            If dialog.ShowDialog() = DialogResult.OK Then Return input.Text
            Return Nothing
        End Using
    End Function

End Class
