' Saves an image to the file chosen in a SaveFileDialog and picks the format from the dialog's
' one-based FilterIndex. When asked, the first filter instead stands for a plain copy of the
' original file. Errors are shown in message boxes, and an exception makes the method return
' False.
Imports System.Drawing.Imaging

Namespace Utility.Drawing
Public Class Imaging
    ''' <summary>
    ''' Semicolon-separated wildcards, the form that Directory.GetFiles splits on ';'.
    ''' </summary>
    Public Shared Property SupportedFormats As String = "*.png;*.gif;*.jpg;*.jpeg;*.jpe;*.bmp;*.tif;*.tiff;*.ico;*.wmf;*.emf"
    Public Shared Function SaveImage(ByVal originalFile As String, ByVal image As Image, ByRef saveFileDialog As SaveFileDialog, ByVal includeFileCopy As Boolean) As Boolean
        ' Only FilterIndex and FileName are read from the dialog.
        Dim filter As Integer = saveFileDialog.FilterIndex
        Try
            If includeFileCopy = True Then
                ' With the copy choice the indexes shift by one: FilterIndex 3 means JPEG here but
                ' GIF in the other branch, and an unmatched index saves nothing but still returns
                ' True.
                Select Case filter
                    Case 1
                        ' A False copy result only shows a message; only an exception makes the
                        ' method return False.
                        If IO.File.Copy(originalFile, saveFileDialog.FileName) = False Then MessageBox.Show("The comic was not found." & ControlChars.NewLine _
                                                                                                          & ControlChars.NewLine & "  Comic File: " & originalFile, "Save Comic Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case 2
                        image.Save(saveFileDialog.FileName, ImageFormat.Png)
                    Case 3
                        image.Save(saveFileDialog.FileName, ImageFormat.Jpeg)
                    Case 4
                        image.Save(saveFileDialog.FileName, ImageFormat.Gif)
                    Case 5
                        image.Save(saveFileDialog.FileName, ImageFormat.Bmp)
                End Select
            Else
                Select Case filter
                    Case 1
                        image.Save(saveFileDialog.FileName, ImageFormat.Png)
                    Case 2
                        image.Save(saveFileDialog.FileName, ImageFormat.Jpeg)
                    Case 3
                        image.Save(saveFileDialog.FileName, ImageFormat.Gif)
                    Case 4
                        image.Save(saveFileDialog.FileName, ImageFormat.Bmp)
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show("There was an error saving the comic image: " & ex.Message & ".", "Save Comic Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function
End Class
End Namespace
