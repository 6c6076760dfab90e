' Imports a comic archive by extracting its entries, without folder paths, into a folder under the
' comics archive location named after the file without its extension. The main form shows a wait
' cursor during the blocking extraction, and a nonzero archiver exit brings up an error box.
Imports System.Windows.Forms

Namespace Helpers

    Friend Class Cbr
        Friend Shared Sub Import(ByVal fileName As String)
            Dim comicArchive As Archive

            Common.Forms.Main.Cursor = Cursors.WaitCursor

            comicArchive = New Archive(Common.Locations.Tools.Archiver) With {.Filename = fileName}
            With comicArchive
                .ExtractionMethod = Archive.ExtractionType.Extract
                .DecompressionDestination = System.IO.Path.Combine(Common.Locations.Path.ComicsArchive, System.IO.Path.GetFileNameWithoutExtension(fileName))
                ' The Zip type is set whatever the file's extension is; for extraction it produces
                ' the same arguments as SevenZip.
                .Archiver = Archive.ArchiveType.Zip
            End With

            Path.Create(comicArchive.DecompressionDestination)

            If Not (comicArchive.Decompress()) Then
                MessageBox.Show("There was a problem extracting the archive. Unfortunately no error message is available to determine what the problem may be.", "Import CBR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Common.Forms.Main.Cursor = Cursors.Default
        End Sub ' Import
    End Class ' Cbr

End Namespace ' Ixmetec.Helpers
