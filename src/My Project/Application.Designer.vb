Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Pente_Grammai.MainFrm
        End Sub
    End Class
End Namespace
