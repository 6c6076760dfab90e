' Downloads the next strip of the current comic for a list item. It looks up the comic's stored
' version record and asks the current definition for the strip after that record's web version. It
' then reports a parse failure, ends an archive run if that strip is already downloaded, or starts
' the download and advances the record. The version record's ComicWebVersion is read to find the
' next strip and overwritten after a download, so repeated calls walk forward one strip at a time.
Imports System.Media
Imports Microsoft.Win32
Imports VellaZa.Libraries.Comic
Imports Ixmetec.Common
Imports Ixmetec.Helpers

Namespace Forms
    Partial Friend Class Main
        Inherits System.Windows.Forms.Form

        Private Delegate Sub MarkAsReadCB(ByVal sender As Object, ByVal e As EventArgs)
        Private Delegate Sub MarkAsUnreadCB(ByVal sender As Object, ByVal e As EventArgs)

        Private Sub doDownloadNextComicItem(ByVal lvItem As ListViewItem)
            Dim comicVersion As VellaZa.Libraries.Comic.Version = Comics.Comic.Service.GetVersionByName(Comics.Comic.CurrentComic.Name)

            ' Get the next comic information including the last item, which we'll use to update the configuration file.
            Dim nextComic As Definition.ComicItem = Comics.Comic.CurrentComic.GetNextComicUrl(comicVersion.ComicWebVersion)

            ' A missing item and an empty image URL are both treated as a parse failure, so the
            ' progress panel is closed before the fatal splash.
            If nextComic Is Nothing OrElse (nextComic.ImageUrl Is Nothing OrElse nextComic.ImageUrl.Length = 0) Then
                Gui.SetProgressDisplayPanel(False, "Done")
                Gui.SplashText("Comic Parse Error", "There was an error while attempting to get the next comic.||" &
                    "The attribute for the Next entry probably isn't matching anything or the ComicImage attribute has run into " &
                    "something unexpected that it is failing to match.", Enumeration.SplashTextType.Fatal)
                SystemSounds.Exclamation.Play()
                Return
            Else
                ' During an archive run, reaching an already-downloaded image URL is taken as the
                ' end of the run.
                If Comics.ArchiveBrowser.IsDownloadingWebArchive AndAlso Comics.ArchiveBrowser.HaveAlreadyDownloadedThisComic(nextComic.ImageUrl) Then
                    Gui.SplashText("Archive Downloaded", "It appears that all 'next' strips for the selected comic have been downloaded.||If you think that there are more comics to download and Ixmetec ended prematurely, then you can try downloading 'next' comics again.", Enumeration.SplashTextType.Success)

                    If Common.Forms.ArchiveBrowser IsNot Nothing Then Comics.ArchiveBrowser.StopAutomatedPreviousComicDownload()
                Else
                    Dim args As New Comics.Download.ComicDownloadParameters(lvItem, nextComic)
                    ' ComicWebVersion moves to this strip's DownloadedFrom only on this branch, so
                    ' the next call continues from here.
                    Comics.Download.DownloadSelectedComic(args)

                    ' Update the configuration with the last web version.
                    comicVersion.ComicWebVersion = nextComic.DownloadedFrom
                End If
            End If
        End Sub

    End Class
End Namespace
