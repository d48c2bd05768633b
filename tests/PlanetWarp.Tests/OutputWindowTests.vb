''' <summary>
''' Opens the full image with pboOutput_Click and checks its size in frmPicView: the chosen size on
''' the orbiter tab, and on the globe tab 2.1 times the fitted radius. FullImageSize closes the
''' window after every read, and Single needs exactly one window open. ReadMe points the form at the
''' RTF beside the test assembly and checks the text.
''' </summary>
Public Class OutputWindowTests

    Private Shared Function FullImageSize(ByVal form As frmMain) As Size
        CallPrivate(form, "pboOutput_Click", form.pboOutput, EventArgs.Empty)
        Dim window As frmPicView = Application.OpenForms.OfType(Of frmPicView)().Single()
        Try
            Return window.pboOutput.Image.Size
        Finally
            window.Close()
        End Try
    End Function

    <Fact>
    Public Sub FullImage_IsTheChosenSizeForTheOrbiter_AndThePhotoScaleForTheGlobe()
        Dim form As frmMain = FittedForm(False)
        form.cboSize.SelectedIndex = 1
        ClickImage(form, 240, 120)
        Assert.Equal(New Size(200, 200), FullImageSize(form))

        form.tabControl.SelectedIndex = 1
        ' The fitted radius is near 118, where the limb was clicked, so the side is near 248.
        Dim side As Integer = 2.1 * CInt(PrivateField(form, "rad"))
        Assert.Equal(New Size(side, side), FullImageSize(form))
    End Sub

    <Fact>
    Public Sub ReadMe_ShowsTheShippedText()
        Dim form As New frmMain
        GetType(frmMain).GetField("ReadmeFilename", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmReadMe).Assembly.Location), "ReadMe.rtf"))
        CallPrivate(form, "mnuReadMe_Click", form, EventArgs.Empty)
        Dim window As frmReadMe = Application.OpenForms.OfType(Of frmReadMe)().Single()
        Assert.Contains("five points", window.rtbReadMe.Text)
        window.Close()
    End Sub

End Class
