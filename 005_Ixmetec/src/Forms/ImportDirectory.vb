Namespace Forms
''' <summary>
''' The options of an imported directory: the virtual comic's name, and whether it links to the
''' directory (a section in Virtual.ini naming its Path) or copies it into the archive folder,
''' where a folder that no definition names is listed as a comic of its own.
''' </summary>
Friend Class ImportDirectory

    Private ReadOnly _directory As String

    Friend Sub New(ByVal directory As String)
        InitializeComponent()
        _directory = directory
        labDirectory.Text = "Directory: " & directory
        txtName.Text = Helpers.Path.GetLastPath(directory)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim name As String = Helpers.IO.ValidateFileName(txtName.Text.Trim)
        If name.Length = 0 Then
            MessageBox.Show("Please enter a name for the comic.", "Import Directory", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' A name already used by a virtual comic (linked or copied) would list two comics as one.
        If Comics.Comic.GetVirtualComicType(name) <> Enumeration.VirtualType.Unknown Then
            MessageBox.Show("A virtual comic named " & name & " already exists. Please choose another name.", "Import Directory", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim errorMessage As String = ""
        Dim imported As Boolean
        If rdoLink.Checked Then
            imported = Helpers.INI.WriteString(name, "Path", _directory, Common.Locations.File.ComicsVirtual)
            If Not imported Then errorMessage = "The link couldn't be written to " & Common.Locations.File.ComicsVirtual & "."
        Else
            Cursor = Cursors.WaitCursor
            imported = Helpers.Path.Copy(_directory, IO.Path.Combine(Common.Locations.Path.ComicsArchive, name), errorMessage)
            Cursor = Cursors.Default
        End If

        If Not imported Then
            MessageBox.Show("There was a problem importing the directory." & vbNewLine & vbNewLine & "    Directory: " & _directory & vbNewLine & "    Error: " & errorMessage, "Import Directory", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        DialogResult = DialogResult.OK
        Close()
        Common.Forms.Main.mnuComics_Definitions_Reload.PerformClick()
    End Sub

End Class
End Namespace
