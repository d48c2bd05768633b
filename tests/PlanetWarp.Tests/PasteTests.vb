''' <summary>
''' Paste with a copied file list must open its first file and ask for limb clicks; Copy with no
''' output yet must leave earlier clipboard text alone.
''' </summary>
Public Class PasteTests

    <Fact>
    Public Sub Paste_OpensTheFirstCopiedFile()
        Clipboard.SetDataObject(New DataObject(DataFormats.FileDrop, New String() {PlanetFile()}))
        Dim form As New frmMain
        CallPrivate(form, "mnuPaste_Click", form, EventArgs.Empty)
        Assert.EndsWith(" - planet-test.png", form.Text)
        Assert.Equal("Click on 5 points along the limb of the planet.", form.StatusBar.Panels(0).Text)
    End Sub

    <Fact>
    Public Sub Copy_BeforeAnyOutput_LeavesTheClipboardAsItWas()
        Clipboard.SetText("before")
        Dim form As New frmMain
        CallPrivate(form, "mnuCopy_Click", form, EventArgs.Empty)
        Assert.Equal("before", Clipboard.GetText())
    End Sub

End Class
