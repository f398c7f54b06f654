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

    ''' <summary>A fresh game as SetUpNewGame starts it, with the given player types.</summary>
    Public Function NewGame(green As String, yellow As String) As MainFrm
        Dim frm = Board()
        frm.Timer.Enabled = False
        InitPlayers()
        PlayerSequence(0).MyTypeOfPlayer = green
        PlayerSequence(1).MyTypeOfPlayer = yellow
        CurrentPlayer = 0
        Seen.Clear()
        SetUpNewGame()
        Return frm
    End Function

    ' A throw as Timer_Tick makes it: the die keeps the value that a repeated move reads again.
    Public Sub Cast(score As Integer)
        Board.Die.Tag = score
        ProcessThisTurn(score)
    End Sub

    Public Function Cell(name As String) As PictureBox
        Return CType(Board.Controls(name), PictureBox)
    End Function

    ''' <summary>Puts a piece on a cell with the bookkeeping that DoBoardDragDrop does.</summary>
    Public Sub Place(pawn As Integer, name As String)
        Pawns(pawn).MyCurrentLocation.Image = Nothing
        Pawns(pawn).MyCurrentLocation.Tag = ""
        Pawns(pawn).MyCurrentLocation = Cell(name)
        Cell(name).Tag = Pawns(pawn).MyBaseLocation.Name
        Cell(name).Image = If(Pawns(pawn).MyColor = "Green", Art.green_33.Image, Art.yellow_33.Image)
    End Sub

    ''' <summary>Raises a control's event through its protected On... method, as Windows Forms does.</summary>
    Public Sub Raise(ctl As Control, onEvent As String, Optional args As EventArgs = Nothing)
        args = If(args, EventArgs.Empty)
        ctl.GetType.GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                              Nothing, {args.GetType}, Nothing).Invoke(ctl, {args})
    End Sub

    Public Function Mouse(button As MouseButtons) As MouseEventArgs
        Return New MouseEventArgs(button, 1, 5, 5, 0)
    End Function

    Public Sub Drop(piece As PictureBox, target As PictureBox)
        Raise(target, "OnDragDrop", New DragEventArgs(New DataObject(piece), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>
    ''' Runs action while answer handles each modal dialog that opens, topmost first. The answer
    ''' runs from the message queue, so a dialog it opens in turn is answered too.
    ''' </summary>
    Public Sub Answering(answer As Action(Of Form), action As Action)
        Dim answered As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso Not answered.Contains(f))
                               If top Is Nothing Then Exit Sub
                               answered.Add(top)
                               Seen.Add(Describe(top))
                               top.BeginInvoke(Sub() answer(top))
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>A dialog's caption and, for a message box, its text (Mono keeps it in a private field).</summary>
    Public Function Describe(f As Form) As String
        Dim texts = From fld In f.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    Where fld.FieldType Is GetType(String) Select CStr(fld.GetValue(f))
        Return f.Text & ": " & String.Join(" ", texts)
    End Function

    Public Sub Pump(done As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim stopAt = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Runs action and tells, for each step of a piece's animation, whether the moves button was enabled.</summary>
    Public Function MovesButtonWhileMoving(action As Action) As List(Of Boolean)
        Dim frm = Board()
        Dim offered As New List(Of Boolean)
        Dim watch As EventHandler = Sub() If frm.pb_temp.Visible Then offered.Add(frm.move_options.Enabled)
        AddHandler frm.pb_temp.LocationChanged, watch
        Try
            action()
        Finally
            RemoveHandler frm.pb_temp.LocationChanged, watch
        End Try
        Return offered
    End Function

    Public Function Logged() As String
        Return String.Join(vbLf, Board.lst_log.Items.Cast(Of Object))
    End Function
End Module
