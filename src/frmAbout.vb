''' <summary>
''' Shows the product name and assembly version when it loads, and closes when its close button is
''' clicked.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_title.Text = My.Application.Info.ProductName
        lbl_version.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub btn_close_Click(sender As Object, e As EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub
End Class
