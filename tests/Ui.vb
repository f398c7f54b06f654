''' <summary>
''' Drives the program's one main window as the game itself does: its default instance, its
''' handlers and its modal dialogs, which are answered from a timer while the call waits.
''' </summary>
Module Ui
    Public Seen As New List(Of String)

    Public Function Board() As MainFrm
        Dim frm As MainFrm = Pente_Grammai.My.MyProject.Forms.MainFrm
        If Not frm.Visible Then frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Public Function Art() As graphics
        Return Pente_Grammai.My.MyProject.Forms.graphics
    End Function

    ''' <summary>Runs action while answer handles the topmost modal dialog each time one is open.</summary>
    Public Sub Answering(answer As Action(Of Form), action As Action)
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                               If top Is Nothing Then Exit Sub
                               Seen.Add(Describe(top))
                               answer(top)
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>A message box's caption and text (Mono keeps the text in a private field).</summary>
    Public Function Describe(f As Form) As String
        Dim texts = From fld In f.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    Where fld.FieldType Is GetType(String) Select CStr(fld.GetValue(f))
        Return f.Text & ": " & String.Join(" ", texts)
    End Function

    Public Sub Reply(f As Form, result As DialogResult)
        f.DialogResult = result
    End Sub

    Public Sub Pump(done As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim stopAt = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Function Logged() As String
        Return String.Join(vbLf, Board.lst_log.Items.Cast(Of Object))
    End Function
End Module
