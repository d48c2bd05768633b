Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.ComponentModel


<LicenseProvider(GetType(EncryptedLicenseProvider))> Partial Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ' Licensing members
    Const _licenseParameters As String = "<LicenseParameters><RSAKeyValue><Modulus>YOUR_LICENSE_MODULUS</Modulus><Exponent>AQAB</Exponent></RSAKeyValue><DesignSignature>YOUR_DESIGN_SIGNATURE</DesignSignature><RuntimeSignature>YOUR_RUNTIME_SIGNATURE</RuntimeSignature></LicenseParameters>"
    Dim _settings As Settings = Settings.Load()
    Dim _licenseProvider As New EncryptedLicenseProvider
    Dim _license As EncryptedLicense
    Dim _license_state As String
    Public licensed, evaluation As Boolean
    Public machineID As String


    'Module level variables
    Private ClickMode, NPoints As Integer
    ''' <summary>
    ''' Only the first five entries are filled, because ClickMode leaves 0 as soon as NPoints
    ''' reaches 5 and open_image resets NPoints.
    ''' </summary>
    Dim LimbPoints(40) As Point
    Dim Feature, Centre As Point
    Dim OriginalBmp, OutputBmp, ViewBmp As Bitmap
    Dim g As Graphics
    Dim cenX, cenY, rad As Integer
    Dim zoom As Single
    Dim ReadmeFilename, LicenceFilename, Base_Form_Text As String
    Dim EnableProcess As Boolean
    Dim swatch As New Stopwatch
    Dim pixels As Integer
    ''' <summary>
    ''' Side length in pixels of the quick preview drawn while controls are moving.
    ''' redisplay_thumbnail compares against this value to decide whether to arm the full-size
    ''' timer.
    ''' </summary>
    Const Low_res As Integer = 50

    'General parameters
    Const n As Integer = 8    'exponent in proper way of determining azimuth
    Const j As Integer = 3  'Odd exponent in cusp

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmd, trimChars As String

        check_license("PlanetWarp")
        MessageLog("To load the original image use File, Open or Drag and Drop onto this form")
        ' Setting the index raises SelectedIndexChanged, which sets pixels to 300. Until then
        ' pixels is 0.
        cboSize.SelectedIndex = 2
        zoom = 1
        ReadmeFilename = Environment.CurrentDirectory() & "\ReadMe.rtf"
        LicenceFilename = Environment.CurrentDirectory() & "\Licence.rtf"
        Base_Form_Text = "PlanetWarp V2"

        'If a file/image has been selected for this instance, then load it
        trimChars = " " + """"
        ' Trims spaces and double quotes from both ends, so a quoted path passed on the command
        ' line opens as a plain path.
        cmd = Microsoft.VisualBasic.Command.Trim(trimChars.ToCharArray)

        If cmd <> "" Then
            Try
                Open_From_File(cmd)
            Catch ex As Exception
                MsgBox("Error opening file " + cmd + vbCrLf + ex.Message)
            End Try
        End If

    End Sub

    Private Sub MessageLog(ByVal message As String)
        StatusBar.Panels(0).Text = message
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        open_file()
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        Process_Full_image(True)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frm As New AboutBox
        frm.AppMoreInfo = _license_state
        frm.ShowDialog()
    End Sub


    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Process_Full_image(True)
    End Sub

    Private Sub mnuHomePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHomePage.Click
        Dim Link As String
        Link = "http://www.stargazer-software.example/planetwarp.htm"
        System.Diagnostics.Process.Start(Link)
    End Sub

    Private Sub mnuReadMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReadMe.Click
        Dim frmRdMe As New frmReadMe
        Try
            frmRdMe.rtbReadMe.LoadFile(ReadmeFilename)
            frmRdMe.Show()
        Catch ex As Exception
            MsgBox("Unable to load ReadMe file" + vbCrLf + ex.Message)
        End Try

    End Sub

    Private Sub mnuLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicence.Click
        show_licence()
    End Sub

    Private Sub mnuEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmail.Click
        Dim Link As String
        Link = "Mailto:planetwarp@stargazer-software.example"
        System.Diagnostics.Process.Start(Link)
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        ' Copies the thumbnail shown in the box, not a full-size render. Before any output there is
        ' nothing to copy.
        If Not pboOutput.Image Is Nothing Then Clipboard.SetDataObject(pboOutput.Image)
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Dim Data() As String
        Dim f As Image

        Me.Text = Base_Form_Text
        Try
            'Read image from clipboard
            If Clipboard.GetDataObject.GetDataPresent(DataFormats.Bitmap) = True Then
                f = CType(Clipboard.GetDataObject.GetData(DataFormats.Bitmap), Image)
                open_image(f)
            ElseIf Clipboard.GetDataObject.GetDataPresent(DataFormats.FileDrop) = True Then
                'If the clipboard holds a windows file copy, open the first file
                Data = CType(Clipboard.GetDataObject.GetData(DataFormats.FileDrop), String())
                ' As with drag and drop, only the first file of a copied set is opened.
                Open_From_File(Data(0))
            End If

        Catch ex As Exception
            MsgBox("Error during paste operation :-" & vbCrLf & ex.Message)

        End Try


    End Sub

    Private Sub mnuThumb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThumb.Click
        Save_Output()
    End Sub

    Private Sub grbOriginal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grbOriginal.Resize
        pboOriginal.Width = grbOriginal.Width - 24
        pboOriginal.Height = grbOriginal.Height - 26


        Dim targetAspectRatio, imageAspectRatio As Single
        ' Before an image is loaded OriginalBmp is Nothing, and the empty catch leaves the box
        ' filling the group.
        Try
            targetAspectRatio = pboOriginal.Width / pboOriginal.Height
            imageAspectRatio = OriginalBmp.Width / OriginalBmp.Height
            If imageAspectRatio <= targetAspectRatio Then
                ' If the image aspect ratio is less than the target,
                ' the image is narrower than the target.
                ' Scale to match the heights.
                pboOriginal.Width = pboOriginal.Height * imageAspectRatio
            Else
                ' Scale to match the widths.
                pboOriginal.Height = pboOriginal.Width / imageAspectRatio
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub check_license(ByVal product As String)
        EncryptedLicenseProvider.SetParameters(_licenseParameters)

        _license = _licenseProvider.ValidateLicenseKey(_settings.LicenseKey)

        Dim id As String = GenerateInstallationID(product)
        ' The checksum, rather than the raw installation string, is what the licence dialog shows
        ' and what ValidLicense combines with the licensee name.
        Me.machineID = EncryptedLicense.Checksum(id)

        If Not _license Is Nothing Then
            If ValidLicense(_license, _settings.LicensedTo + machineID) Then
                _license_state = "Registered to: " + _settings.LicensedTo
                licensed = True
                evaluation = False
            Else
                MsgBox("The license key stored is not valid for this machine." & Chr(13) & _
                    "Please contact support@stargazer-software.example to obtain a new license key", MsgBoxStyle.Exclamation)
                _license_state = "Invalid license key"
                licensed = False
                evaluation = False
                show_licence()
            End If
        End If

        'If system is not registered
        If licensed = False Then
            'Load settings and signal evaluation version to run
            Dim em As New EvaluationMonitor(product)
            ' The trial ends after 30 days in use, or when the evaluation monitor reports itself
            ' invalid.
            If em.DaysInUse > 30 Or em.Invalid Then
                _license_state = "Expired"
                MessageBox.Show("Your " & product & " evaluation period has expired. Please visit www.stargazer-software.example/downloads.htm to purchase this product.", "Expired")
                licensed = False
                evaluation = False
                show_licence()
            Else
                MessageBox.Show("This is an unlicensed version of " & product & Chr(13) & String.Format("You are on day {0} of your 30 day evaluation", em.DaysInUse), "Unlicensed Application")
                _license_state = String.Format("Evaluation - day {0} of 30", em.DaysInUse)
                licensed = False
                evaluation = True
            End If
        End If

        ' show_licence is modal, and its closing handler can set licensed to True, so this check
        ' sees the result of the dialog.
        If Not licensed And Not evaluation Then
            Application.Exit()
        End If

    End Sub

    Private Sub show_licence()
        'Call forms licence dialog
        Dim dlg As New CustomLicenseForm
        AddHandler dlg.Closing, New System.ComponentModel.CancelEventHandler(AddressOf Me.OnCustomLicenseFormClosing)
        dlg.LicensedTo = _settings.LicensedTo
        dlg.MachineID = Me.machineID
        If Not _license Is Nothing Then dlg.LicenseKey = _license.LicenseKey
        dlg.ShowDialog()
    End Sub


    Private Sub OnCustomLicenseFormClosing(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim dlg As CustomLicenseForm = CType(sender, CustomLicenseForm)
        If dlg.DialogResult = DialogResult.OK Then
            Dim license As EncryptedLicense = _licenseProvider.ValidateLicenseKey(dlg.LicenseKey)
            If license Is Nothing Then
                MessageBox.Show("The entered license key is not a valid key for this product", _
                "Invalid License Key", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Cancelling the close keeps the dialog open so the key can be corrected. Results
                ' other than OK close it with nothing changed.
                e.Cancel = True
            ElseIf ValidLicense(license, dlg.LicensedTo + Me.machineID) Then
                _license = license
                _settings.LicensedTo = dlg.LicensedTo
                _settings.LicenseKey = license.LicenseKey
                ' Saved so that check_license validates this key at the next start.
                _settings.Save()
                _license_state = "Registered to " + dlg.LicensedTo
                licensed = True
                evaluation = False
                MsgBox("Thank you for purchasing PlanetWarp - this copy is now licensed.", MsgBoxStyle.Information)
            Else
                MessageBox.Show("This license key is not valid, either:-" + ControlChars.CrLf + "* it does not match the 'Licensed to' field" + _
                    "   -or-" + ControlChars.Cr + "* it does not match the machineID for this PC" + ControlChars.Cr + _
                    "Please contact support@stargazer-software.example to obtain a new key", "License Key Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            End If
        End If

    End Sub

    Private Function ValidLicense(ByVal license As EncryptedLicense, ByVal ID As String) As Boolean
        ' Keys whose ProductInfo is shorter than three characters are rejected before Substring
        ' could throw.
        If license.ProductInfo.Length < 3 Then
            Return False
        End If
        Dim checksumPart As String = license.ProductInfo.Substring(0, 3)
        ' A key only matches when its first three ProductInfo characters equal the checksum of the
        ' licensee name followed by the machine ID. Changing either one invalidates the key.
        Return checksumPart = EncryptedLicense.Checksum(ID)
    End Function

    ''' <summary>
    ''' Concatenates product, processor, OS and BIOS details. Any change to the parts appended, or
    ''' to their order, changes machineID and invalidates every issued key.
    ''' </summary>
    Function GenerateInstallationID(ByVal productID As String) As String
        Dim builder As New System.Text.StringBuilder(productID)
        Dim obj As System.Management.ManagementObject
        Dim key As Microsoft.Win32.RegistryKey
        key = Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\System\CentralProcessor\0")
        builder.Append(key.GetValue("Identifier"))
        builder.Append(key.GetValue("ProcessorNameString"))
        Dim osKey As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
        builder.Append(osKey.GetValue("ProductId"))
        builder.Append(Environment.OSVersion)
        builder.Append(Environment.SystemDirectory)

        'Include BIOS info
        builder.Append("BIOS:")
        ' If the BIOS query fails, the ID is still built without those values. It then differs
        ' from an ID built when the query succeeds.
        Try
            Dim searcher As Management.ManagementClass = _
                New Management.ManagementClass("Win32_BIOS")
            Dim queryCollection As Management.ManagementObjectCollection = _
               searcher.GetInstances()

            For Each obj In queryCollection
                builder.Append(obj.Item("Name"))
                builder.Append(obj.Item("Manufacturer"))
                builder.Append(obj.Item("SerialNumber"))
            Next
        Catch ex As Exception
        End Try

        Return builder.ToString()
    End Function


    Private Sub Open_From_File(ByVal filename As String)
        Dim myFileInfo As System.IO.FileInfo
        Dim f As Image

        Try
            'Display open file name in caption bar
            myFileInfo = New System.IO.FileInfo(filename)

            'Apply the changes .
            f = Image.FromFile(filename)
            open_image(f)
            Me.Text = Base_Form_Text & " - " & myFileInfo.Name
            ' open_image keeps its own clone, which allows the loaded image to be disposed here.
            f.Dispose()

        Catch ex As Exception

            ' GDI+ reports an unrecognised or corrupt image file as an out-of-memory error, so
            ' that message is shown to the user as a format problem.
            If TypeOf ex Is OutOfMemoryException Then
                MsgBox(myFileInfo.Name + " is not in a recognised image file format", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Error loading file " + myFileInfo.Name + " :-" + vbCrLf + ex.Message, MsgBoxStyle.Critical)
            End If

        End Try

    End Sub

    Private Sub open_file()

        'Open and resize source file
        '

        If ofdOriginal.ShowDialog = DialogResult.OK Then
            Open_From_File(ofdOriginal.FileName)
        End If

    End Sub

    Private Function ConvertTo24bit(ByVal source As Bitmap) As Bitmap
        Dim color As Drawing.Color
        Dim pixelPos, x, y As Integer
        Dim bmd As System.Drawing.Imaging.BitmapData
        MessageLog("Converting to 24 bit RGB image...")

        ' Every bitmap processed later is read as 3 bytes per pixel through FastGetPixel and raw
        ' offsets, so sources in any other format must pass through here first.
        Dim target As New Bitmap(source.Width, source.Height, PixelFormat.Format24bppRgb)

        'Get bitmap data objects
        bmd = target.LockBits(New Drawing.Rectangle(0, 0, target.Width, target.Height), ImageLockMode.ReadWrite, target.PixelFormat)

        For y = 0 To source.Height - 1
            ProgressBar1.Value = 100 * y / (source.Height - 1)
            ' Keeps the form repainting and the progress bar moving during the per-pixel
            ' conversion.
            Application.DoEvents()
            For x = 0 To source.Width - 1

                ' GetPixel works for any source format, including indexed ones. Any alpha channel
                ' is dropped in the copy.
                color = source.GetPixel(x, y)
                ' Rows are addressed by Stride rather than 3 · Width, because each row of a 24bpp
                ' bitmap can carry padding. Bytes are stored in B, G, R order.
                pixelPos = bmd.Stride * y + 3 * x
                Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, pixelPos, color.B)
                Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, pixelPos + 1, color.G)
                Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, pixelPos + 2, color.R)

            Next
        Next

        target.UnlockBits(bmd)


        'Return converted bitmap
        Return target

    End Function

    Private Sub open_image(ByVal SourceImage As System.Drawing.Image)
        'Save source image in Original bitmap
        OriginalBmp = CType(SourceImage.Clone(), Bitmap)

        'Convert to 24bit RGB if not already in this format
        If OriginalBmp.PixelFormat <> PixelFormat.Format24bppRgb Then OriginalBmp = ConvertTo24bit(OriginalBmp)

        'Scale original to aspect for screen display
        pboOriginal.Width = grbOriginal.Width - 24
        pboOriginal.Height = grbOriginal.Height - 26
        zoom = 1 ' Reset zoom

        ' Reset Thumbnail controls
        trbZoom.Value = (trbZoom.Maximum - trbZoom.Minimum) / 2
        trbCM.Value = 0
        trbPA.Value = 0
        trbTilt.Value = 0
        ' Processing stays disabled until a new circle fit succeeds for this image.
        EnableProcess = False

        'Display resized bitmap
        pboOutput.Image = Nothing
        pboOriginal.Image = OriginalBmp
        ' The clone is taken before g is created on OriginalBmp, so the limb and feature markers
        ' drawn there never reach the pixels that get warped.
        ViewBmp = CType(OriginalBmp.Clone(), Bitmap)

        'Create Graphics layer over top of original image which can be drawn in and then thrown away
        g = Graphics.FromImage(OriginalBmp)

        Dim targetAspectRatio, imageAspectRatio As Single
        targetAspectRatio = pboOriginal.Width / pboOriginal.Height
        imageAspectRatio = OriginalBmp.Width / OriginalBmp.Height
        ' Example: a 1000 × 500 image in a 632 × 482 box has aspect 2.0 against 1.31, so the
        ' height becomes 632 / 2 = 316.
        If imageAspectRatio <= targetAspectRatio Then
            ' If the image aspect ratio is less than the target,
            ' the image is narrower than the target.
            ' Scale to match the heights.
            pboOriginal.Width = pboOriginal.Height * imageAspectRatio
        Else
            ' Scale to match the widths.
            pboOriginal.Height = pboOriginal.Width / imageAspectRatio
        End If

        'Get the 5 clicked points on the circle
        MessageLog("Click on 5 points along the limb of the planet.")
        ClickMode = 0
        NPoints = 0

    End Sub


    Private Sub Save_Output()
        ' Save thumbnail output
        '
        Try
            If sfdOutput.ShowDialog = DialogResult.OK Then
                ' FilterIndex is 1-based and follows the order of sfdOutput.Filter: Bitmap, JPEG,
                ' PNG, TIF.
                Select Case (sfdOutput.FilterIndex)

                    Case 1
                        pboOutput.Image.Save(sfdOutput.FileName, ImageFormat.Bmp)
                    Case 2
                        pboOutput.Image.Save(sfdOutput.FileName, ImageFormat.Jpeg)
                    Case 3
                        pboOutput.Image.Save(sfdOutput.FileName, ImageFormat.Png)
                    Case 4
                        pboOutput.Image.Save(sfdOutput.FileName, ImageFormat.Tiff)
                End Select
            End If

        Catch ex As Exception
            MsgBox("Error during image save:-" + vbCrLf + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub pboOriginal_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pboOriginal.MouseDown
        Dim oldTilt, oldCM As Single
        Dim latpt, newTilt, newCM As Single

        Try

            If Not OriginalBmp Is Nothing Then
                Select Case ClickMode
                    Case 0
                        'Record the 5 points around the limb of the planet & display them 
                        LimbPoints(NPoints).X = e.X * OriginalBmp.Width / pboOriginal.Width
                        LimbPoints(NPoints).Y = e.Y * OriginalBmp.Height / pboOriginal.Height
                        plot_point(LimbPoints(NPoints))
                        NPoints += 1   ' Go for next point
                        If NPoints >= 5 Then
                            Try
                                'Find circle defining the edge of the planet
                                solve_circle(LimbPoints, NPoints, Centre, rad)
                                plot_circle(Centre, rad)
                                EnableProcess = True
                                ClickMode = 1

                                'If Globe view, jump straight to image generation
                                If (tabControl.SelectedTab.Name = "tabFullGlobe") Then
                                    redisplay_thumbnail(Low_res)
                                    MessageLog("Use sliders to control viewing angle")
                                Else
                                    MessageLog("Click on the centre of the feature above which output image will be mapped")
                                End If

                            Catch ex As Exception
                                MsgBox("Failed to solve the circle defining the planet edge." & vbCrLf & _
                                "Please re-specify the five points", MsgBoxStyle.Exclamation)
                                NPoints = 0
                                ClickMode = 0
                                MessageLog("Click on 5 points along the limb of the planet.")
                                pboOriginal.Image = OriginalBmp
                                ViewBmp = CType(OriginalBmp.Clone(), Bitmap)
                                'Create Graphics layer over top of original image which can be drawn in and then thrown away
                                g = Graphics.FromImage(OriginalBmp)
                            End Try
                        End If
                    Case 1

                        'get the point of interest which is to be centred in the thumbnail
                        Feature.X = e.X * OriginalBmp.Width / pboOriginal.Width
                        Feature.Y = e.Y * OriginalBmp.Height / pboOriginal.Height
                        plot_feature_point(Feature)
                        If (tabControl.SelectedTab.Name = "tabFullGlobe") Then
                            Try
                                oldTilt = trbTilt.Value
                                oldCM = trbCM.Value
                                ' A click outside the fitted disc makes Asin return NaN.
                                ' Converting NaN to the Integer trackbar value throws, and the
                                ' catch puts the old angles back. The angles from Asin stay within
                                ' ±90 degrees, which is inside the ±180 trackbar range.
                                latpt = Math.Asin((Feature.Y - Centre.Y) / rad)   'Latitude or Tilt
                                newTilt = latpt * 180 / Math.PI
                                ' Worked example: with rad = 200 and a feature 100 px right of
                                ' centre on the row of the centre, latpt = 0 and Asin(0.5) = 30
                                ' degrees. newCM is then -30, the trackbar gets 30, and globeMaker
                                ' turns that back into cm = -30 degrees. All three sign flips must
                                ' change together.
                                newCM = -1 * Math.Asin((Feature.X - Centre.X) / Math.Cos(latpt) / rad) * 180 / Math.PI   'Longitude or CM
                                trbTilt.Value = newTilt
                                trbCM.Value = -newCM
                                ' Latitude and longitude are derived as if there were no roll, so
                                ' the rotation slider is zeroed to match.
                                trbPA.Value = 0
                            Catch ex As Exception
                                trbTilt.Value = oldTilt
                                trbCM.Value = oldCM
                                MessageLog("You clicked on an invalid viewing position")
                                Beep()
                            End Try
                        End If
                        redisplay_thumbnail(Low_res)
                End Select
            End If

        Catch ex As Exception
            MsgBox("Internal processing error:-" + vbCrLf + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub plot_circle(ByVal centre As Point, ByVal radius As Single)
        Dim pClsSolid As New Pen(Color.LightGreen, 3)
        Dim pClsX As New Pen(Color.Cyan, 2)

        g.DrawEllipse(pClsSolid, centre.X - radius, centre.Y - radius, 2 * radius, 2 * radius)
        g.DrawLine(pClsX, centre.X - 4, centre.Y, centre.X + 4, centre.Y)
        g.DrawLine(pClsX, centre.X, centre.Y - 4, centre.X, centre.Y + 4)
        pboOriginal.Invalidate()    'Delete the old image
        pboOriginal.Refresh()       'Display the new one
    End Sub

    Private Sub plot_data(ByRef data() As Point, ByRef ndata As Integer)
        Dim pDis As New Pen(Color.Red, 2)
        Dim Idis As Integer

        For Idis = 0 To ndata - 1
            g.DrawEllipse(pDis, data(Idis).X, data(Idis).Y, 4, 4)
        Next

        pboOriginal.Invalidate()  'Delete the old image
        pboOriginal.Refresh()    'Display the new one
    End Sub

    Private Sub plot_point(ByRef data As Point)
        Dim size As Integer

        'Size dot to be proportional to current image size
        size = Math.Max(4, ViewBmp.Height / 100)

        'Draw the point
        g.FillEllipse(Brushes.Red, data.X - size \ 2, data.Y - size \ 2, size, size)
        pboOriginal.Invalidate()  'Delete the old image
        pboOriginal.Refresh()    'Display the new one

    End Sub

    Private Sub plot_feature_point(ByRef data As Point)
        Dim size As Integer
        Dim oldBmp As Bitmap = OriginalBmp

        'Size dot to be proportional to current image size
        size = Math.Max(4, ViewBmp.Height / 100)

        'Delete the old marker
        g.Dispose()
        OriginalBmp = CType(ViewBmp.Clone, Bitmap)
        g = Graphics.FromImage(OriginalBmp)
        ' nudEdge is a percentage, -10 to 5 in 0.1 steps according to its designer settings. For
        ' example, -2.0 draws and samples at 0.98 · rad.
        plot_circle(Centre, (1 + (nudEdge.Value / 100)) * rad)

        'Draw the point
        g.FillEllipse(Brushes.Cyan, data.X - size \ 2, data.Y - size \ 2, size, size)
        pboOriginal.Image = OriginalBmp
        oldBmp.Dispose()
        pboOriginal.Invalidate()  'Delete the old image
        pboOriginal.Refresh()    'Display the new one

    End Sub


    ''' <summary>
    ''' Fits the circle x² + y² - 2ax - 2by + c = 0 to the clicked points. Each row of td is (1,
    ''' -2x, -2y) and ty holds -(x² + y²), so the solution vector is (c, a, b) and the equation
    ''' stays linear in the unknowns. With five points the system is overdetermined and is solved by
    ''' least squares.
    ''' </summary>
    Private Sub solve_circle(ByRef data() As Point, ByRef ndata As Integer, ByRef centre As Point, ByRef radius As Single)
        Dim i As Integer
        Dim td As New Mapack.Matrix(ndata, 3)
        Dim tdd As New Mapack.Matrix(3, 1)
        Dim ty As New Mapack.Matrix(ndata, 1)

        For i = 0 To ndata - 1
            ' Make matrices
            td(i, 0) = 1
            ' The unknowns sit in columns 1 and 2, which is why the centre is read back from
            ' tdd(1, 0) and tdd(2, 0) below. Reordering these columns means changing the read-back
            ' indices too.
            td(i, 1) = -2 * data(i).X
            td(i, 2) = -2 * data(i).Y
            ty(i, 0) = -data(i).X * data(i).X - data(i).Y * data(i).Y
        Next

        'Solve least squares with correction of errors
        tdd = td.Solve(ty)

        ' r² = a² + b² - c. For example, points on a circle centred at (100, 50) with radius 10
        ' give c = 10000 + 2500 - 100 = 12400, and sqrt(10000 + 2500 - 12400) = 10.
        radius = Math.Sqrt(tdd(2, 0) * tdd(2, 0) + tdd(1, 0) * tdd(1, 0) - tdd(0, 0))
        centre.X = tdd(1, 0)
        centre.Y = tdd(2, 0)

    End Sub

    Function mapMaker(ByVal image As System.Drawing.Bitmap, _
                           ByVal imageRadius As Integer, _
                           ByVal imageCentre As System.Drawing.Point, _
                           ByVal mapWidth As Integer, _
                           ByVal mapHeight As Integer, _
                           ByVal feature As System.Drawing.Point, _
                           ByVal mapScale As Single) As Bitmap

        ' Create a new map of the image rectangle and returns it to the calling
        ' procedure.

        Dim mapCentre As Vector

        swatch.Start("")
        Me.Cursor = Cursors.WaitCursor
        ProgressBar1.Visible = True
        StatusBar.Panels(2).Text = "Working..."

        ' Create a new map for the image rectangle.
        Dim newMap As New Bitmap _
            (mapWidth, mapHeight, PixelFormat.Format24bppRgb)
        Dim grph As Graphics
        Dim rec As New Rectangle(0, 0, Me.Width, Me.Height)

        ' Get a graphics object for the new Bitmap.
        grph = Graphics.FromImage(newMap)
        ' Set the bitmap background to black
        grph.FillRectangle(Brushes.Black, rec)
        grph.Dispose()

        'Set map centre
        mapCentre = New Vector(mapWidth / 2, mapHeight / 2, 0)
        '
        'Loop around the image of the target cusps and azimuth
        '
        Dim pixelRay As New Vector
        Dim Polar As New Vector
        Dim imageRay As New Vector
        Dim targetRay As New Vector
        Dim xp, yp As Integer
        Dim w As Single
        Dim bmdInp, bmdOut As System.Drawing.Imaging.BitmapData
        Dim offset As Integer
        Dim alphay, alpha As Double

        'p2 = point on the globe after it has been rotated towards the feature of interest
        Dim p2 As New Vector
        Dim imagePolar As New Vector
        Dim imageOffset As New Vector

        ' find vector feature to image centre
        Dim featureRay As New Vector(feature.X, feature.Y, 0)
        Dim centreRay As New Vector(imageCentre.X, imageCentre.Y, 0)
        featureRay = featureRay.subtract(centreRay)

        ' convert to spherical polars and then find orientation of sat and planet
        Dim featurePolar As Vector = featureRay.rotateX(Math.PI)

        ' alpha and alphay are the two angles that turn the view towards the feature, taken from
        ' its offset from the disc centre in units of imageRadius. They are computed once, outside
        ' the pixel loops.
        alpha = Math.Asin(featurePolar.y / imageRadius)
        alphay = Math.Asin(featurePolar.x / Math.Cos(alpha) / imageRadius)


        Dim j0, j1, i0, i1 As Integer
        Dim fp, c0, c1 As Single
        Dim rgb0, rgb1, rgb2, rgb3 As Color
        Dim Red, Blue, Green As Integer

        Dim rect As New Rectangle(0, 0, image.Width, image.Height)
        bmdInp = image.LockBits(rect, ImageLockMode.ReadOnly, image.PixelFormat)
        rect = New Rectangle(0, 0, newMap.Width, newMap.Height)
        bmdOut = newMap.LockBits(rect, ImageLockMode.ReadWrite, newMap.PixelFormat)

        ' loop for each row in the ouput
        For xp = 0 To mapWidth - 1
            ProgressBar1.Value = 100 * xp / (mapWidth - 1)

            ' loop for each column in the output
            For yp = 0 To mapHeight - 1

                ' Load coordinates of orbiter view
                pixelRay.make(xp, yp, 0)
                ' Work out the vector from the mapCentre to the orbiter view pixel that's to be mapped
                ' and convert from width & height coords to polar spherical coords
                Polar = pixelRay.subtract(mapCentre).rotateX(Math.PI)

                'Transform the coords to account for zoom
                imageRay = Polar.multiply(mapScale)
                ' Work out the spherical projection for the lens
                targetRay.make(Math.Cos(imageRay.y) * Math.Sin(imageRay.x), Math.Sin(imageRay.y), Math.Cos(imageRay.y) * Math.Cos(imageRay.x))

                'The targetRay vector represents the direction cosines of the ray from the
                'center of the mapmaker ellipse to the point corresponding to that in the original
                'image;  in other words, the unit vector in the space of the image
                targetRay = targetRay.multiply(imageRadius)

                'Rotate the targetRay vector towards the feature of interest
                p2 = targetRay.rotateX(alpha).rotateY(-alphay)

                imagePolar = p2.rotateX(Math.PI)   ' convert to spherical polars
                imageOffset = imagePolar.add(centreRay)
                ' Only rays whose rotated z is positive are sampled. Everything else keeps the
                ' black fill.
                If p2.z > 0 Then
                    'plot target pixel the mapped coords
                    j0 = Math.Floor(imageOffset.x)
                    j1 = j0 + 1
                    i0 = Math.Floor(imageOffset.y)
                    i1 = i0 + 1
                    fp = imageOffset.x - j0
                    w = imageOffset.y - i0
                    ' Both j0 and i0 must stay one short of the last column and row, because j1
                    ' and i1 read the next pixel over. Samples outside this range keep the black
                    ' background.
                    If ((j0 >= 0) And (j0 <= image.Width - 2) And (i0 >= 0) And (i0 <= image.Height - 2)) Then

                        rgb0 = FastGetPixel(bmdInp, j0, i0)
                        rgb1 = FastGetPixel(bmdInp, j1, i0)
                        rgb2 = FastGetPixel(bmdInp, j1, i1)
                        rgb3 = FastGetPixel(bmdInp, j0, i1)

                        ' Bilinear blend of the four neighbours. For a sample at (10.25, 5.5), fp
                        ' = 0.25 and w = 0.5, so each output is 0.75·left + 0.25·right along x,
                        ' then halfway between the two rows. CInt makes the difference an Integer,
                        ' so it can go negative without overflowing Byte arithmetic.
                        c0 = (fp * (CInt(rgb1.R) - rgb0.R) + rgb0.R)
                        c1 = (fp * (CInt(rgb2.R) - rgb3.R) + rgb3.R)
                        Red = (w * (c1 - c0) + c0)

                        c0 = (fp * (CInt(rgb1.G) - rgb0.G) + rgb0.G)
                        c1 = (fp * (CInt(rgb2.G) - rgb3.G) + rgb3.G)
                        Green = (w * (c1 - c0) + c0)

                        c0 = (fp * (CInt(rgb1.B) - rgb0.B) + rgb0.B)
                        c1 = (fp * (CInt(rgb2.B) - rgb3.B) + rgb3.B)
                        Blue = (w * (c1 - c0) + c0)

                        'write the resulting pixels into the output
                        offset = bmdOut.Stride * yp + 3 * xp
                        ' Red, Green and Blue are blends of values in 0 to 255 with weights in [0,
                        ' 1), so CByte always receives a value in range.
                        Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset, CByte(Blue)) 'Blue
                        Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset + 1, CByte(Green)) 'Green
                        Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset + 2, CByte(Red)) 'Red

                    End If
                End If

            Next
        Next

        'Unlock bitmaps
        image.UnlockBits(bmdInp)
        newMap.UnlockBits(bmdOut)

        ' Create and return the map.
        swatch.Done()
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        StatusBar.Panels(2).Text = "Processed in " + Format(swatch.ElapsedTime, "#.000") + " sec"
        Return newMap

    End Function


    Function globeMaker(ByVal image As System.Drawing.Bitmap, _
                           ByVal radius As Integer, _
                           ByVal centre As System.Drawing.Point, _
                           ByVal globesize As Integer, _
                           ByVal BiLinear As Boolean) As Bitmap

        ' Create a new globe view of the image and returns it to the calling
        ' procedure.

        Dim c, v As Vector
        Dim distsqd, radsqd As Single
        Dim tilt, cm, pa, scale As Single
        Dim rotx, roty, rotz As Vector
        Dim bmdInp, bmdOut As System.Drawing.Imaging.BitmapData
        Dim rgb0, rgb1, rgb2, rgb3 As Color
        Dim blue, green, red, offset, imx, imy, x1 As Integer
        Dim j0, j1, i0, i1 As Integer
        Dim fp, w, c0, c1 As Single
        Dim targetRay, prime, targetCentre, translation As Vector
        Dim xp, yp As Integer

        ' if processing is not yet enabled then return a blank image
        If Not EnableProcess Then Return New Bitmap(globesize, globesize, PixelFormat.Format24bppRgb)

        'show image is started
        swatch.Start("")
        Me.Cursor = Cursors.WaitCursor
        StatusBar.Panels(2).Text = "Working..."


        tilt = (trbTilt.Value * Math.PI / 180)
        pa = (trbPA.Value * Math.PI / 180)
        cm = (-1 * trbCM.Value * Math.PI / 180)
        ' The disc radius in output pixels is radius · scale = globesize / 2.1, so the globe spans
        ' about 95% of the output width and leaves a black margin. For example, globesize 50 gives
        ' a disc radius of about 23.8 px.
        scale = globesize / (2.1 * radius)
        ' radsqd is the squared disc radius in output pixels, the same units as v.lengthSquared.
        radsqd = (radius * radius) * scale * scale

        ' Create a new map for the image rectangle.
        Dim newMap As New Bitmap _
            (globesize, globesize, PixelFormat.Format24bppRgb)
        Dim grph As Graphics
        Dim rect As New Rectangle(0, 0, globesize, globesize)

        ' Get a graphics object for the new Bitmap.
        grph = Graphics.FromImage(newMap)
        ' Set the bitmap background to black
        grph.FillRectangle(Brushes.Black, rect)
        grph.Dispose()

        v = New Vector
        prime = New Vector
        translation = New Vector
        targetRay = New Vector
        c = New Vector(centre.X, centre.Y, 0)
        targetCentre = New Vector(globesize / 2, globesize / 2, 0)

        'Create Bitmap data objects
        rect = New Rectangle(0, 0, image.Width, image.Height)
        bmdInp = image.LockBits(rect, ImageLockMode.ReadOnly, image.PixelFormat)
        rect = New Rectangle(0, 0, newMap.Width, newMap.Height)
        bmdOut = newMap.LockBits(rect, ImageLockMode.ReadWrite, newMap.PixelFormat)

        '
        'Get the transformation matrix
        '
        Dim Rx As New Mapack.Matrix(3, 3)
        Dim Ry As New Mapack.Matrix(3, 3)
        Dim Rz As New Mapack.Matrix(3, 3)
        Dim R As New Mapack.Matrix(3, 3)

        Rx(0, 0) = 1
        Rx(0, 1) = 0
        Rx(0, 2) = 0
        Rx(1, 0) = 0
        Rx(1, 1) = Math.Cos(tilt)
        Rx(1, 2) = Math.Sin(tilt)
        Rx(2, 0) = 0
        Rx(2, 1) = -Math.Sin(tilt)
        Rx(2, 2) = Math.Cos(tilt)


        'CM is rotated first so this is the transpose in order to create passive rotation.
        Ry(0, 0) = Math.Cos(cm)
        Ry(0, 1) = 0
        Ry(0, 2) = -Math.Sin(cm)
        Ry(1, 0) = 0
        Ry(1, 1) = 1
        Ry(1, 2) = 0
        Ry(2, 0) = Math.Sin(cm)
        Ry(2, 1) = 0
        Ry(2, 2) = Math.Cos(cm)

        Rz(0, 0) = Math.Cos(pa)
        Rz(0, 1) = Math.Sin(pa)
        Rz(0, 2) = 0
        Rz(1, 0) = -Math.Sin(pa)
        Rz(1, 1) = Math.Cos(pa)
        Rz(1, 2) = 0
        Rz(2, 0) = 0
        Rz(2, 1) = 0
        Rz(2, 2) = 1


        ' R·v applies Rx to the output vector first, then Ry, then Rz. Changing the product order
        ' changes what each slider does.
        R = Rz.Multiply(Ry.Multiply(Rx))
        ' Dividing by scale takes the rotated vector from output pixels back to source-image
        ' pixels. The rows of R then serve directly as the dot-product axes below.
        R = R.Multiply(1 / scale)

        rotx = New Vector(R(0, 0), R(0, 1), R(0, 2))
        roty = New Vector(R(1, 0), R(1, 1), R(1, 2))
        rotz = New Vector(R(2, 0), R(2, 1), R(2, 2))

        ProgressBar1.Visible = True

        ' loop for each row in the ouput
        For xp = 0 To globesize - 1
            ProgressBar1.Value = 100 * xp / (globesize - 1)

            ' loop for each column in the output
            For yp = 0 To globesize - 1

                ' Load coordinates of point in the newMap
                targetRay.make(xp, yp, 0)
                v = targetRay.subtract(targetCentre)

                'Is pixel within bounds
                distsqd = v.lengthSquared
                If distsqd <= radsqd Then

                    'if so calc missing z coordinate
                    v.z = Math.Sqrt(radsqd - distsqd)

                    'Find corresponding point on map by taking plane cut through sphere at correct position
                    'carry this out by  taking the dot product of the vector v onto the direction vectors governing the plane
                    prime.x = v.dotProduct(rotx)
                    prime.y = v.dotProduct(roty)
                    prime.z = v.dotProduct(rotz)

                    ' prime co-ordinates of point in original bitmap to be used to map pixel
                    If prime.z >= 0 Then

                        If BiLinear Then

                            translation = prime.add(c)
                            j0 = Math.Floor(translation.x)
                            j1 = j0 + 1
                            i0 = Math.Floor(translation.y)
                            i1 = i0 + 1
                            fp = translation.x - j0
                            w = translation.y - i0
                            If ((j0 >= 0) And (j0 <= image.Width - 2) And (i0 >= 0) And (i0 <= image.Height - 2)) Then

                                rgb0 = FastGetPixel(bmdInp, j0, i0)
                                rgb1 = FastGetPixel(bmdInp, j1, i0)
                                rgb2 = FastGetPixel(bmdInp, j1, i1)
                                rgb3 = FastGetPixel(bmdInp, j0, i1)

                                c0 = (fp * (CInt(rgb1.R) - rgb0.R) + rgb0.R)
                                c1 = (fp * (CInt(rgb2.R) - rgb3.R) + rgb3.R)
                                red = (w * (c1 - c0) + c0)

                                c0 = (fp * (CInt(rgb1.G) - rgb0.G) + rgb0.G)
                                c1 = (fp * (CInt(rgb2.G) - rgb3.G) + rgb3.G)
                                green = (w * (c1 - c0) + c0)

                                c0 = (fp * (CInt(rgb1.B) - rgb0.B) + rgb0.B)
                                c1 = (fp * (CInt(rgb2.B) - rgb3.B) + rgb3.B)
                                blue = (w * (c1 - c0) + c0)

                                offset = bmdOut.Stride * yp + 3 * xp
                                Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset, CByte(blue)) 'Blue
                                Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset + 1, CByte(green)) 'Green
                                Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset + 2, CByte(red)) 'Red

                            End If

                        Else

                            ' prime co-ordinates of point in original bitmap to be used to map pixel
                            translation = prime.add(c)
                            ' Assigning a Single to an Integer rounds to the nearest pixel. That
                            ' is why this branch may use the last column and row, while the
                            ' bilinear branch stops one short.
                            imx = translation.x
                            imy = translation.y

                            ' If the co-ordinates lie within the original image, copy the pixel
                            If ((imx >= 0) And (imx <= image.Width - 1) And (imy >= 0) And (imy <= image.Height - 1)) Then

                                'Copy the pixels from the rotated original to the unwrapped image
                                offset = bmdOut.Stride * yp + 3 * xp 'offset into bit data of new map
                                x1 = bmdInp.Stride * imy + 3 * imx 'offset into bit data of original image
                                Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset, Runtime.InteropServices.Marshal.ReadByte(bmdInp.Scan0, x1)) 'Blue
                                Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset + 1, Runtime.InteropServices.Marshal.ReadByte(bmdInp.Scan0, x1 + 1)) 'Green
                                Runtime.InteropServices.Marshal.WriteByte(bmdOut.Scan0, offset + 2, Runtime.InteropServices.Marshal.ReadByte(bmdInp.Scan0, x1 + 2)) 'Red
                            End If

                        End If

                    End If

                End If

            Next
        Next

        image.UnlockBits(bmdInp)
        newMap.UnlockBits(bmdOut)

        'show finished
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        StatusBar.Panels(2).Text = " Processed in " + Format(swatch.ElapsedTime, "#.000") + " sec"
        Return newMap


    End Function

    ''' <summary>
    ''' Requires a locked 24bpp bitmap and coordinates inside it. No bounds checks are made here.
    ''' </summary>
    Private Function FastGetPixel(ByVal bmd As Drawing.Imaging.BitmapData, ByVal x As Integer, ByVal y As Integer) As Drawing.Color
        Dim r, g, b, offset As Integer

        'Read the pixel from the bitmap data
        offset = bmd.Stride() * y + 3 * x 'offset into bit data
        b = Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, offset)
        g = Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, offset + 1)
        r = Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, offset + 2)
        Return Color.FromArgb(r, g, b)

    End Function

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        trbZoom.Value = (trbZoom.Maximum - trbZoom.Minimum) / 2
        ' Position 50 gives a zoom of about 1.0, the same as the value set when an image is
        ' opened.
        zoom = 0.1 * Math.Exp(0.0461 * trbZoom.Value)
        redisplay_thumbnail(Low_res)
    End Sub

    Private Sub trbCM_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbCM.Scroll, trbTilt.Scroll, trbPA.Scroll
        redisplay_thumbnail(Low_res)
    End Sub

    Private Sub btnGlobeReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGlobeReset.Click
        trbCM.Value = 0
        trbPA.Value = 0
        trbTilt.Value = 0
        redisplay_thumbnail(Low_res)
    End Sub


    Private Sub tmrGlobe_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrGlobe.Tick
        ' One-shot: the timer disables itself, and a redisplay at this size does not re-arm it.
        tmrGlobe.Enabled = False
        ' Renders at the thumbnail box width, which replaces the Low_res preview.
        redisplay_thumbnail(pboOutput.Width)

    End Sub
    Private Sub tabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabControl.Click
        If (tabControl.SelectedTab.Name = "tabFullGlobe") Then
            MessageLog("Use sliders to control viewing angle")
        Else
            MessageLog("Click on the centre of the feature above which output image will be mapped")
        End If
        ' The orbiter and globe views use different renderers, so switching tabs re-renders the
        ' preview.
        redisplay_thumbnail(Low_res)
    End Sub

    Private Sub redisplay_thumbnail(ByVal size As Integer)
        Dim mapScale As Single


        ' Every redraw first stops the timer. Repeated slider moves therefore keep restarting the
        ' delay, and the full-size render only runs once the user pauses.
        Me.tmrGlobe.Enabled = False

        If EnableProcess = True Then

            ' Full globe view
            If (tabControl.SelectedTab.Name = "tabFullGlobe") Then
                ' Angles are shown in whole degrees, straight from the slider values.
                StatusBar.Panels(1).Text = "Rot.=" & trbPA.Value & " Long.=" & trbCM.Value & " Lat.=" & trbTilt.Value
                pboOutput.Image = globeMaker(ViewBmp, (1 + (nudEdge.Value / 100)) * rad, Me.Centre, size, False)
            Else ' Orbiter view
                'Determine the required zoom factor
                Try
                    ' mapScale · size equals Max(H, W) / (4 · zoom · rad), so the thumbnail and
                    ' the full image cover the same field of view at different resolutions. Larger
                    ' zoom gives a smaller scale and a closer view.
                    mapScale = Math.Max(ViewBmp.Height, ViewBmp.Width) / (4 * zoom * rad * size)
                Catch ex As Exception
                    mapScale = 1
                End Try

                pboOutput.Image = mapMaker(ViewBmp, (1 + (nudEdge.Value / 100)) * rad, Me.Centre, size, size, Me.Feature, mapScale)

            End If
        End If

        If size = Low_res Then
            ' Rendering at full size waits five times as long as the low-res render took.
            ' ElapsedTime is in seconds, hence the factor of 1000 for the millisecond Interval.
            ' For example, a 0.02 s preview gives a 100 ms delay.
            tmrGlobe.Interval = Math.Max((swatch.ElapsedTime * 1000) * 5, 1)
            tmrGlobe.Enabled = True
        End If

    End Sub

    Private Sub Process_Full_image(ByVal Save As Boolean)
        ' Display the processed output in a new window, optionally saving it.
        Dim frmImage As New frmPicView
        Dim mapScale As Single

        If Me.EnableProcess Then

            Try
                ' check which type of view is active (orbit/globe)
                If tabControl.SelectedTab.Name = "tabFullGlobe" Then
                    ' Passing 2.1 · rad as globesize makes scale about 1 when the edge setting is
                    ' 0. The full globe is then rendered at the photograph's own resolution.
                    frmImage.pboOutput.Image = globeMaker(ViewBmp, (1 + (nudEdge.Value / 100)) * rad, Me.Centre, 2.1 * rad, True)

                Else
                    ' Determine the required zoom factor
                    Try
                        ' Uses the chosen output size where the thumbnail uses its own size, so
                        ' the field of view matches the preview.
                        mapScale = Math.Max(ViewBmp.Height, ViewBmp.Width) / (4 * zoom * rad * pixels)
                    Catch ex As Exception
                        mapScale = 1
                    End Try

                    'Create an orbit image
                    frmImage.pboOutput.Image = mapMaker(ViewBmp, (1 + (nudEdge.Value / 100)) * rad, Me.Centre, pixels, pixels, Me.Feature, mapScale)

                End If

                If Me.evaluation Then
                    ' The evaluation notice is drawn onto the output bitmap itself, so it appears
                    ' in both the viewer and any saved file.
                    Dim grf As Graphics = Graphics.FromImage(frmImage.pboOutput.Image)
                    grf.DrawString("PlanetWarp " + _license_state, New Font("Verdana", 11, FontStyle.Regular), Brushes.Yellow, 0, 0)
                End If

                ' Setup and display the new image
                frmImage.Height = 700
                frmImage.Width = 700
                frmImage.DoZoomAuto()
                frmImage.Show()
                ' The viewer is shown before saving.
                If Save Then frmImage.save_image()

            Catch ex As Exception
                MsgBox("Internal error during full image processing:-" + vbCrLf + ex.Message)
            End Try

        End If
    End Sub

    Private Sub pboOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pboOutput.Click
        Process_Full_image(False)
    End Sub


    Private Sub cboSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSize.SelectedIndexChanged
        ' Each index matches the cboSize list entries in order. pixels is the side length of the
        ' full orbiter image.
        Select Case cboSize.SelectedIndex
            Case 0
                pixels = 100
            Case 1
                pixels = 200
            Case 2
                pixels = 300
            Case 3
                pixels = 400
            Case 4
                pixels = 600
            Case 5
                pixels = 800
            Case 6
                pixels = 1000
        End Select
    End Sub

    Private Sub trbZoom_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbZoom.Scroll
        'Set zoom on a logarithmic scale betwen 0.1 and 10 according to trackbar
        'position which ranges between 0 and 100
        zoom = 0.1 * Math.Exp(0.0461 * trbZoom.Value)
        redisplay_thumbnail(Low_res)
    End Sub

    Private Sub nudEdge_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudEdge.ValueChanged
        redisplay_thumbnail(Low_res)
        ' ValueChanged can fire before any image is loaded, when ViewBmp is still Nothing.
        If Not ViewBmp Is Nothing Then plot_feature_point(Feature)
    End Sub

    Private Sub frmMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim Data() As String
        Dim f As Image

        Try
            'Read image from the dropped data
            If e.Data.GetDataPresent(DataFormats.Bitmap) = True Then
                f = CType(e.Data.GetData(DataFormats.Bitmap), Image)
                open_image(f)
            ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
                'If files were dropped, open the first one
                Data = CType(e.Data.GetData(DataFormats.FileDrop), String())
                ' Only the first of several dropped files is opened.
                Open_From_File(Data(0))
            End If

        Catch ex As Exception
            MsgBox("Error during Drag and Drop operation :-" & vbCrLf & ex.Message)

        End Try

    End Sub

    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Only bitmaps and file lists are accepted. For anything else the effect is None and the
        ' drop is refused.
        If e.Data.GetDataPresent(DataFormats.Bitmap) = True Or e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

End Class
