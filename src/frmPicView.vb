''' <summary>
''' Shows an output image in a picture box and lets the user save it or close the form. Saving goes
''' through a save-file dialog, and the filter entry the user picks sets the image format.
''' DoZoomAuto can be called to fit the picture to the window instead of showing it at its own size.
''' </summary>
Public Class frmPicView

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()

    End Sub

    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        save_image()
    End Sub

    ''' <summary>
    ''' Shows the whole image fitted into the window, keeping its aspect ratio. The image itself,
    ''' and so the saved file, keeps its full size.
    ''' </summary>
    Public Sub DoZoomAuto()
        ' Filling the form lets Zoom rescale the picture whenever the window is resized.
        pboOutput.Dock = DockStyle.Fill
        pboOutput.SizeMode = PictureBoxSizeMode.Zoom
    End Sub

    Public Sub save_image()
        Try
            If Me.sfdOutput.ShowDialog() = DialogResult.OK Then
                ' FilterIndex is one-based and maps by position to the dialog's filter list; any
                ' index outside 1 to 6 saves nothing, without a message.
                Select Case Me.sfdOutput.FilterIndex
                    Case 1
                        ' The format comes from the filter index, not the file name, so naming a
                        ' file "a.png" with index 1 still writes BMP data.
                        pboOutput.Image.Save(sfdOutput.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                    Case 2
                        pboOutput.Image.Save(sfdOutput.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case 3
                        pboOutput.Image.Save(sfdOutput.FileName, System.Drawing.Imaging.ImageFormat.Gif)
                    Case 4
                        pboOutput.Image.Save(sfdOutput.FileName, System.Drawing.Imaging.ImageFormat.Png)
                    Case 5
                        pboOutput.Image.Save(sfdOutput.FileName, System.Drawing.Imaging.ImageFormat.Tiff)
                    Case 6
                        pboOutput.Image.Save(sfdOutput.FileName, System.Drawing.Imaging.ImageFormat.Wmf)
                End Select
            End If
        Catch ex As Exception
            ' Any failure, including a missing image or an unwritable path, ends here and is only
            ' reported.
            MsgBox("Error during image save:-" & vbCrLf & ex.Message)
        End Try

    End Sub
End Class
