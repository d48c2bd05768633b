''' <summary>
''' The licensee name and licence key, kept in a file under a PlanetWarp folder in the user's
''' application-data folder, so that check_license validates a saved key again at the next start.
''' </summary>
Friend Class Settings

    Public LicensedTo As String = ""
    Public LicenseKey As String = ""

    Friend Shared ReadOnly Property Folder() As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PlanetWarp")
        End Get
    End Property

    Private Shared ReadOnly Property Filename() As String
        Get
            Return IO.Path.Combine(Folder, "Settings.txt")
        End Get
    End Property

    Public Shared Function Load() As Settings
        Dim result As New Settings
        If IO.File.Exists(Filename) Then
            Dim lines() As String = IO.File.ReadAllLines(Filename)
            If lines.Length > 0 Then result.LicensedTo = lines(0)
            If lines.Length > 1 Then result.LicenseKey = lines(1)
        End If
        Return result
    End Function

    Public Sub Save()
        IO.Directory.CreateDirectory(Folder)
        IO.File.WriteAllLines(Filename, New String() {LicensedTo, LicenseKey})
    End Sub

End Class
