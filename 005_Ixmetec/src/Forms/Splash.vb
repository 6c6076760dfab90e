' Splash window shown during startup. It appears without taking focus, gets a random light
' background and is placed at the middle left. It clears the shared reference to itself when it
' closes.
Namespace Forms
Friend Class Splash

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GenerateRandomBackgroundColour()
        sepSeparator.Refresh()
        VellaZa.Suite.Controls.Common.General.PositionForm(Me, VellaZa.Suite.Controls.Common.General.FormPosition.MiddleLeft, New VellaZa.Suite.Controls.Common.General.Margin(0, 6, 0, 5))
    End Sub

    Private Sub Splash_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Startup status updates check this reference, so clearing it stops them writing to a
        ' closed form.
        Common.Forms.Splash = Nothing
    End Sub

    Private Sub GenerateRandomBackgroundColour()
        Dim r As New System.Random()
        ' Random.Next excludes its upper bound, so each channel falls between 172 and 209.
        Me.graBkg.StartColor = Color.FromArgb(r.Next(172, 210), r.Next(172, 210), r.Next(172, 210))
    End Sub

End Class
End Namespace
