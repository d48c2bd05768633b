''' <summary>
''' A simple read-me window whose OK button just closes it.
''' </summary>
Public Class frmReadMe

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()

    End Sub

End Class
