' Form that holds  the board and players
Public Class MainFrm

    ''' <summary>
    ''' Runs once when the form first loads. The log folder and the per-run debug log file name are
    ''' set before InitPlayers and InitPawns run, so any logging those routines do already has a
    ''' target. Only paths are built here; nothing in this handler creates the folder or the file.
    ''' </summary>
    Private Sub MainFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The log folder sits under the folder the application runs from, not under the current
        ' working directory, so its location does not depend on how the program was started.
        LogDir = IO.Path.Combine(My.Application.Info.DirectoryPath, "log")
        ' The year, month, day, hour, minute and second are appended with zero padding, so each
        ' second of a run gets a name of its own.
        DebugLogFile = IO.Path.Combine(LogDir, "Debugrun_" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".log")
        'Define players palyers
        InitPlayers()
        'planting the pawns on the board 
        InitPawns()

        ' Giving the new-game button focus means Enter or Space will activate it straight away,
        ' which is the natural first action when no game is running yet.
        Me.btn_new_game.Select()
    End Sub

    ''' <summary>
    ''' Starts a die roll. Three guards run first: a roll already in progress, a roll already made
    ''' that is waiting for a pawn choice, and no active game. Only after these does the handler
    ''' show the rolling image and enable Timer. The roll itself happens in Timer_Tick, so this
    ''' handler never produces a number.
    ''' </summary>
    Public Sub btn_cast_Click(sender As Object, e As EventArgs) Handles btn_cast.Click
        ' DiceClickBeingProcessed is set by Timer_Tick while a roll is being made. A second click
        ' in that window only gets a message and changes nothing.
        If DiceClickBeingProcessed = True Then
            MsgBox("Geen dubbelklik graag hier")
            Exit Sub
        End If
        ' Waiting4Selection being true means the current roll has not yet been used for a move.
        ' Rolling again would discard it, so the player is told to pick a pawn instead.
        If Waiting4Selection Then
            txt_info.Text = PlayerSequence(CurrentPlayer).myAlias & " do not throw the Die, please choose a Pawn to move."
            Exit Sub
        End If

        ' Only the "Idle" stage blocks a roll. Every other GameStage value falls through to the
        ' roll, not just "Running".
        If GameStage = "Idle" Then
            Exit Sub
        Else
            ' The rolling picture replaces the previous face so the player can see a new roll has
            ' started before the result appears.
            Die.Image = graphics.Die.Image
            ' DoEvents lets the pending repaint happen now, so the rolling picture is drawn before
            ' the timer starts. Without it the image change might not be seen until the handler
            ' returns.
            System.Windows.Forms.Application.DoEvents()
            ' The actual roll waits for the first Tick, so the rolling picture stays on screen for
            ' at least one timer interval. Timer_Tick switches the timer off again.
            Timer.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Quits the application. A running game needs confirmation first; any other stage exits at
    ''' once.
    ''' </summary>
    Private Sub ExitGameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitGameToolStripMenuItem.Click
        If GameStage = "Running" Then
            Dim result As MsgBoxResult = MsgBox(" Please confirm to Stop and Exit this game.", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Puluc asks:")
            ' The game ends only on a positive answer. Any other answer falls to the Else branch
            ' and leaves the game untouched.
            If result = MsgBoxResult.Ok OrElse result = MsgBoxResult.Yes Then
                ' The stage is set to "Idle" before the form closes, so the shared game state no
                ' longer reports a running game while the close proceeds.
                GameStage = "Idle"
                ' Close, Application.Exit and End run in that order. End stops the process
                ' immediately, so nothing after it in this handler runs and no further form events
                ' are waited for.
                Me.Close()
                Application.Exit()
                End
            Else
                ' Declining leaves the game exactly as it was, including the die and any pending
                ' pawn selection.
                Exit Sub
            End If
        Else
            ' No game is running here, so there is nothing to confirm and the same three-step
            ' shutdown runs directly.
            Me.Close()
            Application.Exit()
            End
        End If
    End Sub


    ''' <summary>
    ''' Starts a new game from the menu. A running game must first be confirmed for discarding. The
    ''' player dialog can still cancel, and SetUpNewGame runs only after both steps succeed.
    ''' btn_new_game_Click holds the same logic, so a change to one should be mirrored in the other.
    ''' </summary>
    Private Sub NewGameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewGameToolStripMenuItem.Click
        If GameStage = "Running" Then
            Dim result As MsgBoxResult = MsgBox("Realy stop current game and reset board?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Game interrupted by user")
            If result = MsgBoxResult.Yes Then
                ' ChoosePlayers is shown modally, so execution waits here until it closes. The
                ' dialog reports a cancel through the shared CancelWasPressed flag, not through a
                ' dialog result.
                ChoosePlayers.ShowDialog()
                ' The shared flag is cleared as soon as it is read. Otherwise the next dialog
                ' using CancelWasPressed would see a stale cancel and abort.
                If CancelWasPressed = True Then
                    CancelWasPressed = False
                    Exit Sub
                End If
                ' The old game is replaced only here, after the user has both confirmed the
                ' interruption and completed the player dialog. Cancelling at either step keeps
                ' the running game.
                SetUpNewGame()
            Else
                ' Declining the interruption only writes a log entry; game state is not touched.
                Dim logstring As String
                logstring = "Game continues.."
                log(logstring)
                Exit Sub
            End If
        Else
            ' With no running game there is nothing to lose, so the player dialog opens without
            ' asking first.
            ChoosePlayers.ShowDialog()
            If CancelWasPressed = True Then
                CancelWasPressed = False
                Exit Sub
            End If
            SetUpNewGame()
        End If
    End Sub

    ''' <summary>
    ''' Hover feedback for the roll button. The highlighted picture appears only when a roll is
    ''' actually allowed: a running game with no pawn choice pending. Otherwise the disabled picture
    ''' is shown even on hover.
    ''' </summary>
    Private Sub btn_cast_MouseEnter(sender As Object, e As EventArgs) Handles btn_cast.MouseEnter
        If GameStage = "Running" And Waiting4Selection = False Then
            btn_cast.Image = graphics.pb_cast_gotfocus.Image
        Else
            btn_cast.Image = graphics.pb_cast_disabled.Image
        End If
    End Sub

    ''' <summary>
    ''' Restores the resting picture using the same two conditions as MouseEnter, so the button
    ''' keeps showing whether a roll is currently possible.
    ''' </summary>
    Private Sub btn_cast_MouseLeave(sender As Object, e As EventArgs) Handles btn_cast.MouseLeave
        If GameStage = "Running" And Waiting4Selection = False Then
            btn_cast.Image = graphics.pb_cast_enabled.Image
        Else
            btn_cast.Image = graphics.pb_cast_disabled.Image
        End If
    End Sub

    ''' <summary>
    ''' The new-game button has no state checks; it looks active in every stage because it can
    ''' always be used.
    ''' </summary>
    Private Sub btn_new_game_MouseEnter(sender As Object, e As EventArgs) Handles btn_new_game.MouseEnter
        btn_new_game.Image = graphics.pb_new_game_gotfocus.Image
    End Sub

    ''' <summary>
    ''' Returns the new-game button to its normal active picture once the pointer leaves.
    ''' </summary>
    Private Sub btn_new_game_MouseLeave(sender As Object, e As EventArgs) Handles btn_new_game.MouseLeave
        btn_new_game.Image = graphics.pb_new_game_active.Image
    End Sub

    ''' <summary>
    ''' Mirrors NewGameToolStripMenuItem_Click line for line. The confirmation applies only to a
    ''' running game, and a cancel in ChoosePlayers leaves everything unchanged.
    ''' </summary>
    Private Sub btn_new_game_Click(sender As Object, e As EventArgs) Handles btn_new_game.Click
        If GameStage = "Running" Then
            Dim result As MsgBoxResult = MsgBox("Realy stop current game and reset board?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Game interrupted by user")
            If result = MsgBoxResult.Yes Then
                ' CancelWasPressed is checked right after the modal dialog returns; this is the
                ' only way the button learns the player setup was abandoned.
                ChoosePlayers.ShowDialog()
                If CancelWasPressed = True Then
                    CancelWasPressed = False
                    Exit Sub
                End If
                SetUpNewGame()
            Else
                Dim logstring As String
                logstring = "Game continues.."
                log(logstring)
                Exit Sub
            End If
        Else
            ' Without a running game the button goes straight to player selection; a cancel there
            ' simply returns.
            ChoosePlayers.ShowDialog()
            If CancelWasPressed = True Then
                CancelWasPressed = False
                Exit Sub
            End If
            SetUpNewGame()
        End If
    End Sub


    ''' <summary>
    ''' Performs the roll that btn_cast_Click scheduled. It shows the matching face, stores the
    ''' value on the Die control, switches the timer off and passes the number to ProcessThisTurn.
    ''' The flag check at the top makes sure one click leads to at most one roll.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        ' If a roll is already underway the timer is switched off and this tick exits without
        ' rolling, so overlapping ticks cannot produce two turns.
        If DiceClickBeingProcessed = True Then
            Timer.Enabled = False
            Exit Sub
        Else
            ' The flag is raised before any rolling work, so btn_cast_Click and any further ticks
            ' are refused until it is cleared below.
            DiceClickBeingProcessed = True
        End If

        Dim myDiceResult As Integer

        ' Randomize reseeds the generator from the system timer on every roll, so Rnd does not
        ' repeat the same sequence each time the program starts.
        Randomize()
        ' Rnd returns a value from 0 up to but not including 1, so 6 * Rnd lies in [0, 6) and
        ' Floor gives 0 to 5; adding 1 gives a face from 1 to 6. For example, Rnd = 0.52 gives
        ' 3.12, floored to 3, so the result is 4.
        myDiceResult = CInt(Math.Floor(6 * Rnd())) + 1 ' linksafgerond -> gehele getallen

        ' Every value the formula can produce has a case, so the Die image and Tag are always
        ' updated.
        Select Case myDiceResult

            Case 1
                'afbeelding gelijk zetten met de resultaat en vast houden in tag property
                Die.Image = graphics.Een.Image
                ' Tag keeps the rolled number on the Die control itself, so other code can read
                ' the current roll from the control after this handler has returned.
                Die.Tag = 1
            Case 2
                'afbeelding gelijk zetten met de resultaat en vast houden in tag property
                Die.Image = graphics.Twee.Image
                Die.Tag = 2
            Case 3
                'afbeelding gelijk zetten met de resultaat en vast houden in tag property
                Die.Image = graphics.Drie.Image
                Die.Tag = 3
            Case 4
                'afbeelding gelijk zetten met de resultaat en vast houden in tag property
                Die.Image = graphics.Vier.Image
                ' Each case stores the same number it matched, so Tag and myDiceResult always
                ' agree.
                Die.Tag = 4
            Case 5
                'afbeelding gelijk zetten met de resultaat en vast houden in tag property
                Die.Image = graphics.Vijf.Image
                Die.Tag = 5
            Case 6
                'afbeelding gelijk zetten met de resultaat en vast houden in tag property
                Die.Image = graphics.Zes.Image
                Die.Tag = 6
        End Select

        ' The flag is cleared and the timer stopped before ProcessThisTurn runs. The turn logic
        ' therefore starts with no roll marked as in progress, and the timer cannot fire again
        ' during it.
        DiceClickBeingProcessed = False
        Timer.Enabled = False
        ' The turn logic gets the number directly from the local variable, not from Die.Tag.
        ProcessThisTurn(myDiceResult)

    End Sub


    ''' <summary>
    ''' Saving is refused unless GameStage is "Running"; for any other stage only an information
    ''' message is shown.
    ''' </summary>
    Private Sub SaveCurrentGameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveCurrentGameToolStripMenuItem.Click
        If Not GameStage = "Running" Then
            MsgBox("One can only save running Games.", MsgBoxStyle.Information, "Alquerque says:")
            Exit Sub
        Else
            ' SaveGame is modal and handles the saving itself. Here the shared cancel flag is only
            ' reset, so a cancel does not affect the next dialog.
            SaveGame.ShowDialog()
            If CancelWasPressed = True Then
                CancelWasPressed = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each board picture box gets the same set of mouse and drag handlers, and each one only
    ''' forwards to a shared DoBoard routine. All square behaviour therefore lives in those
    ''' routines, and a new square needs every one of these events wired the same way.
    ''' </summary>
    Private Sub c_g04_y09_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g04_y09.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g04_y09_DragEnter(sender As Object, e As DragEventArgs) Handles c_g04_y09.DragEnter
        ' The cast assumes the sender is a PictureBox, which holds because this handler is
        ' attached only to a picture box.
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g04_y09_DragDrop(sender As Object, e As DragEventArgs) Handles c_g04_y09.DragDrop
        ' GetData pulls out the PictureBox carried by the drag, meaning the pawn being moved. The
        ' square receiving the drop is the sender, so DoBoardDragDrop gets both the moved control
        ' and its destination.
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g04_y09MouseEnter(sender As Object, e As EventArgs) Handles c_g04_y09.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g04_y09_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g04_y09.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g04_y09_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g04_y09.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g04_y09MouseLeave(sender As Object, e As EventArgs) Handles c_g04_y09.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g04_y09_DragLeave(sender As Object, e As EventArgs) Handles c_g04_y09.DragLeave
        ' DragLeave passes the square's own field rather than the sender. These are the same
        ' control, so DoBoardDragLeave receives the square that was left.
        DoBoardDragLeave(sender, e, c_g04_y09)
    End Sub

    ''' <summary>
    ''' Same forwarding pattern for square c_g05_y10: every event goes to the shared DoBoard routine
    ''' of the same kind.
    ''' </summary>
    Private Sub c_g05_y10_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g05_y10.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g05_y10_DragEnter(sender As Object, e As DragEventArgs) Handles c_g05_y10.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g05_y10_DragDrop(sender As Object, e As DragEventArgs) Handles c_g05_y10.DragDrop
        ' If the drag does not carry a PictureBox, GetData returns Nothing and that is passed on
        ' unchanged. DoBoardDragDrop has to deal with it.
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g05_y10MouseEnter(sender As Object, e As EventArgs) Handles c_g05_y10.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g05_y10_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g05_y10.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g05_y10_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g05_y10.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g05_y10MouseLeave(sender As Object, e As EventArgs) Handles c_g05_y10.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g05_y10_DragLeave(sender As Object, e As EventArgs) Handles c_g05_y10.DragLeave
        DoBoardDragLeave(sender, e, c_g05_y10)
    End Sub

    ''' <summary>
    ''' Square c_g07_y02 uses the identical seven forwarders; behaviour differs from other squares
    ''' only through the sender the routines receive.
    ''' </summary>
    Private Sub c_g07_y02_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g07_y02.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g07_y02_DragEnter(sender As Object, e As DragEventArgs) Handles c_g07_y02.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g07_y02_DragDrop(sender As Object, e As DragEventArgs) Handles c_g07_y02.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g07_y02MouseEnter(sender As Object, e As EventArgs) Handles c_g07_y02.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g07_y02_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g07_y02.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g07_y02_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g07_y02.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g07_y02MouseLeave(sender As Object, e As EventArgs) Handles c_g07_y02.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g07_y02_DragLeave(sender As Object, e As EventArgs) Handles c_g07_y02.DragLeave
        DoBoardDragLeave(sender, e, c_g07_y02)
    End Sub

    ''' <summary>
    ''' Square c_g08_y03 is wired the same way. DoBoardMouseDown is where a drag can begin, so the
    ''' sender passed here is the source of any drop.
    ''' </summary>
    Private Sub c_g08_y03_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g08_y03.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g08_y03_DragEnter(sender As Object, e As DragEventArgs) Handles c_g08_y03.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g08_y03_DragDrop(sender As Object, e As DragEventArgs) Handles c_g08_y03.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g08_y03MouseEnter(sender As Object, e As EventArgs) Handles c_g08_y03.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g08_y03_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g08_y03.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g08_y03_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g08_y03.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g08_y03MouseLeave(sender As Object, e As EventArgs) Handles c_g08_y03.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g08_y03_DragLeave(sender As Object, e As EventArgs) Handles c_g08_y03.DragLeave
        DoBoardDragLeave(sender, e, c_g08_y03)
    End Sub

    ''' <summary>
    ''' Square c_g03_y08 forwards the same events; the shared routines tell squares apart only by
    ''' sender.
    ''' </summary>
    Private Sub c_g03_y08_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g03_y08.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g03_y08_DragEnter(sender As Object, e As DragEventArgs) Handles c_g03_y08.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g03_y08_DragDrop(sender As Object, e As DragEventArgs) Handles c_g03_y08.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g03_y08MouseEnter(sender As Object, e As EventArgs) Handles c_g03_y08.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g03_y08_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g03_y08.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g03_y08_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g03_y08.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g03_y08MouseLeave(sender As Object, e As EventArgs) Handles c_g03_y08.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g03_y08_DragLeave(sender As Object, e As EventArgs) Handles c_g03_y08.DragLeave
        DoBoardDragLeave(sender, e, c_g03_y08)
    End Sub

    ''' <summary>
    ''' Square c_g02_y07 has the same handler set, so any rule change for squares belongs in the
    ''' DoBoard routines, not here.
    ''' </summary>
    Private Sub c_g02_y07_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g02_y07.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g02_y07_DragEnter(sender As Object, e As DragEventArgs) Handles c_g02_y07.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g02_y07_DragDrop(sender As Object, e As DragEventArgs) Handles c_g02_y07.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g02_y07MouseEnter(sender As Object, e As EventArgs) Handles c_g02_y07.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g02_y07_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g02_y07.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g02_y07_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g02_y07.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g02_y07MouseLeave(sender As Object, e As EventArgs) Handles c_g02_y07.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g02_y07_DragLeave(sender As Object, e As EventArgs) Handles c_g02_y07.DragLeave
        DoBoardDragLeave(sender, e, c_g02_y07)
    End Sub

    ''' <summary>
    ''' Square c_g10_y05 is wired identically, including the DragLeave call that passes its own
    ''' field.
    ''' </summary>
    Private Sub c_g10_y05_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g10_y05.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g10_y05_DragEnter(sender As Object, e As DragEventArgs) Handles c_g10_y05.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g10_y05_DragDrop(sender As Object, e As DragEventArgs) Handles c_g10_y05.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g10_y05MouseEnter(sender As Object, e As EventArgs) Handles c_g10_y05.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g10_y05_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g10_y05.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g10_y05_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g10_y05.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g10_y05MouseLeave(sender As Object, e As EventArgs) Handles c_g10_y05.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g10_y05_DragLeave(sender As Object, e As EventArgs) Handles c_g10_y05.DragLeave
        DoBoardDragLeave(sender, e, c_g10_y05)
    End Sub

    ''' <summary>
    ''' Square c_g09_y04 follows the same pattern as the squares above.
    ''' </summary>
    Private Sub c_g09_y04_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g09_y04.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g09_y04_DragEnter(sender As Object, e As DragEventArgs) Handles c_g09_y04.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g09_y04_DragDrop(sender As Object, e As DragEventArgs) Handles c_g09_y04.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g09_y04MouseEnter(sender As Object, e As EventArgs) Handles c_g09_y04.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g09_y04_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g09_y04.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g09_y04_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g09_y04.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g09_y04MouseLeave(sender As Object, e As EventArgs) Handles c_g09_y04.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g09_y04_DragLeave(sender As Object, e As EventArgs) Handles c_g09_y04.DragLeave
        DoBoardDragLeave(sender, e, c_g09_y04)
    End Sub

    ''' <summary>
    ''' The picture boxes whose names start with home_ use exactly the same DoBoard routines as the
    ''' c_ squares. Those routines must therefore handle both groups, and can only distinguish them
    ''' by the sender they receive.
    ''' </summary>
    Private Sub home_g04_MouseUp(sender As Object, e As MouseEventArgs) Handles home_g04.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_g04_DragEnter(sender As Object, e As DragEventArgs) Handles home_g04.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_g04_DragDrop(sender As Object, e As DragEventArgs) Handles home_g04.DragDrop
        ' As on every square, the moved pawn comes from the drag data and the destination is the
        ' sender, so a drop here reaches DoBoardDragDrop in the same form as one on a c_ square.
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_g04MouseEnter(sender As Object, e As EventArgs) Handles home_g04.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_g04_MouseMove(sender As Object, e As MouseEventArgs) Handles home_g04.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_g04_MouseDown(sender As Object, e As MouseEventArgs) Handles home_g04.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_g04MouseLeave(sender As Object, e As EventArgs) Handles home_g04.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_g04_DragLeave(sender As Object, e As EventArgs) Handles home_g04.DragLeave
        DoBoardDragLeave(sender, e, home_g04)
    End Sub

    ''' <summary>
    ''' home_g01 is wired with the same seven forwarders as home_g04.
    ''' </summary>
    Private Sub home_g01_MouseUp(sender As Object, e As MouseEventArgs) Handles home_g01.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_g01_DragEnter(sender As Object, e As DragEventArgs) Handles home_g01.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_g01_DragDrop(sender As Object, e As DragEventArgs) Handles home_g01.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_g01MouseEnter(sender As Object, e As EventArgs) Handles home_g01.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_g01_MouseMove(sender As Object, e As MouseEventArgs) Handles home_g01.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_g01_MouseDown(sender As Object, e As MouseEventArgs) Handles home_g01.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_g01MouseLeave(sender As Object, e As EventArgs) Handles home_g01.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_g01_DragLeave(sender As Object, e As EventArgs) Handles home_g01.DragLeave
        DoBoardDragLeave(sender, e, home_g01)
    End Sub

    ''' <summary>
    ''' Square c_g01_y06 repeats the standard forwarding set.
    ''' </summary>
    Private Sub c_g01_y06_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g01_y06.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g01_y06_DragEnter(sender As Object, e As DragEventArgs) Handles c_g01_y06.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g01_y06_DragDrop(sender As Object, e As DragEventArgs) Handles c_g01_y06.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g01_y06MouseEnter(sender As Object, e As EventArgs) Handles c_g01_y06.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g01_y06_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g01_y06.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g01_y06_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g01_y06.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g01_y06MouseLeave(sender As Object, e As EventArgs) Handles c_g01_y06.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g01_y06_DragLeave(sender As Object, e As EventArgs) Handles c_g01_y06.DragLeave
        DoBoardDragLeave(sender, e, c_g01_y06)
    End Sub

    ''' <summary>
    ''' home_g03 uses the same forwarders as the other home_ boxes.
    ''' </summary>
    Private Sub home_g03_MouseUp(sender As Object, e As MouseEventArgs) Handles home_g03.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_g03_DragEnter(sender As Object, e As DragEventArgs) Handles home_g03.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_g03_DragDrop(sender As Object, e As DragEventArgs) Handles home_g03.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_g03MouseEnter(sender As Object, e As EventArgs) Handles home_g03.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_g03_MouseMove(sender As Object, e As MouseEventArgs) Handles home_g03.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_g03_MouseDown(sender As Object, e As MouseEventArgs) Handles home_g03.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_g03MouseLeave(sender As Object, e As EventArgs) Handles home_g03.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_g03_DragLeave(sender As Object, e As EventArgs) Handles home_g03.DragLeave
        DoBoardDragLeave(sender, e, home_g03)
    End Sub

    ''' <summary>
    ''' home_g02 completes the home_g group with the identical handler set.
    ''' </summary>
    Private Sub home_g02_MouseUp(sender As Object, e As MouseEventArgs) Handles home_g02.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_g02_DragEnter(sender As Object, e As DragEventArgs) Handles home_g02.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_g02_DragDrop(sender As Object, e As DragEventArgs) Handles home_g02.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_g02MouseEnter(sender As Object, e As EventArgs) Handles home_g02.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_g02_MouseMove(sender As Object, e As MouseEventArgs) Handles home_g02.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_g02_MouseDown(sender As Object, e As MouseEventArgs) Handles home_g02.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_g02MouseLeave(sender As Object, e As EventArgs) Handles home_g02.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_g02_DragLeave(sender As Object, e As EventArgs) Handles home_g02.DragLeave
        DoBoardDragLeave(sender, e, home_g02)
    End Sub

    ''' <summary>
    ''' Square c_g06_y01 repeats the standard forwarding set.
    ''' </summary>
    Private Sub c_g06_y01_MouseUp(sender As Object, e As MouseEventArgs) Handles c_g06_y01.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub c_g06_y01_DragEnter(sender As Object, e As DragEventArgs) Handles c_g06_y01.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub c_g06_y01_DragDrop(sender As Object, e As DragEventArgs) Handles c_g06_y01.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub c_g06_y01MouseEnter(sender As Object, e As EventArgs) Handles c_g06_y01.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub c_g06_y01_MouseMove(sender As Object, e As MouseEventArgs) Handles c_g06_y01.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub c_g06_y01_MouseDown(sender As Object, e As MouseEventArgs) Handles c_g06_y01.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub c_g06_y01MouseLeave(sender As Object, e As EventArgs) Handles c_g06_y01.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub c_g06_y01_DragLeave(sender As Object, e As EventArgs) Handles c_g06_y01.DragLeave
        DoBoardDragLeave(sender, e, c_g06_y01)
    End Sub

    ''' <summary>
    ''' home_y03 begins the home_y group, wired exactly like the home_g boxes.
    ''' </summary>
    Private Sub home_y03_MouseUp(sender As Object, e As MouseEventArgs) Handles home_y03.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_y03_DragEnter(sender As Object, e As DragEventArgs) Handles home_y03.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_y03_DragDrop(sender As Object, e As DragEventArgs) Handles home_y03.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_y03MouseEnter(sender As Object, e As EventArgs) Handles home_y03.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_y03_MouseMove(sender As Object, e As MouseEventArgs) Handles home_y03.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_y03_MouseDown(sender As Object, e As MouseEventArgs) Handles home_y03.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_y03MouseLeave(sender As Object, e As EventArgs) Handles home_y03.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_y03_DragLeave(sender As Object, e As EventArgs) Handles home_y03.DragLeave
        DoBoardDragLeave(sender, e, home_y03)
    End Sub

    ''' <summary>
    ''' home_y04 has the same seven forwarders.
    ''' </summary>
    Private Sub home_y04_MouseUp(sender As Object, e As MouseEventArgs) Handles home_y04.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_y04_DragEnter(sender As Object, e As DragEventArgs) Handles home_y04.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_y04_DragDrop(sender As Object, e As DragEventArgs) Handles home_y04.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_y04MouseEnter(sender As Object, e As EventArgs) Handles home_y04.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_y04_MouseMove(sender As Object, e As MouseEventArgs) Handles home_y04.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_y04_MouseDown(sender As Object, e As MouseEventArgs) Handles home_y04.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_y04MouseLeave(sender As Object, e As EventArgs) Handles home_y04.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_y04_DragLeave(sender As Object, e As EventArgs) Handles home_y04.DragLeave
        DoBoardDragLeave(sender, e, home_y04)
    End Sub

    ''' <summary>
    ''' home_y01 forwards the same events to the shared routines.
    ''' </summary>
    Private Sub home_y01_MouseUp(sender As Object, e As MouseEventArgs) Handles home_y01.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_y01_DragEnter(sender As Object, e As DragEventArgs) Handles home_y01.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_y01_DragDrop(sender As Object, e As DragEventArgs) Handles home_y01.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_y01MouseEnter(sender As Object, e As EventArgs) Handles home_y01.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_y01_MouseMove(sender As Object, e As MouseEventArgs) Handles home_y01.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_y01_MouseDown(sender As Object, e As MouseEventArgs) Handles home_y01.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_y01MouseLeave(sender As Object, e As EventArgs) Handles home_y01.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_y01_DragLeave(sender As Object, e As EventArgs) Handles home_y01.DragLeave
        DoBoardDragLeave(sender, e, home_y01)
    End Sub

    ''' <summary>
    ''' home_y02 forwards the same events to the shared routines.
    ''' </summary>
    Private Sub home_y02_MouseUp(sender As Object, e As MouseEventArgs) Handles home_y02.MouseUp
        DoBoardMouseUp(sender, e)
    End Sub

    Private Sub home_y02_DragEnter(sender As Object, e As DragEventArgs) Handles home_y02.DragEnter
        Dim SenderPicbox As PictureBox = sender
        DoBoardDragEnter(sender, e, SenderPicbox)
    End Sub

    Private Sub home_y02_DragDrop(sender As Object, e As DragEventArgs) Handles home_y02.DragDrop
        Dim MovePicBox As PictureBox = e.Data.GetData(GetType(PictureBox))
        Dim target As PictureBox = sender

        DoBoardDragDrop(sender, e, MovePicBox, target)

    End Sub

    Private Sub home_y02MouseEnter(sender As Object, e As EventArgs) Handles home_y02.MouseEnter
        DoBoardMouseEnter(sender, e)
    End Sub

    Private Sub home_y02_MouseMove(sender As Object, e As MouseEventArgs) Handles home_y02.MouseMove
        DoBoardMouseMove(sender, e)
    End Sub

    Private Sub home_y02_MouseDown(sender As Object, e As MouseEventArgs) Handles home_y02.MouseDown
        DoBoardMouseDown(sender, e)
    End Sub

    Private Sub home_y02MouseLeave(sender As Object, e As EventArgs) Handles home_y02.MouseLeave
        DoBoardMouseLeave(sender, e)
    End Sub

    Private Sub home_y02_DragLeave(sender As Object, e As EventArgs) Handles home_y02.DragLeave
        DoBoardDragLeave(sender, e, home_y02)
    End Sub

    ''' <summary>
    ''' Opens the restore dialog. Interrupting a running game needs a Yes answer first; with no
    ''' running game the dialog opens straight away.
    ''' </summary>
    Private Sub LoadPreviousGameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadPreviousGameToolStripMenuItem.Click
        If GameStage = "Running" Then
            ' Answering No leaves the current game running and nothing else happens. A Yes answer
            ' falls through to the restore dialog.
            Select Case MsgBox("Realy stop current game and restore a previous game?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Game interrupted by user")
                Case MsgBoxResult.Cancel, MsgBoxResult.No
                    Exit Sub
            End Select
        End If
        ' Any restoring is done by the Restoregame dialog itself; this handler only opens it and
        ' then clears the shared cancel flag.
        Restoregame.ShowDialog()
        If CancelWasPressed = True Then
            CancelWasPressed = False
        End If
    End Sub

    ''' <summary>
    ''' Lets the player pick a move from a list instead of dragging a pawn. A chosen entry is
    ''' applied through DoBoardDragDrop, so both input paths share one move routine.
    ''' </summary>
    Private Sub move_options_Click(sender As Object, e As EventArgs) Handles move_options.Click
        If move_options.Enabled = True Then
            ' MovesFrm opens only when there is a move list. With no list, a message is shown and
            ' the dialog is skipped.
            If PossibleMoves IsNot Nothing Then
                MovesFrm.ShowDialog()
            Else
                MsgBox("No Available Moves")
            End If
            ' A MoveIndex of -1 means no move was chosen. Any other value is read as an index into
            ' PossibleMoves.
            If MoveIndex <> -1 Then
                Dim Source As PictureBox = PossibleMoves(MoveIndex).Source
                Dim Target As PictureBox = PossibleMoves(MoveIndex).Destination
                ' The chosen move is replayed as a drop: the destination is passed as sender and
                ' Nothing as the event arguments. On this path DoBoardDragDrop must not depend on
                ' the drag event data.
                DoBoardDragDrop(Target, Nothing, Source, Target)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The moves button is highlighted on hover only while a pawn choice is pending, because that
    ''' is the only time the move list applies.
    ''' </summary>
    Private Sub move_options_MouseEnter(sender As Object, e As EventArgs) Handles move_options.MouseEnter
        If Waiting4Selection = True Then
            move_options.Image = graphics.moves_gotfocus.Image
        End If
    End Sub

    ''' <summary>
    ''' On leaving, the enabled or disabled picture is chosen by the same Waiting4Selection test, so
    ''' the button's look matches whether it can be used.
    ''' </summary>
    Private Sub move_options_MouseLeave(sender As Object, e As EventArgs) Handles move_options.MouseLeave
        If Waiting4Selection = True Then
            move_options.Image = graphics.moves_enabled.Image
        Else
            move_options.Image = graphics.moves_disabled.Image
        End If
    End Sub

    ''' <summary>
    ''' The saved-game removal dialog is modal and does all its own work; no game state is checked
    ''' or changed here.
    ''' </summary>
    Private Sub RemoveSavedGameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveSavedGameToolStripMenuItem.Click
        RemoveSaveGames.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the about dialog modally with no game-state checks.
    ''' </summary>
    Private Sub AboutAgonTheQueensGuardsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutAgonTheQueensGuardsToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    'Zorg dat de PDF geopend wordt met de standaard PDF viewer
    Private Sub ProfessorFinkelsAgonGameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProfessorFinkelsAgonGameToolStripMenuItem.Click
        ' Any exception from building the path or starting the viewer is caught and shown in a
        ' message box, so a missing file association cannot crash the game.
        Try
            ' The PDF is looked up in the application's own folder, the same base folder the log
            ' directory uses.
            Dim pdfPath As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "pente-grammai.pdf")

            ' Checking for the file first gives a plain message when it is missing, rather than an
            ' exception from Process.Start.
            If System.IO.File.Exists(pdfPath) Then
                ' Process.Start is given the document path rather than a program, so the operating
                ' system picks the viewer associated with PDF files.
                System.Diagnostics.Process.Start(pdfPath)
            Else
                MsgBox("PDF file not found", vbInformation, "The game says:")
            End If
        Catch ex As Exception
            MsgBox("Error opening file: " & ex.Message, vbExclamation, "The Game says:")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the Finkel dialog modally; nothing else happens.
    ''' </summary>
    Private Sub AboutProfessorIrvingFinkelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutProfessorIrvingFinkelToolStripMenuItem.Click
        Finkel.ShowDialog()
    End Sub

    Private Sub GameRulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GameRulesToolStripMenuItem.Click
        Dim helpfile As String
        ' The folder comes from the first command-line argument, which is the executable's path,
        ' and Rules.chm is expected next to it. This is a different way of finding the program
        ' folder than the My.Application path used for the log and the PDF.
        helpfile = System.IO.Path.GetDirectoryName(System.Environment.GetCommandLineArgs(0)) & "\Rules.chm"
        ' Help.ShowHelp opens the compiled help file in the system help viewer, with this form as
        ' the parent.
        Help.ShowHelp(Me, helpfile)
    End Sub

    ''' <summary>
    ''' Stopping the game is left entirely to StopCurrentGame; the button adds no confirmation of
    ''' its own.
    ''' </summary>
    Private Sub StopGame_Click(sender As Object, e As EventArgs) Handles StopGame.Click
        StopCurrentGame()
    End Sub
End Class
