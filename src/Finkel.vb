''' <summary>
''' Small window whose link label opens a web page through Process.Start and whose button closes it.
''' </summary>
Public Class Finkel
    Private Sub LinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel.LinkClicked

        Process.Start("https://en.wikipedia.org/wiki/Irving_Finkel")

    End Sub

    Private Sub btn_close_Click(sender As Object, e As EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub
End Class
