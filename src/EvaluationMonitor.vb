''' <summary>
''' Keeps the evaluation record of a product: the first day it was used and the time of its last
''' use, one file per product id in the settings folder.
''' </summary>
Friend Class EvaluationMonitor

    Private _daysInUse As Integer
    Private _invalid As Boolean

    Public Sub New(ByVal productId As String)
        Dim filename As String = IO.Path.Combine(Settings.Folder, productId & ".evaluation")
        Dim firstUse, lastUse As DateTime
        Dim now As DateTime = DateTime.Now

        If IO.File.Exists(filename) Then
            Dim lines() As String = IO.File.ReadAllLines(filename)
            ' A record that can't be read, or a clock set back before the last use, ends the trial.
            If lines.Length < 2 OrElse Not DateTime.TryParse(lines(0), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.RoundtripKind, firstUse) _
                OrElse Not DateTime.TryParse(lines(1), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.RoundtripKind, lastUse) _
                OrElse now < lastUse Then
                _invalid = True
                Return
            End If
        Else
            firstUse = now
        End If

        ' The first day of use counts as day 1.
        _daysInUse = (now.Date - firstUse.Date).Days + 1
        IO.Directory.CreateDirectory(Settings.Folder)
        IO.File.WriteAllLines(filename, New String() {firstUse.ToString("o"), now.ToString("o")})
    End Sub

    Public ReadOnly Property DaysInUse() As Integer
        Get
            Return _daysInUse
        End Get
    End Property

    Public ReadOnly Property Invalid() As Boolean
        Get
            Return _invalid
        End Get
    End Property

End Class
