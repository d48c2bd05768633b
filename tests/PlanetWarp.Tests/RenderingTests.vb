''' <summary>
''' Checks solve_circle on known and on collinear points, the orbiter view centring a clicked
''' feature, the zoom slider arming tmrGlobe after an instant render, and the globe turning with its
''' longitude slider and with clicks on the disc. Colours are sampled on the middle row of the
''' output.
''' </summary>
Public Class RenderingTests

    <Fact>
    Public Sub SolveCircle_FindsAKnownCircle_AndThrowsOnPointsInALine()
        Dim form As New frmMain
        ' All five points lie on the circle of centre (100, 50) and radius 10: four at the compass
        ' points, and (106, 58) since 6² + 8² = 100.
        Dim points() As Point = {New Point(110, 50), New Point(100, 60), New Point(90, 50), New Point(100, 40), New Point(106, 58)}
        ' The centre and radius come back in this array after Invoke, so it is passed whole and
        ' read after the call.
        Dim args() As Object = {points, 5, Point.Empty, 0.0F}
        CallPrivate(form, "solve_circle", args)
        Assert.Equal(New Point(100, 50), args(2))
        Assert.InRange(CSng(args(3)), 9.9F, 10.1F)

        Dim line() As Point = {New Point(10, 10), New Point(20, 20), New Point(30, 30), New Point(40, 40), New Point(50, 50)}
        ' Points on one line fit no circle, so the call must throw.
        Assert.ThrowsAny(Of Exception)(Sub() CallPrivate(form, "solve_circle", line, 5, Point.Empty, 0.0F))
    End Sub

    <Fact>
    Public Sub OrbiterView_CentresTheClickedFeature()
        Dim form As frmMain = FittedForm(False)
        Assert.EndsWith(" - planet-test.png", form.Text)
        Assert.Equal("Click on the centre of the feature above which output image will be mapped", form.StatusBar.Panels(0).Text)

        ' The blue feature is centred at (240, 120), so the centre of the output must show blue.
        ClickImage(form, 240, 120)
        AssertNear(Blue, ColourAt(form.pboOutput.Image, 0.5))
        Assert.StartsWith("Processed in ", form.StatusBar.Panels(2).Text)
    End Sub

    <Fact>
    Public Sub ZoomSlider_AfterARenderOfNoTime_ArmsTheFullSizeTimer()
        Dim form As New frmMain
        ' Start and then Done at once leave an elapsed time near zero, the case in which the
        ' slider must arm the timer.
        Dim watch As Stopwatch = PrivateField(form, "swatch")
        watch.Start("")
        watch.Done()
        CallPrivate(form, "trbZoom_Scroll", form.trbZoom, EventArgs.Empty)
        Assert.True(form.tmrGlobe.Enabled)
    End Sub

    <Fact>
    Public Sub Globe_FacesTheDiscCentre_TurnsWithLongitude_AndRefusesClicksOffTheDisc()
        Dim form As frmMain = FittedForm(True)
        ' At longitude 0 the yellow spot at the disc centre faces the viewer.
        AssertNear(Yellow, ColourAt(form.pboOutput.Image, 0.5))

        form.trbCM.Value = 90
        CallPrivate(form, "trbCM_Scroll", form.trbCM, EventArgs.Empty)
        ' The right limb is now the meridian: the band beside it lies left of centre, and the side
        ' the photograph never saw is black.
        AssertNear(Green, ColourAt(form.pboOutput.Image, 0.36))
        AssertNear(Color.Black, ColourAt(form.pboOutput.Image, 0.64))

        ' A click on the blue feature turns the globe to look down on it.
        ClickImage(form, 240, 120)
        ' From the centre (200, 150) with radius 118, the feature lies at latitude asin(30/118) ≈
        ' 15° and longitude about 20°, seen here as the tilt near -15.
        Assert.InRange(form.trbCM.Value, 15, 25)
        Assert.InRange(form.trbTilt.Value, -18, -10)
        AssertNear(Blue, ColourAt(form.pboOutput.Image, 0.5))

        ' (390, 20) is about 233 pixels from the centre, outside the disc, so the click is refused
        ' and the longitude stays.
        ClickImage(form, 390, 20)
        Assert.Equal("You clicked on an invalid viewing position", form.StatusBar.Panels(0).Text)
        Assert.InRange(form.trbCM.Value, 15, 25)
    End Sub

End Class
