Imports System.Management

''' <summary>
''' Each property below reads and writes its text box directly, so values set before the form is
''' shown appear in the fields, and whatever the user types is returned afterwards.
''' </summary>
Friend Class CustomLicenseForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Property LicensedTo() As String
        Get
            Return _licensedToText.Text
        End Get
        Set(ByVal Value As String)
            _licensedToText.Text = Value
        End Set
    End Property

    Public Property MachineID() As String
        Get
            Return _MachineIDText.Text
        End Get
        Set(ByVal Value As String)
            _MachineIDText.Text = Value
        End Set
    End Property

    Public Property LicenseKey() As String
        Get
            Return _keyText.Text
        End Get
        Set(ByVal Value As String)
            _keyText.Text = Value
        End Set
    End Property

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim URL As String = "http://" + LinkLabel1.Text

        LinkLabel1.LinkVisited = True

        Try
            ' Any exception from starting the default handler is swallowed, so a failed launch
            ' leaves the form open with the link marked visited.
            System.Diagnostics.Process.Start(URL)
        Catch ex As Exception ' Ignore problems starting the browser.
        End Try
    End Sub
End Class
