''' <summary>
''' Plays turns through the main window's own handlers: starting a game from the player dialog,
''' throwing the die, moving by drag-drop or by the moves list, passing turns and stopping. Dialogs
''' are reached only through Answering, whose timer answers each modal form while the triggering
''' click blocks. The tests share module state with the game (GameStage, PlayerSequence,
''' CurrentPlayer, Pawns, the log), so each one first resets it with NewGame or StartWith.
''' </summary>
Public Class GameTests
    ''' <summary>
    ''' Opens the player dialog from the board's new-game button and lets answer fill it in and
    ''' close it. The call returns only after the dialog has ended.
    ''' </summary>
    Private Shared Function StartWith(answer As Action(Of ChoosePlayers)) As MainFrm
        Dim frm = Board()
        Answering(Sub(f) answer(CType(f, ChoosePlayers)), Sub() Raise(frm.btn_new_game, "OnClick"))
        Return frm
    End Function

    <Fact>
    Public Sub NewGameDialogStartsTheGameAndEnds()
        ' Forcing Idle means the start does not depend on a game left running by an earlier test.
        GameStage = "Idle"
        Dim frm = StartWith(Sub(d)
                                ' Index 0 of the yellow combo is the choice checked below to give
                                ' a human Yellow.
                                d.cmb_yellow.SelectedIndex = 0
                                d.txt_alias_player1.Text = "Ann"
                                d.txt_alias_player2.Text = "Bob"
                                d.btn_ok.PerformClick()
                            End Sub)
        Assert.Equal("Running", GameStage)
        Assert.Equal("Ann", PlayerSequence(0).myAlias)
        Assert.Equal(HumanOpponent, PlayerSequence(1).MyTypeOfPlayer)
        Assert.Equal("Game on" & vbNewLine & PlayerSequence(CurrentPlayer).myAlias & " please throw the die.", frm.txt_info.Text)
        ' The dialog must end, not only hide: a hidden modal dialog leaves the board disabled under Mono.
        Assert.True(frm.Enabled)
    End Sub

    <Fact>
    Public Sub NewGameWhileRunningAsksFirstAndCancelKeepsTheGame()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        ' A throw of 2 gives Green's piece on cell 1 a move to c_g03_y08, so a selection is
        ' pending when the menu is used.
        Cast(2)
        ' Answering No to the confirmation keeps the running game, and the log then starts with
        ' the continuation line.
        Answering(Sub(f) f.DialogResult = DialogResult.No, Sub() frm.NewGameToolStripMenuItem.PerformClick())
        Assert.StartsWith("Game continues..", Logged)
        ' Answering handles a dialog opened from another answer too, so Yes opens the player
        ' dialog in turn. Cancelling it must leave the interrupted game as it was, with pawn 4's
        ' move still waiting.
        Answering(Sub(f)
                      If TypeOf f Is ChoosePlayers Then CType(f, ChoosePlayers).btn_cancel.PerformClick() Else f.DialogResult = DialogResult.Yes
                  End Sub, Sub() frm.NewGameToolStripMenuItem.PerformClick())
        Assert.Contains(Seen, Function(s) s.StartsWith("Game interrupted by user"))
        Assert.False(CancelWasPressed)
        Assert.True(Waiting4Selection)
        Assert.Same(frm.c_g03_y08, Pawns(4).Destination)
    End Sub

    <Fact>
    Public Sub CastButtonThrowsTheDieAfterASecond()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        Dim faces = {Art.Een.Image, Art.Twee.Image, Art.Drie.Image, Art.Vier.Image, Art.Vijf.Image, Art.Zes.Image}
        ' The click shows the rolling die image at once. The thrown value comes later from the die
        ' timer, so the test pumps messages until the log reports it.
        Raise(frm.btn_cast, "OnClick")
        Assert.Same(Art.Die.Image, frm.Die.Image)
        Pump(Function() Logged.Contains("threw"))
        ' The timer leaves the thrown value in the die's Tag, and the face is chosen by value
        ' minus one; for example, a 3 must show faces(2).
        Dim thrown = CInt(frm.Die.Tag)
        Assert.Same(faces(thrown - 1), frm.Die.Image)
        Assert.Contains("Green threw " & thrown, Logged)
        ' From the start only the piece on cell 1 may move, and 5 would land on yellow's piece.
        Assert.Equal(thrown <> 5, Waiting4Selection)
    End Sub

    <Fact>
    Public Sub ThrowWithoutMovePassesTheTurnAndASecondClickOnlyHints()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        ' A 5 gives Green no legal move, so the turn passes at once to Yellow, index 1.
        Cast(5)
        Assert.Contains("Green has no pieces that can move 5 place(s) and looses the turn.", Logged)
        Assert.Equal(1, CurrentPlayer)
        ' While Yellow's throw of 1 is still to be played, a cast click only puts a hint in
        ' txt_info and does not restart the die timer.
        Cast(1)
        Raise(frm.btn_cast, "OnClick")
        Assert.Equal("Yellow do not throw the Die, please choose a Pawn to move.", frm.txt_info.Text)
        Assert.False(frm.Timer.Enabled)
    End Sub

    <Fact>
    Public Sub DraggedPieceMayDropOnlyOnItsLegalCell()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        Cast(2)
        ' Left mouse down on the piece starts the drag. Only the destination of the current throw
        ' accepts drops, and the focus frame is moved onto that cell.
        Raise(frm.c_g01_y06, "OnMouseDown", Mouse(MouseButtons.Left))
        Assert.True(frm.c_g03_y08.AllowDrop)
        Assert.False(frm.c_g02_y07.AllowDrop)
        Assert.True(frm.focus_kader.Visible)
        Assert.Same(frm.c_g03_y08, frm.focus_kader.Parent)
        ' The drop moves the image, clears the source cell and, since a 2 here earns no extra
        ' turn, hands the turn to Yellow.
        Drop(frm.c_g01_y06, frm.c_g03_y08)
        Assert.Same(frm.c_g03_y08, Pawns(4).MyCurrentLocation)
        Assert.Same(Art.green_33.Image, frm.c_g03_y08.Image)
        Assert.Null(frm.c_g01_y06.Image)
        Assert.Equal(1, CurrentPlayer)
    End Sub

    <Fact>
    Public Sub ClicksOnAnEmptyCellDuringAGame()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        ' Of the left and right clicks on the empty cell, exactly one must produce a dialog, and
        ' that dialog names the clicked cell.
        Answering(Sub(f) f.DialogResult = DialogResult.OK,
                  Sub()
                      Raise(frm.c_g02_y07, "OnMouseDown", Mouse(MouseButtons.Left))
                      Raise(frm.c_g02_y07, "OnMouseDown", Mouse(MouseButtons.Right))
                  End Sub)
        Assert.Equal(1, Seen.Count)
        Assert.Contains("Empty Cell:" & vbNewLine & "Location Clicked :c_g02_y07", Seen(0))
    End Sub

    <Fact>
    Public Sub MoveListPlaysTheSelectedMoveAndExitPlaysNone()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        Cast(2)
        ' Exit closes the move list without playing anything: pawn 4 stays on cell 1 and the throw
        ' still waits for a selection.
        Answering(Sub(f) CType(f, MovesFrm).btn_exit.PerformClick(), Sub() Raise(frm.move_options, "OnClick"))
        Assert.Same(frm.c_g01_y06, Pawns(4).MyCurrentLocation)
        Assert.True(Waiting4Selection)
        ' MovesButtonWhileMoving samples move_options.Enabled at every animation step of pb_temp.
        ' This shows whether the moves button stays off until the chosen piece arrives.
        Dim offered = MovesButtonWhileMoving(
            Sub() Answering(Sub(f)
                                Dim list = CType(f, MovesFrm)
                                ' The single offered move is checked column by column. Selecting
                                ' its row must already put the red focus frame on the moving
                                ' piece's cell.
                                Assert.Equal({"1", "on Circuit", "further on circuit", "20"}, list.lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
                                list.lv.Items(0).Selected = True
                                Assert.Same(frm.c_g01_y06, frm.focus_rood.Parent)
                                list.btn_move.PerformClick()
                            End Sub, Sub() Raise(frm.move_options, "OnClick")))
        Assert.Same(frm.c_g03_y08, Pawns(4).MyCurrentLocation)
        ' While the chosen move is played, the list cannot be opened again to play it twice.
        Assert.NotEmpty(offered)
        Assert.DoesNotContain(True, offered)
        Assert.Equal(1, CurrentPlayer)
        ' Green's list is gone with its turn.
        Assert.False(frm.move_options.Enabled)
    End Sub

    <Fact>
    Public Sub MovesButtonStaysOffWhileTheComputerEntersAndPlaysAgain()
        Dim frm = NewGame(HumanOpponent, ComputerOpponent)
        ' Moving pawn 9 off Yellow's first cell lets a home piece enter. The same 2 is then played
        ' again, which takes pawn 9 from c_g08_y03 to c_g10_y05.
        Place(9, "c_g08_y03")
        ' Yellow, the computer, takes the die; the test throws for it.
        SwapPlayers()
        ' SwapPlayers starts the die timer for a computer player. It is stopped here so the test's
        ' own Cast supplies the throw.
        frm.Timer.Enabled = False
        Dim offered = MovesButtonWhileMoving(Sub() Cast(2))
        Assert.Contains("Yellow brought a new piece on the track.", Logged)
        Assert.Same(frm.c_g10_y05, Pawns(9).MyCurrentLocation)
        Assert.NotEmpty(offered)
        Assert.DoesNotContain(True, offered)
    End Sub

    ''' <summary>
    ''' From late in a game: three pieces of each side on its Sacred Line, one at home, one on the
    ''' circuit. (From the start a game can also lock: with all ten pieces on the ten cells none moves.)
    ''' </summary>
    <Fact>
    Public Sub ComputerAgainstComputerPlaysToTheEnd()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        For Each move In {"9 c_g08_y03", "4 c_g03_y08", "5 c_g07_y02", "6 c_g09_y04", "7 c_g10_y05",
                          "0 home_y04", "1 home_y03", "2 home_y02", "5 home_g04", "6 home_g03", "7 home_g02"}
            Place(CInt(move.Split(" "c)(0)), move.Split(" "c)(1))
        Next
        ' Both sides now play by themselves from the timer. A 1 ms interval lets the whole game
        ' finish within Pump's 600-second limit, and Finally puts back the 1000 ms interval for
        ' later tests.
        PlayerSequence(0).MyTypeOfPlayer = ComputerOpponent
        PlayerSequence(1).MyTypeOfPlayer = ComputerOpponent
        frm.Timer.Interval = 1
        Try
            Answering(Sub(f) f.DialogResult = DialogResult.OK,
                      Sub()
                          ' Calling the handler directly starts the first throw. Each computer
                          ' turn then chains through the timer until the stage returns to Idle,
                          ' and the final Game Over message box is answered with OK.
                          frm.btn_cast_Click(Nothing, Nothing)
                          Pump(Function() GameStage = "Idle", 600)
                      End Sub)
        Finally
            frm.Timer.Interval = 1000
        End Try
        Assert.True(frm.crown.Visible)
        Assert.Contains(Seen, Function(s) s.StartsWith("Game Over"))
        Assert.StartsWith("Game over.", Logged)
        Assert.False(frm.btn_cast.Enabled)
    End Sub

    <Fact>
    Public Sub StopEndsTheGameAndExitAsksFirst()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        ' Cancelling the exit confirmation must leave the game running.
        Answering(Sub(f) f.DialogResult = DialogResult.Cancel, Sub() frm.ExitGameToolStripMenuItem.PerformClick())
        Assert.Contains(Seen, Function(s) s.Contains("Please confirm to Stop and Exit this game."))
        Assert.Equal("Running", GameStage)
        frm.StopGame.PerformClick()
        Assert.Equal("Idle", GameStage)
        Assert.False(frm.StopGame.Enabled)
        Assert.StartsWith("User has ended this Game", Logged)
        ' Once the game is stopped, a cast click no longer starts the die timer.
        Raise(frm.btn_cast, "OnClick")
        Assert.False(frm.Timer.Enabled)
    End Sub
End Class
