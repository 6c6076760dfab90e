Namespace Forms
Friend Class About

    ''' <summary>
    ''' The title, product label and version all come from the running application's assembly
    ''' information, so they follow it and need no editing here.
    ''' </summary>
    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "About " & Application.ProductName
        labProduct.Text = Application.ProductName
        labVersion.Text = "Version " & Application.ProductVersion
    End Sub

    ' The application data directory holds Comics.xml, the settings and the archive (see the Database window's message).
    Private Sub lnkApplicationData_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkApplicationData.LinkClicked
        ' Launch reports failure by returning False; the message then shows the path so the user
        ' can open it by hand.
        If Not Helpers.General.Launch(Common.Locations.Path.ApplicationData) Then
            MessageBox.Show("There was a problem opening the application data directory." & Environment.NewLine & Environment.NewLine & "    Directory: " & Common.Locations.Path.ApplicationData, "About", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
End Namespace
