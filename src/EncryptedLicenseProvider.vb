Imports System.ComponentModel

''' <summary>
''' Checks licence keys against the RSA public key in the licence parameters. A key is the Base64
''' form of the serial number (two bytes), the product info (UTF-8) and the RSA SHA-256 signature
''' of those bytes.
''' </summary>
Friend Class EncryptedLicenseProvider
    Inherits LicenseProvider

    Private Shared _publicKey As Security.Cryptography.RSACryptoServiceProvider

    ''' <summary>
    ''' Reads the RSAKeyValue of the &lt;LicenseParameters&gt; XML. Parameters without a usable key
    ''' leave no key, and then no licence key validates.
    ''' </summary>
    Public Shared Sub SetParameters(ByVal parameters As String)
        _publicKey = Nothing
        Try
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(parameters)
            Dim rsa As New Security.Cryptography.RSACryptoServiceProvider
            rsa.FromXmlString(doc.SelectSingleNode("//RSAKeyValue").OuterXml)
            _publicKey = rsa
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the licence held in the key, or Nothing when its signature does not verify.
    ''' </summary>
    Public Function ValidateLicenseKey(ByVal key As String) As EncryptedLicense
        If _publicKey Is Nothing OrElse String.IsNullOrEmpty(key) Then Return Nothing
        Try
            Dim bytes() As Byte = Convert.FromBase64String(key.Trim())
            Dim signatureLength As Integer = _publicKey.KeySize \ 8
            Dim dataLength As Integer = bytes.Length - signatureLength
            If dataLength < 2 Then Return Nothing

            Dim data(dataLength - 1) As Byte
            Dim signature(signatureLength - 1) As Byte
            Array.Copy(bytes, data, dataLength)
            Array.Copy(bytes, dataLength, signature, 0, signatureLength)
            If Not _publicKey.VerifyData(data, "SHA256", signature) Then Return Nothing

            Return New EncryptedLicense(key, BitConverter.ToUInt16(data, 0), Text.Encoding.UTF8.GetString(data, 2, dataLength - 2))
        Catch ex As FormatException
            Return Nothing
        End Try
    End Function

    Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As License
        Dim license As License = ValidateLicenseKey(Settings.Load().LicenseKey)
        If license Is Nothing AndAlso allowExceptions Then Throw New LicenseException(type, instance)
        Return license
    End Function

End Class
