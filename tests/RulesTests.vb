''' <summary>
''' Exercises the move rules directly. Pieces are placed with Place, moves are computed with
''' GetPossibleMovesGreen or GetPossibleMovesYellow or produced by Cast, and they are played with
''' Drop. The resulting PossibleMoves, profits, log lines and current player are then checked. Each
''' test starts with NewGame so that Pawns and the cell tags are reset.
''' </summary>
Public Class RulesTests
    ''' <summary>
    ''' Profits are listed in the order PossibleMoves holds them, so comparing arrays also checks
    ''' that ranking.
    ''' </summary>
    Private Shared Function Profits() As Integer()
        Return PossibleMoves.Select(Function(m) m.Profit).ToArray
    End Function

    <Fact>
    Public Sub GreenEntersWrapsAroundIsBlockedAndRanksByProfit()
        NewGame(HumanOpponent, HumanOpponent)
        ' With pawn 4 moved off cell 1, a 4 offers four home entries worth 100 each and a 40 move
        ' that wraps from c_g09_y04 through c_g10 and c_g01 to c_g03_y08.
        Place(4, "c_g09_y04")
        GetPossibleMovesGreen(4)
        Assert.Equal({100, 100, 100, 100, 40}, Profits)
        Assert.Equal("Start Positition", PossibleMoves(0).DestinationDescription)
        Assert.Same(Cell("c_g03_y08"), PossibleMoves(4).Destination)
        ' Yellow's pawn 9 on c_g03_y08 blocks pawn 4's wrap, which leaves only the home entries.
        Place(9, "c_g03_y08")
        GetPossibleMovesGreen(4)
        Assert.All(PossibleMoves, Sub(m) Assert.Equal("Home", m.SourceDescription))
        ' No move remains. Pawn 0 holds cell 1 so nothing can enter, pawn 0's 2 lands on Yellow's
        ' pawn 9, and pawn 4's 2 lands on pawn 0. The result is then Nothing, not an empty list.
        Place(0, "c_g01_y06")
        GetPossibleMovesGreen(2)
        Assert.Null(PossibleMoves)
    End Sub

    <Fact>
    Public Sub EnteringFromHomePlaysTheSameThrowAgain()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        Place(4, "c_g09_y04")
        ' Entering keeps the turn and replays the same 4, read back from the die's Tag, which now
        ' offers two 40 moves.
        Cast(4)
        Drop(Cell("home_g01"), Cell("c_g01_y06"))
        Assert.StartsWith("Green brought a new piece on the track.", Logged)
        Assert.Equal(0, CurrentPlayer)
        Assert.Equal({40, 40}, Profits)
        Assert.True(frm.move_options.Enabled)
    End Sub

    <Fact>
    Public Sub LandingOnOwnCellOneGivesAnExtraThrow()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        Place(9, "c_g10_y05")
        ' A 3 from c_g08_y03 runs through c_g09 and c_g10 onto Green's own cell 1, which pawn 4
        ' has just left; that move is ranked 530.
        Place(4, "c_g08_y03")
        Cast(3)
        Assert.Equal(530, PossibleMoves(0).Profit)
        Drop(Cell("c_g08_y03"), Cell("c_g01_y06"))
        Assert.StartsWith("Green landed on the Homerow and get's an extra turn.", Logged)
        Assert.Equal(0, CurrentPlayer)
        Assert.True(frm.btn_cast.Enabled)
        Assert.False(Waiting4Selection)
        ' The last throw let a home piece enter; before the new throw it may not be dragged.
        Raise(Pawns(0).MyCurrentLocation, "OnMouseDown", Mouse(MouseButtons.Left))
        Assert.False(frm.focus_kader.Visible)
    End Sub

    <Fact>
    Public Sub CellSixLeadsIntoTheSacredLineOnlyWhenItHasRoom()
        NewGame(HumanOpponent, HumanOpponent)
        Place(9, "c_g10_y05")
        ' Green's Sacred Line is the row of Yellow's home cells. While Yellow's pieces fill it, a
        ' piece reaching cell 6 stays there and the turn passes.
        Place(4, "c_g04_y09")
        Cast(2)
        Drop(Cell("c_g04_y09"), Cell("c_g06_y01"))
        Assert.StartsWith("Turn goes to Yellow" & vbLf & "No available space on Green Sacred Line.", Logged)
        Assert.Same(Cell("c_g06_y01"), Pawns(4).MyCurrentLocation)

        NewGame(HumanOpponent, HumanOpponent)
        Place(9, "c_g10_y05")
        ' Moving Yellow's pawn 5 out of home_y04 frees a Sacred Line cell. The same move is then
        ' worth 1020, sends pawn 4 there and clears cell 6's Tag.
        Place(5, "c_g08_y03")
        Place(4, "c_g04_y09")
        Cast(2)
        Assert.Equal(1020, PossibleMoves(0).Profit)
        Drop(Cell("c_g04_y09"), Cell("c_g06_y01"))
        Assert.StartsWith("Green landed on the Sacred Line and get's an extra turn.", Logged)
        Assert.Same(Cell("home_y04"), Pawns(4).MyCurrentLocation)
        Assert.Equal("", Cell("c_g06_y01").Tag)
        Assert.Equal(0, CurrentPlayer)
    End Sub

    <Fact>
    Public Sub PieceSentBackFromTheSacredLineIsOustedUntilItMovesOn()
        NewGame(HumanOpponent, HumanOpponent)
        Place(5, "c_g08_y03")
        Place(4, "home_y04")
        ' Yellow's pawn 9 on Green's cell 1 keeps the home pieces out. The only move for a 3 is
        ' then the compulsory one, taking pawn 4 from the Sacred Line back to cell 6.
        Place(9, "c_g01_y06")
        Cast(3)
        Assert.Equal("No alternative move available other than a compulsory move from a piece on the Sacred line back on the circuit.", Board.txt_info.Text)
        Drop(Cell("home_y04"), Cell("c_g06_y01"))
        Assert.True(Pawns(4).Ousted)
        Assert.StartsWith("Green returned a piece back on the track.", Logged)
        ' The same throw again: the ousted piece on cell 6 moves on instead of back home.
        Assert.Equal("further on circuit", PossibleMoves(0).DestinationDescription)
        Assert.Same(Cell("c_g09_y04"), PossibleMoves(0).Destination)
    End Sub

    <Fact>
    Public Sub YellowOnItsSacredLineIsNotOfferedTheStartCell()
        NewGame(HumanOpponent, HumanOpponent)
        ' With a 1, Yellow's three pieces still at home may enter, while pawn 5 on Yellow's Sacred
        ' Line is given no move to the start cell.
        Place(0, "c_g02_y07")
        Place(5, "home_g04")
        Place(9, "c_g09_y04")
        CurrentPlayer = 1
        GetPossibleMovesYellow(1)
        Assert.Equal(3, PossibleMoves.Count(Function(m) m.SourceDescription = "Home"))
        Assert.DoesNotContain(PossibleMoves, Function(m) m.PawnID = 5)
        ' Once Green's pawn 4 stands on c_g10_y05, pawn 5 is offered a move back onto the circuit.
        Place(4, "c_g10_y05")
        GetPossibleMovesYellow(1)
        Assert.Equal("Back on Circuit", PossibleMoves.Single(Function(m) m.PawnID = 5).DestinationDescription)
    End Sub

    <Fact>
    Public Sub YellowMovesOntoItsCircuitCellNotTheSacredLineTwin()
        NewGame(HumanOpponent, HumanOpponent)
        Place(5, "c_g08_y03")
        Place(9, "c_g04_y09")
        ' A move's animation brings its destination to the front of the board's controls.
        Board.home_y04.BringToFront()
        CurrentPlayer = 1
        ' A 5 from c_g04_y09 ends on c_g09_y04. The destination must be that circuit cell even
        ' though home_y04 is now in front.
        Cast(5)
        Assert.Same(Cell("c_g09_y04"), Pawns(9).Destination)
    End Sub

    <Fact>
    Public Sub FullSacredLineWinsTheGame()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        For i = 5 To 9
            Place(i, {"c_g07_y02", "c_g08_y03", "c_g09_y04", "c_g10_y05", "c_g02_y07"}(i - 5))
        Next
        For i = 0 To 3
            Place(i, "home_y0" & (i + 1))
        Next
        Place(4, "c_g04_y09")
        ' Pawns 0 to 3 already hold the Sacred Line and Yellow's pieces are away from it, so pawn
        ' 4's step onto cell 6 completes the line and ends the game.
        Cast(2)
        Answering(Sub(f) f.DialogResult = DialogResult.OK, Sub() Drop(Cell("c_g04_y09"), Cell("c_g06_y01")))
        Assert.Contains(Seen, Function(s) s.StartsWith("Game Over: Green has all his pieces on the Sacred Line"))
        Assert.True(frm.crown.Visible)
        Assert.Equal("Idle", GameStage)
        Assert.False(frm.btn_cast.Enabled)
        Assert.False(frm.move_options.Enabled)
    End Sub

    <Fact>
    Public Sub SwapPlayersAlternatesAndLetsTheComputerThrow()
        Dim frm = NewGame(HumanOpponent, ComputerOpponent)
        ' With a computer Yellow, SwapPlayers passes the turn and starts the die timer. The timer
        ' is stopped here so no throw fires.
        SwapPlayers()
        Assert.Equal(1, CurrentPlayer)
        Assert.True(frm.Timer.Enabled)
        frm.Timer.Enabled = False
        PlayerSequence(1).MyTypeOfPlayer = HumanOpponent
        SwapPlayers()
        Assert.Equal(0, CurrentPlayer)
        Assert.Same(Art.pb_green.Image, frm.pctCurrPlayer.Image)
        ' A break-off request keeps the current player and sets the stage to Idle instead of
        ' swapping.
        UserBreaksOffGame = True
        SwapPlayers()
        Assert.Equal(0, CurrentPlayer)
        Assert.Equal("Idle", GameStage)
    End Sub
End Class
