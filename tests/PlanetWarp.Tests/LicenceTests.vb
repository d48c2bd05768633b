Imports System.Security.Cryptography

''' <summary>
''' Records and keys are made by hand here so that EvaluationMonitor and EncryptedLicenseProvider
''' can be checked against a known history or signature.
''' </summary>
Public Class LicenceTests

    ''' <summary>
    ''' The path must match the one EvaluationMonitor builds, so that WriteRecord and the cleanup
    ''' reach the file the monitor reads.
    ''' </summary>
    Private Shared Function RecordFile(ByVal productId As String) As String
        Return IO.Path.Combine(Settings.Folder, productId & ".evaluation")
    End Function

    ''' <summary>
    ''' Writes both times in the round-trip "o" form that the monitor parses, which lets a test set
    ''' up any history before it constructs a monitor.
    ''' </summary>
    Private Shared Sub WriteRecord(ByVal productId As String, ByVal firstUse As DateTime, ByVal lastUse As DateTime)
        IO.File.WriteAllLines(RecordFile(productId), New String() {firstUse.ToString("o"), lastUse.ToString("o")})
    End Sub

    ''' <summary>
    ''' The public key is Shared, so every provider in the process sees whatever SetParameters
    ''' loaded last; this puts back the parameters held in frmMain.
    ''' </summary>
    Private Shared Sub UseShippedParameters()
        EncryptedLicenseProvider.SetParameters(GetType(frmMain).GetField("_licenseParameters", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing))
    End Sub

    <Fact>
    Public Sub Trial_CountsDaysFromFirstUse_AndPassesThirtyAfterAMonth()
        ' A new id on each run keeps this record apart from earlier runs and from the other tests.
        Dim id As String = "TrialTest" & Guid.NewGuid().ToString("N")
        Try
            ' With no record yet, the constructor writes today as the first use, which makes day
            ' 1.
            Dim first As New EvaluationMonitor(id)
            Assert.Equal(1, first.DaysInUse)
            Assert.False(first.Invalid)
            ' A second monitor on the same day reads that record back and still counts day 1.
            Assert.Equal(1, New EvaluationMonitor(id).DaysInUse)

            ' First use 29 days ago gives 29 + 1 = 30; a last use in the past keeps the clock
            ' check passing.
            WriteRecord(id, DateTime.Now.AddDays(-29), DateTime.Now.AddDays(-1))
            Assert.Equal(30, New EvaluationMonitor(id).DaysInUse)

            ' After 31 days the count is 32, but the record stays valid: the monitor only counts
            ' the days.
            WriteRecord(id, DateTime.Now.AddDays(-31), DateTime.Now.AddDays(-31))
            Dim expired As New EvaluationMonitor(id)
            Assert.True(expired.DaysInUse > 30)
            Assert.False(expired.Invalid)
        Finally
            ' The record is removed even when an assert fails, so no file is left in the settings
            ' folder.
            IO.File.Delete(RecordFile(id))
        End Try
    End Sub

    <Fact>
    Public Sub Trial_IsInvalid_WhenRecordUnreadable_OrClockSetBack()
        Dim id As String = "TrialTest" & Guid.NewGuid().ToString("N")
        Try
            Dim created As New EvaluationMonitor(id)
            ' A single line that is not a date fails both the line count and the parse.
            IO.File.WriteAllText(RecordFile(id), "not a date")
            Assert.True(New EvaluationMonitor(id).Invalid)

            ' A last use one day ahead of now reads as a clock set back.
            WriteRecord(id, DateTime.Now.AddDays(-2), DateTime.Now.AddDays(1))
            Assert.True(New EvaluationMonitor(id).Invalid)
        Finally
            IO.File.Delete(RecordFile(id))
        End Try
    End Sub

    <Fact>
    Public Sub ShippedParameters_ValidateNoKey()
        UseShippedParameters()
        Dim provider As New EncryptedLicenseProvider
        ' Each key must come back as Nothing: an empty one before any decoding, the hyphenated one
        ' as invalid Base64, and the 200 zero bytes at the length or signature check.
        Assert.Null(provider.ValidateLicenseKey(""))
        Assert.Null(provider.ValidateLicenseKey("ABCD-EFGH-1234-5678"))
        Assert.Null(provider.ValidateLicenseKey(Convert.ToBase64String(New Byte(199) {})))
    End Sub

    <Fact>
    Public Sub KeySignedWithTheParametersKey_Validates_AndFailsOnceAltered()
        ' With a 1024-bit key the signature is 128 bytes, so the 16 data bytes below make a
        ' 144-byte key.
        Using rsa As New RSACryptoServiceProvider(1024)
            Try
                EncryptedLicenseProvider.SetParameters("<LicenseParameters>" & rsa.ToXmlString(False) & "</LicenseParameters>")
                ' BitConverter writes the serial in the same byte order that ToUInt16 reads back.
                Dim data As New List(Of Byte)(BitConverter.GetBytes(CUShort(42)))
                data.AddRange(Text.Encoding.UTF8.GetBytes("123 PlanetWarp"))
                Dim bytes As New List(Of Byte)(data)
                bytes.AddRange(rsa.SignData(data.ToArray(), "SHA256"))
                Dim key As String = Convert.ToBase64String(bytes.ToArray())

                Dim license As EncryptedLicense = New EncryptedLicenseProvider().ValidateLicenseKey(key)
                Assert.Equal(42US, license.SerialNo)
                Assert.Equal("123 PlanetWarp", license.ProductInfo)
                Assert.Equal(key, license.LicenseKey)

                ' Flipping one bit inside the UTF-8 text keeps the length but breaks the
                ' signature.
                bytes(3) = bytes(3) Xor CByte(1)
                Assert.Null(New EncryptedLicenseProvider().ValidateLicenseKey(Convert.ToBase64String(bytes.ToArray())))
            Finally
                ' The shipped parameters are put back so that later tests never see the throwaway
                ' key.
                UseShippedParameters()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ValidLicense_NeedsTheChecksumOfLicenseeAndMachine()
        Dim form As New frmMain
        ' The licensee name followed by the machine ID, taken where its checksum has three digits.
        Dim id As String = "Ann Smith" & "723"
        While EncryptedLicense.Checksum(id).Length < 3
            id &= "0"
        End While
        ' The product info is the checksum followed by the product name, the form that
        ' ValidLicense must accept for this id.
        Dim license As New EncryptedLicense("key", 1, EncryptedLicense.Checksum(id) & "PlanetWarp")
        Assert.True(CBool(CallPrivate(form, "ValidLicense", license, id)))
        ' The same licence must fail for a different id, and a product info of only "12" must fail
        ' too.
        Assert.False(CBool(CallPrivate(form, "ValidLicense", license, id & "1")))
        Assert.False(CBool(CallPrivate(form, "ValidLicense", New EncryptedLicense("key", 1, "12"), id)))
    End Sub

End Class
