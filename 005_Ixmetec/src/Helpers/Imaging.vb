' Image helpers for the comic viewer. They provide a file-dialog pattern list of image types, a
' zoom that grows or shrinks a picture by 40% per step, and a save routine that picks the output
' format from the save dialog's selected filter.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace Helpers

    Friend Class Imaging
        ''' <summary>
        ''' A semicolon-separated wildcard list in the form that file dialog filters use.
        ''' </summary>
        Friend Shared SupportedFormats As String = "*.png;*.gif;*.jpg;*.jpeg;*.jpe;*.bmp;*.tif;*.tiff;*.ico;*.wmf;*.emf"

        ''' <summary>
        ''' Each call scales both sides by 40% of the current size, so repeated steps compound:
        ''' 100x200 becomes 140x280 going in and 60x120 going out. The result is a new bitmap,
        ''' except when zooming out would go too small, in which case the same image instance is
        ''' returned.
        ''' </summary>
        Friend Shared Function ZoomImage(ByVal image As Image, ByVal direction As Enumeration.Direction) As Image
            Dim zoomLevel As Single
            Dim width As Integer
            Dim height As Integer

            If (direction = Enumeration.Direction.In) Then
                zoomLevel = 0.4F
            Else
                zoomLevel = -0.4F
            End If

            ' CInt rounds to the nearest integer. Zooming out a 53-pixel width gives 31.8, which
            ' rounds to 32, and the check below treats that as too small.
            width = CInt(image.Width + image.Width * zoomLevel)
            height = CInt(image.Height + image.Height * zoomLevel)

            '32 is the minimum size for the bitmap object.
            'Making generated bitmap smaller than this causes an Out of Memory error.
            If (direction = Enumeration.Direction.Out AndAlso ((width <= 32) Or (height <= 32))) Then
                ' Only zooming out is limited; zooming in is never refused, whatever the size.
                Return image
            Else
                Dim zoomedBitmap = New Bitmap(width, height)
                Dim graphic As Graphics = Graphics.FromImage(zoomedBitmap)

                ' Drawing into the full bitmap rectangle stretches the source to the new size.
                graphic.DrawImage(image, 0, 0, zoomedBitmap.Width, zoomedBitmap.Height)
                graphic.Dispose()

                Return zoomedBitmap
            End If
        End Function

        ''' <summary>
        ''' FilterIndex is 1-based. With includeFileCopy, the first filter copies the current comic
        ''' file unchanged and Png, Jpeg, Gif and Bmp move to indexes 2 to 5; without it they sit at
        ''' 1 to 4. Any other index writes nothing.
        ''' </summary>
        Friend Shared Function SaveImage(ByVal image As Image, ByRef saveFileDialog As SaveFileDialog, ByVal includeFileCopy As Boolean) As Boolean
            Dim filterIndex = saveFileDialog.FilterIndex

            Try
                If includeFileCopy Then
                    Select Case filterIndex
                        'Comic
                        Case 1
                            ' A False result from the copy only shows a message and raises no
                            ' exception.
                            If Not (IO.CopyFile(Comics.Comic.CurrentFilename, saveFileDialog.FileName)) Then
                                MessageBox.Show("The comic was not found." + ControlChars.NewLine + ControlChars.NewLine + "  Comic File: " + Comics.Comic.CurrentFilename, "Save Comic Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                            'Png, Jpeg, Gif, Bmp
                            'Png only
                        Case 2
                            image.Save(saveFileDialog.FileName, ImageFormat.Png)
                            'Jpeg only
                        Case 3
                            image.Save(saveFileDialog.FileName, ImageFormat.Jpeg)
                            'Gif only
                        Case 4
                            image.Save(saveFileDialog.FileName, ImageFormat.Gif)
                            'Bmp only
                        Case 5
                            image.Save(saveFileDialog.FileName, ImageFormat.Bmp)
                    End Select
                Else
                    'Png, Jpeg, Gif, Bmp
                    Select Case filterIndex
                        'Png only
                        Case 1
                            image.Save(saveFileDialog.FileName, ImageFormat.Png)
                            'Jpeg only
                        Case 2
                            image.Save(saveFileDialog.FileName, ImageFormat.Jpeg)
                            'Gif only
                        Case 3
                            image.Save(saveFileDialog.FileName, ImageFormat.Gif)
                            'Bmp only
                        Case 4
                            image.Save(saveFileDialog.FileName, ImageFormat.Bmp)
                    End Select
                End If
            Catch ex As Exception
                ' Any save or copy exception is shown to the user and not rethrown.
                MessageBox.Show("There was an error saving the comic image: " + ex.Message + ".", "Save Comic Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Function
    End Class

End Namespace
