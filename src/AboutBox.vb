Public Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProduct.Text = Application.ProductName
        lblVersion.Text = "Version " & Application.ProductVersion
    End Sub

    ''' <summary>
    ''' The licence state shown under the version, e.g. "Evaluation - day 1 of 30".
    ''' </summary>
    Public Property AppMoreInfo() As String
        Get
            Return lblMoreInfo.Text
        End Get
        Set(ByVal Value As String)
            lblMoreInfo.Text = Value
        End Set
    End Property

End Class
