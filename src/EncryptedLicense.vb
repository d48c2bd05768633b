Imports System.ComponentModel

''' <summary>
''' Holds a key, a 16-bit serial number and product text, set once by the constructor and exposed
''' read-only.
''' </summary>
Friend Class EncryptedLicense
    Inherits License

    Private _key As String
    Private _serialNo As UInt16
    Private _productInfo As String

    Public Sub New(ByVal key As String, ByVal serialNo As UInt16, ByVal productInfo As String)
        _key = key
        _serialNo = serialNo
        _productInfo = productInfo
    End Sub

    Public Overrides ReadOnly Property LicenseKey() As String
        Get
            Return _key
        End Get
    End Property

    Public ReadOnly Property ProductInfo() As String
        Get
            Return _productInfo
        End Get
    End Property

    Public ReadOnly Property SerialNo() As UInt16
        Get
            Return _serialNo
        End Get
    End Property

    ''' <summary>
    ''' Left empty because the class holds no resources to release.
    ''' </summary>
    Public Overrides Sub Dispose()

    End Sub

    ''' <summary>
    ''' A null input throws at GetHashCode, and the result is a string of one to three digits from 0
    ''' to 999.
    ''' </summary>
    Public Shared Function Checksum(ByVal input As String) As String
        Dim value As Integer

        value = input.GetHashCode()
        ' Taking Mod first keeps the value between -999 and 999, so Math.Abs cannot overflow; for
        ' example, a hash of -123456 gives -456 and then "456".
        value = Math.Abs(value Mod 1000)

        Return value.ToString()
    End Function
End Class
