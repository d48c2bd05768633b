Imports System.Reflection

''' <summary>
''' Drives frmMain as a user would, through its own handlers: a drawn planet dropped on the form,
''' five clicks on its limb, then clicks on features. No modal dialog is ever reached.
''' </summary>
Module Driver

    ' The planet: a red disc centred at (200, 150) with radius 120 on black, a yellow spot at its
    ' centre, a blue feature at (240, 120) and a green band along its right limb.
    Public ReadOnly Red As Color = Color.FromArgb(200, 60, 30)
    Public ReadOnly Yellow As Color = Color.FromArgb(240, 220, 20)
    Public ReadOnly Blue As Color = Color.FromArgb(30, 60, 230)
    Public ReadOnly Green As Color = Color.FromArgb(30, 200, 30)

    Function PlanetFile() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "planet-test.png")
        Using bmp As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Black)
            g.FillEllipse(New SolidBrush(Red), 80, 30, 240, 240)
            Dim disc As New Drawing2D.GraphicsPath
            disc.AddEllipse(80, 30, 240, 240)
            g.SetClip(disc)
            g.FillRectangle(New SolidBrush(Green), 290, 30, 40, 240)
            g.ResetClip()
            g.FillRectangle(New SolidBrush(Yellow), 185, 135, 30, 30)
            g.FillEllipse(New SolidBrush(Blue), 220, 100, 40, 40)
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>
    ''' A main form with the planet dropped on it and its limb fitted, on the orbiter or the globe
    ''' tab.
    ''' </summary>
    Function FittedForm(ByVal globe As Boolean) As frmMain
        Dim form As New frmMain
        If globe Then form.tabControl.SelectedIndex = 1
        CallPrivate(form, "frmMain_DragDrop", form, New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {PlanetFile()}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        For angle As Integer = 0 To 359 Step 72
            ' Just inside the drawn edge, as a user clicks on the limb.
            ClickImage(form, 200 + 118 * Math.Cos(angle * Math.PI / 180), 150 + 118 * Math.Sin(angle * Math.PI / 180))
        Next
        Return form
    End Function

    Sub ClickImage(ByVal form As frmMain, ByVal x As Double, ByVal y As Double)
        Dim box As PictureBox = form.pboOriginal
        CallPrivate(form, "pboOriginal_MouseDown", box, New MouseEventArgs(MouseButtons.Left, 1, CInt(x * box.Width / 400), CInt(y * box.Height / 300), 0))
    End Sub

    Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Try
            Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Function PrivateField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ' The colour on the middle row of an image, at the given fraction of its width.
    Function ColourAt(ByVal image As Image, ByVal fraction As Double) As Color
        Dim bmp As Bitmap = CType(image, Bitmap)
        Return bmp.GetPixel(CInt(fraction * bmp.Width), bmp.Height \ 2)
    End Function

    Sub AssertNear(ByVal expected As Color, ByVal actual As Color)
        Assert.True(Math.Abs(CInt(expected.R) - actual.R) + Math.Abs(CInt(expected.G) - actual.G) + Math.Abs(CInt(expected.B) - actual.B) < 30, _
            String.Format("expected {0}, got {1}", expected, actual))
    End Sub

End Module
