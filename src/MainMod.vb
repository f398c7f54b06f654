''' <summary>
''' Runs the turn cycle of a two-player Green/Yellow race game drawn as PictureBox cells on MainFrm.
''' A cell's Tag is "" when the cell is empty and holds the occupying pawn's base-location name
''' otherwise, while its Image shows the pawn. ProcessThisTurn takes a die score and builds the
''' sorted PossibleMoves list through GetPossibleMovesGreen or GetPossibleMovesYellow. A human then
''' drags a pawn (DoBoardMouseDown opens only that pawn's Destination for dropping, DoBoardMouseMove
''' starts the drag), or ComputerDoBestMove plays entry 0. DoBoardDragDrop animates the move with
''' MoveFromA2B, updates pawn and cell state, and chooses between another move with the same die,
''' another throw, a win or SwapPlayers. Module-level state such as CurrentPlayer,
''' Waiting4Selection, MouseIsDown, PlayItAgainSam and PossibleMoves links these steps, so each step
''' expects the state the previous one left.
''' </summary>
Module MainMod

#Region "managing the board"

    ''' <summary>
    ''' Completes a move of the pawn in pb_source onto pb_sender, either for a human drop or for
    ''' ComputerDoBestMove, which passes the destination as sender and Nothing for e. After the
    ''' animation, flags set during the move pick the outcome: search again with the same die
    ''' because the pawn entered from a home row, let the player throw again (PlayItAgainSam or a
    ''' sacred-line arrival), declare a winner, or hand over the turn.
    ''' </summary>
    Public Sub DoBoardDragDrop(ByRef sender As Object, ByRef e As System.Windows.Forms.DragEventArgs, pb_source As PictureBox, pb_sender As PictureBox)

        If Debugrun Then WriteLog("[DoBoardDragDrop] start")
        Dim PawnNummer As Integer = GetPawnInx(pb_source)
        Dim ResetPlayItAgainSam As Boolean = False
        Dim ResetOustedFromSacredLine As Boolean = False
        ' These module-level flags are reset on every drop so a value left by an earlier move
        ' cannot decide this move's outcome.
        PlayItAgainSam = False
        OustedFromSacredLine = False

        ' Dropping a pawn on its own cell changes nothing, and the turn stays with the same
        ' player.
        If pb_sender.Name = pb_source.Name Then
            If Debugrun Then WriteLog("[DoBoardDragDrop] drop on self")
            Exit Sub
        End If

        ' A pawn sent off its sacred line loses the Ousted mark once it lands on any circuit cell.
        ' While it is marked, the move search does not offer it the jump from circuit cell 6 into
        ' the sacred line. The colour checks below set the mark again when this drop is the
        ' ousting move itself.
        If Pawns(PawnNummer).Ousted And Left(pb_sender.Name, 2) = "c_" Then Pawns(PawnNummer).Ousted = False

        MainFrm.focus_kader.Visible = False
        ' This move spends the list of moves, so the list cannot open during its animation.
        MainFrm.move_options.Enabled = False
        MainFrm.move_options.Image = graphics.moves_disabled.Image

        ' c_g01_y06 and c_g06_y01 are the two entry cells. Green numbers cells by characters 4 and
        ' 5 of the name and Yellow by the last two, so one colour's cell 1 is the other's cell 6.
        ' A drop from any home_ cell onto either of them is an entry move, which does not use up
        ' the die; ResetPlayItAgainSam records this.
        If Left(pb_source.Name, 4) = "home" And (pb_sender.Name = "c_g01_y06" Or pb_sender.Name = "c_g06_y01") Then
            ResetPlayItAgainSam = True
            If Debugrun Then WriteLog("[DoBoardDragDrop] 0")
        End If

        ' special bullshit clauses

        Select Case PlayerSequence(CurrentPlayer).myColor

            ' Green's sacred line is the home_y row, so a green pawn going from home_y to
            ' c_g06_y01 (green cell 6) is being put back on the circuit.
            Case "Green" ' If pawn belongs to green
                If Left(pb_source.Name, 6) = "home_y" And pb_sender.Name = "c_g06_y01" Then ' Jump from Yellow home to Green Sacred Line (Pawn will be Ousted)
                    OustedFromSacredLine = True
                    Pawns(PawnNummer).Ousted = True
                End If

            Case "Yellow"
                ' Mirror case: Yellow's sacred line is the home_g row, and its exit cell is
                ' c_g01_y06 (yellow cell 6).
                If Left(pb_source.Name, 6) = "home_g" And pb_sender.Name = "c_g01_y06" Then ' Jump from Green home to Yellow Sacred Line (Pawn will be Ousted)
                    OustedFromSacredLine = True
                    Pawns(PawnNummer).Ousted = True
                End If
        End Select

        ' MoveFromA2B carries only the image. The following lines move the pawn's bookkeeping: the
        ' old cell is emptied, and the new cell's Tag gets the pawn's base-location name, which
        ' marks it occupied for the move search.
        MoveFromA2B(pb_source, sender)

        Pawns(PawnNummer).MyCurrentLocation.Image = Nothing
        Pawns(PawnNummer).MyCurrentLocation.Tag = ""

        Pawns(PawnNummer).MyCurrentLocation = pb_sender
        Pawns(PawnNummer).MyCurrentLocation.Tag = Pawns(PawnNummer).MyBaseLocation.Name

        If Debugrun Then WriteLog("[DoBoardDragDrop] 1 sender-name=" & pb_sender.Name)

        Select Case PlayerSequence(CurrentPlayer).myColor

#Region "custom moving"

            ' For Green, c_g01_y06 is green cell 1 and c_g06_y01 is green cell 6.
            Case "Green" ' If pawn belongs to green

                If Debugrun Then WriteLog("[DoBoardDragDrop] case Green")

                Select Case pb_sender.Name

                    Case "c_g01_y06"
                        If ResetPlayItAgainSam Then Exit Select ' case 1: Pawn moves from green home position to begin position. Ingore the move

                        If Debugrun Then WriteLog("[DoBoardDragDrop] 2")
                        ' Reaching cell 1 by a circuit move, rather than by entering from home,
                        ' earns a new throw; that is handled after the Select.
                        PlayItAgainSam = True

                    Case "c_g06_y01"
                        If ResetPlayItAgainSam Then Exit Select ' case 3: Pawn moves from yellow home position to begin position. Ingore the move

                        ' On arrival at green cell 6 by a circuit move, GreenSacredLineFull is
                        ' checked before the pawn goes on into the sacred line, and a True result
                        ' ends the game at once.
                        If GreenSacredLineFull() Then
                            DeclareWinner()
                            Exit Sub
                        End If

                        Dim NextAvailableSpot As PictureBox = GetFreePositionInYellowHome() ' This movement should merely be possible. Check if free space is still available.
                        If NextAvailableSpot IsNot Nothing Then
                            If Debugrun Then WriteLog("[DoBoardDragDrop] 3")

                            ' The pawn is carried on from cell 6 into the free home_y slot, so it
                            ' does not stay on the circuit cell; ResetOustedFromSacredLine then
                            ' grants another throw.
                            MoveFromA2B(pb_sender, NextAvailableSpot)

                            Pawns(PawnNummer).MyCurrentLocation.Image = Nothing
                            Pawns(PawnNummer).MyCurrentLocation.Tag = ""

                            Pawns(PawnNummer).MyCurrentLocation = NextAvailableSpot
                            Pawns(PawnNummer).MyCurrentLocation.Tag = Pawns(PawnNummer).MyBaseLocation.Name
                            ResetOustedFromSacredLine = True
                        Else
                            If Debugrun Then WriteLog("[DoBoardDragDrop] 4")
                            ' With no free slot the pawn stays on cell 6, and the turn passes
                            ' straight to the other player.
                            log("No available space on Green Sacred Line.")
                            SwapPlayers()
                            Exit Sub
                        End If
                End Select

            Case "Yellow" ' If pawn belongs to yellow

                If Debugrun Then WriteLog("[DoBoardDragDrop] case Yellow")

                Select Case pb_sender.Name

                    ' For Yellow, c_g01_y06 is yellow cell 6 and c_g06_y01 is yellow cell 1; the
                    ' branches mirror Green's.
                    Case "c_g01_y06"
                        If ResetPlayItAgainSam Then Exit Select ' case 2: Pawn moves from yellow home position to begin position. Ingore the move

                        If YellowSacredLineFull() Then
                            DeclareWinner()
                            Exit Sub
                        End If
                        If Debugrun Then WriteLog("[DoBoardDragDrop] c_g01_y06")

                        Dim NextAvailableSpot As PictureBox = GetFreePositionInGreenHome() ' This movement should merely be possible. Check if free space is still available.

                        If NextAvailableSpot IsNot Nothing Then

                            If Debugrun Then WriteLog("[DoBoardDragDrop] 5 sacretspot = " & NextAvailableSpot.Name)
                            MoveFromA2B(pb_sender, NextAvailableSpot)

                            Pawns(PawnNummer).MyCurrentLocation.Image = Nothing
                            Pawns(PawnNummer).MyCurrentLocation.Tag = ""

                            Pawns(PawnNummer).MyCurrentLocation = NextAvailableSpot
                            Pawns(PawnNummer).MyCurrentLocation.Tag = Pawns(PawnNummer).MyBaseLocation.Name
                            ResetOustedFromSacredLine = True
                        Else
                            If Debugrun Then WriteLog("[DoBoardDragDrop] 6")
                            log("No available space on Yellow Sacred Line.")
                            SwapPlayers()
                            Exit Sub
                        End If

                    Case "c_g06_y01"
                        If Debugrun Then WriteLog("[DoBoardDragDrop] c_g06_y01")
                        If ResetPlayItAgainSam Then Exit Select ' case 4: Pawn moves from green home position to begin position. Ingore the move

                        If Debugrun Then WriteLog("[DoBoardDragDrop] 7")
                        ' Same extra-throw rule as Green's cell 1.
                        PlayItAgainSam = True
                End Select

#End Region

        End Select

        If ResetPlayItAgainSam Then ' pawn is moved from home to start position. That counts like any other move. 
            If Debugrun Then WriteLog("[DoBoardDragDrop] 8")
            ' The die value kept in MainFrm.Die.Tag is searched again, so after entering, the
            ' player must still move a pawn that many spaces.
            Select Case PlayerSequence(CurrentPlayer).myColor

                Case "Green" ' If pawn belongs to green
                    GetPossibleMovesGreen(MainFrm.Die.Tag)

                Case "Yellow" ' If pawn belongs to yellow
                    GetPossibleMovesYellow(MainFrm.Die.Tag)
            End Select

            If PossibleMoves Is Nothing Then ' does the player has no further possible moves?
                If Debugrun Then WriteLog("[DoBoardDragDrop] 9")

                ' no further moves, swap players
                If OustedFromSacredLine Then
                    ' The entry is logged before the lost-turn message, so the log shows both
                    ' events.
                    log(PlayerSequence(CurrentPlayer).myAlias & " returned a piece back on the track.")
                Else
                    log(PlayerSequence(CurrentPlayer).myAlias & " brought a new piece on the track.")
                End If

                log(PlayerSequence(CurrentPlayer).myAlias & " There are no possible moves and player looses the turn.")
                SwapPlayers()
                Exit Sub
            End If

            If Debugrun Then WriteLog("[DoBoardDragDrop] 10")

            ' ExamineBestMove returns a hint only when no circuit move exists; otherwise the
            ' generic prompt below names the die value.
            Dim BestMove As String = ExamineBestMove()

            If OustedFromSacredLine Then
                log(PlayerSequence(CurrentPlayer).myAlias & " returned a piece back on the track.")
            Else
                log(PlayerSequence(CurrentPlayer).myAlias & " brought a new piece on the track.")
            End If

            If BestMove <> "" Then
                Info(BestMove)
            Else
                Info("Move any moveable piece " & MainFrm.Die.Tag.ToString & " space(s).")
            End If

            ' A computer player moves at once. ComputerDoBestMove re-enters DoBoardDragDrop with
            ' the top-ranked entry, so this call must return right after it.
            If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = ComputerOpponent Then
                ' if computer opponent force the computer to choose a move
                ComputerDoBestMove()
                Exit Sub
            End If

            ' A human gets the move list enabled again, because the entry move did not spend the
            ' die.
            MainFrm.move_options.Enabled = True
            MainFrm.move_options.Image = graphics.moves_enabled.Image
            Exit Sub
        End If

        ' PlayItAgainSam is set only for a circuit move onto the mover's own cell 1, and the die
        ' is thrown again rather than reused.
        If PlayItAgainSam Then
            If Debugrun Then WriteLog("[DoBoardDragDrop] 11")

            log(PlayerSequence(CurrentPlayer).myAlias & " landed on the Homerow and get's an extra turn.")

            ' throw die again
            MainFrm.move_options.Enabled = False
            MainFrm.move_options.Image = graphics.moves_disabled.Image
            MainFrm.btn_cast.Enabled = True
            MainFrm.btn_cast.Image = graphics.pb_cast_enabled.Image
            Waiting4Selection = False
            DiceClickBeingProcessed = False

            If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = ComputerOpponent Then
                Info(PlayerSequence(CurrentPlayer).myAlias & " throws the die.")
                ' if computer opponent force em to throw the die
                MainFrm.btn_cast_Click(Nothing, Nothing)
                Exit Sub
            End If

            Info(PlayerSequence(CurrentPlayer).myAlias & " please throw the die.")
            Exit Sub
        End If

        ' Set only after a pawn went from cell 6 into a free sacred-line slot; it grants another
        ' throw in the same way as PlayItAgainSam.
        If ResetOustedFromSacredLine Then
            If Debugrun Then WriteLog("[DoBoardDragDrop] 12")

            log(PlayerSequence(CurrentPlayer).myAlias & " landed on the Sacred Line and get's an extra turn.")

            ' throw die again
            MainFrm.move_options.Enabled = False
            MainFrm.move_options.Image = graphics.moves_disabled.Image
            MainFrm.btn_cast.Enabled = True
            MainFrm.btn_cast.Image = graphics.pb_cast_enabled.Image
            Waiting4Selection = False
            DiceClickBeingProcessed = False

            If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = ComputerOpponent Then
                Info(PlayerSequence(CurrentPlayer).myAlias & " throws the die.")
                ' if computer opponent force em to throw the die
                MainFrm.btn_cast_Click(Nothing, Nothing)
                Exit Sub
            End If

            Info(PlayerSequence(CurrentPlayer).myAlias & " please throw the die.")

            Exit Sub
        End If

        If Debugrun Then WriteLog("[DoBoardDragDrop] 13")
        ' Any other completed move ends the turn.
        SwapPlayers() 'Other players turn

        If Debugrun Then WriteLog("[DoBoardDragDrop] ??")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Drag events reach only cells whose AllowDrop is True, and DoBoardMouseDown opens just the
    ''' selected pawn's Destination. Offering Copy here lets the drop complete there.
    ''' </summary>
    Public Sub DoBoardDragEnter(ByRef sender As Object, ByRef e As DragEventArgs, pb As PictureBox)
        e.Effect = DragDropEffects.Copy
        Exit Sub
    End Sub

    Public Sub DoBoardDragLeave(ByRef sender As Object, ByRef e As EventArgs, ByRef pb As PictureBox)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Shows the crown and reports the win in the status line, the log and a modal message box.
    ''' Only after the box is closed are GameStage set to "Idle" and the die, move list and StopGame
    ''' disabled, so no further turn can start.
    ''' </summary>
    Public Sub DeclareWinner()

        MainFrm.crown.Visible = True
        Dim msg As String = PlayerSequence(CurrentPlayer).myAlias & " has all his pieces on the Sacred Line" & vbLf
        msg = msg & "and wins this game."
        Info(PlayerSequence(CurrentPlayer).myAlias & " you have won the game!")
        log(PlayerSequence(CurrentPlayer).myAlias & " wins the Game.")
        log("Game over.")
        MsgBox(msg, MsgBoxStyle.Information, "Game Over")
        ' With GameStage "Idle", DoBoardMouseDown refuses drags and SwapPlayers no longer triggers
        ' computer throws.
        GameStage = "Idle"
        Waiting4Selection = False
        MainFrm.move_options.Enabled = False
        MainFrm.move_options.Image = graphics.moves_disabled.Image
        MainFrm.btn_cast.Enabled = False
        MainFrm.btn_cast.Image = graphics.pb_cast_disabled.Image
        MainFrm.StopGame.Enabled = False
    End Sub

    ''' <summary>
    ''' Animates the image of Bron onto Bestemming through the shared MainFrm.pb_temp overlay,
    ''' empties Bron's Image and Tag, and gives Bestemming the image. Bestemming's Tag is left
    ''' alone, and callers set it. The animation blocks the UI thread with Thread.Sleep and pumps
    ''' messages with DoEvents, so the form repaints at every step.
    ''' </summary>
    Public Sub MoveFromA2B(ByRef Bron As PictureBox, ByRef Bestemming As PictureBox)

        If Debugrun Then WriteLog("[MoveFromA2B] start")

        ' pb_temp is parented to the form so that its Location uses the same coordinates as the
        ' board cells, which are also direct children of MainFrm.
        With MainFrm.pb_temp
            .Image = Bron.Image
            .Parent = MainFrm
            .Location = Bron.Location
            System.Windows.Forms.Application.DoEvents()
            .Visible = True

            Dim deltax As Long
            Dim x As Single
            Dim y As Single
            Dim deltara As Single
            Dim cycler As Integer = 5 ' delay between moving one pixelrow.
            Dim cycleru As Integer = 25 ' delay between moving one pixelcolomn.

            .BringToFront()
            ' The source cell is emptied before the slide so the pawn is not drawn twice.
            Bron.Image = Nothing
            Bron.Tag = ""

            Dim x_cur, y_cur, x_dest, y_dest As Long
            x_cur = .Location.X
            y_cur = .Location.Y
            x_dest = Bestemming.Location.X
            y_dest = Bestemming.Location.Y

            ' Same row: the overlay slides horizontally in 10-pixel steps, 5 ms apart.
            If y_cur = y_dest Then
                deltara = 1
                If x_dest > x_cur Then
                    deltax = 10
                Else
                    deltax = -10
                End If
                y = y_cur
                For x = x_cur To x_dest Step deltax * deltara
                    .Location = New Point(CInt(x), CInt(y))
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(cycler)
                    .BringToFront()
                Next

                ' The 10-pixel steps rarely end on the target, so the position is snapped to it.
                ' Example: from x=100 to x=135 the overlay stops at 100, 110, 120 and 130, then is
                ' set to 135.
                .Left = Bestemming.Left

            Else
                ' Different rows: y advances in 10-pixel steps, 25 ms apart, and x follows the
                ' straight line between the cells.
                If y_dest > y_cur Then
                    deltax = 10
                Else
                    deltax = -10
                End If

                ' deltara is the horizontal pixels per vertical pixel, and y_cur differs from
                ' y_dest here, so the division is never by zero. Example: from (100, 50) to (40,
                ' 110) it is -60/60 = -1, so each 10-pixel step down also moves 10 pixels left.
                deltara = (x_dest - x_cur) / Math.Abs(y_cur - y_dest)

                x = x_cur
                For y = y_cur To y_dest Step deltax
                    x = x + (deltara * (Math.Abs(deltax)))
                    .Location = New Point(CInt(x), CInt(y))
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(cycleru)
                    .BringToFront()
                Next

                ' Both coordinates are snapped to the target after the loop.
                .Left = Bestemming.Left
                .Top = Bestemming.Top

            End If

            .BringToFront()
            Bestemming.BringToFront()
            Bestemming.Image = .Image
            ' The overlay is hidden and parked at (0, 0) so the next call starts from a known
            ' state.
            .Visible = False
            .Location = New Point(0, 0)
        End With

        If Debugrun Then WriteLog("[MoveFromA2B] einde")

        Exit Sub

    End Sub

    ''' <summary>
    ''' Resets the Tag of every circuit cell that shows no image, so that Tag = "" means empty again
    ''' before the move search tests it. Home cells are not touched.
    ''' </summary>
    Public Sub ClearEmptyCircuitTags()
        For Each b As PictureBox In MainFrm.Controls.OfType(Of PictureBox)()
            If Left(b.Name, 3) = "c_g" Then
                If b.Image Is Nothing Then
                    b.Tag = ""
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A left press on a pawn that belongs to the current player, has CanMove set and is pressed
    ''' while Waiting4Selection is set marks MouseIsDown. It also opens dropping only on that pawn's
    ''' Destination and moves the focus_kader frame into that cell. A right press only shows a
    ''' diagnostic box for the cell.
    ''' </summary>
    Public Sub DoBoardMouseDown(sender As Object, e As MouseEventArgs)

        Dim ThisPictureBox As PictureBox = CType(sender, PictureBox)
        Dim PawnInx As Integer = -1
        Dim kader As PictureBox = MainFrm.focus_kader

        ' A Nothing or "" Tag marks an empty cell.
        If IsNothing(ThisPictureBox.Tag) OrElse ThisPictureBox.Tag = "" Then
            PawnInx = -1
        Else
            ' A non-empty Tag that maps to no pawn abandons the press after a message.
            PawnInx = GetPawnInx(ThisPictureBox)
            If PawnInx = -1 Then
                MsgBox("Could not find Pawn Index for " & ThisPictureBox.Tag, MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If

        If e.Button = System.Windows.Forms.MouseButtons.Left And PawnInx >= 0 Then ' moving a pawn
            If GameStage = "Idle" Then
                Exit Sub ' it's not correct time for drag drop
            Else
                ' All drops are disabled first. Only the selected pawn's Destination is
                ' re-enabled, so a human can drop only on the computed cell. A pawn that cannot
                ' move, or any pawn before the die is thrown, leaves every cell closed.
                DisAllowDropOnAll()
                ' Colour blocks dragging the opponent's pawns. CanMove and Destination come from
                ' the last move search, and Waiting4Selection is set by ProcessThisTurn after a
                ' throw and cleared by SwapPlayers and the extra-throw paths.
                If Pawns(PawnInx).MyColor = PlayerSequence(CurrentPlayer).myColor And Pawns(PawnInx).CanMove And Waiting4Selection Then
                    MouseIsDown = True
                    Pawns(PawnInx).Destination.AllowDrop = True
                    ' The frame is parented to the destination cell, so (0, 0) is that cell's
                    ' top-left corner.
                    kader.Parent = Pawns(PawnInx).Destination
                    kader.Top = 0
                    kader.Left = 0
                    kader.BringToFront()
                    kader.Visible = True
                End If
            End If
            System.Windows.Forms.Application.DoEvents()
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Right-click is accepted in any game stage and only reports state; it changes
            ' nothing.
            Dim Msg As String = ""
            If PawnInx = -1 Then
                Msg = "Empty Cell:" & vbNewLine
                Msg = Msg & "Location Clicked :" & ThisPictureBox.Name & vbNewLine
                Msg = Msg & "Allow DragDrop : " & ThisPictureBox.AllowDrop & vbNewLine
                MsgBox(Msg, MsgBoxStyle.Information, "Game says")
                Exit Sub
            Else
                Msg = "Cell:" & vbNewLine
                Msg = Msg & "Location Clicked :" & ThisPictureBox.Name & vbNewLine
                Msg = Msg & "My Current Location :" & Pawns(PawnInx).MyCurrentLocation.Name & vbNewLine
                Msg = Msg & "My Array Index :" & PawnInx.ToString & vbNewLine
                Msg = Msg & "Colour :" & Pawns(PawnInx).MyColor & vbNewLine
                Msg = Msg & "Allow DragDrop : " & ThisPictureBox.AllowDrop & vbNewLine
                Msg = Msg & "Tag : " & ThisPictureBox.Tag & vbNewLine
                Msg = Msg & "Can Move: " & Pawns(PawnInx).CanMove & vbNewLine
                If Not Pawns(PawnInx).Destination Is Nothing Then
                    Msg = Msg & "Destination : " & Pawns(PawnInx).Destination.Name & vbNewLine
                Else
                    Msg = Msg & "Destination : " & vbNewLine
                End If
                MsgBox(Msg, MsgBoxStyle.Information, "Game says")

            End If
        End If

    End Sub


    Public Sub DoBoardMouseEnter(sender As Object, e As EventArgs)
        Exit Sub
    End Sub

    Public Sub DoBoardMouseLeave(sender As Object, e As EventArgs)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The drag starts on the first mouse move after a qualifying press, not on the press itself.
    ''' DoDragDrop is modal in Windows Forms and returns only after the drop, so drop handling runs
    ''' inside that call and MouseIsDown is cleared afterwards.
    ''' </summary>
    Public Sub DoBoardMouseMove(sender As Object, e As MouseEventArgs)

        If MouseIsDown Then
            Dim xPicture As PictureBox = CType(sender, PictureBox)
            ' A cell whose Tag is Nothing cancels the pending drag.
            If IsNothing(xPicture.Tag) Then
                MouseIsDown = False
                Exit Sub
            End If
            If e.Button = System.Windows.Forms.MouseButtons.Left And MouseIsDown Then
                ' The PictureBox itself is the drag data, and Copy matches the effect that
                ' DoBoardDragEnter offers.
                sender.DoDragDrop(sender, DragDropEffects.Copy)
            End If
            MouseIsDown = False
        End If

    End Sub

    ''' <summary>
    ''' Releasing the button without dragging cancels the pending drag and hides the frame. The
    ''' Destination cell keeps AllowDrop until the next press calls DisAllowDropOnAll.
    ''' </summary>
    Public Sub DoBoardMouseUp(sender As Object, e As MouseEventArgs)
        MouseIsDown = False
        MainFrm.focus_kader.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds PossibleMoves for Yellow with die value Score and sets CanMove and Destination for
    ''' each movable yellow pawn, after resetting every pawn. Each yellow pawn gets at most one
    ''' entry, because home_y, home_g and circuit locations are checked by separate prefixes and a
    ''' sacred-line jump skips the ordinary move. The list ends sorted by Profit, highest first, or
    ''' is Nothing when no pawn can move.
    ''' </summary>
    Public Sub GetPossibleMovesYellow(ByRef Score As Integer)

        Dim i As Integer = -1
        Dim profit As Integer = 0
        Dim CurrentCircuitNumber As Integer = -1
        Dim DestinationNumber As Integer = -1
        Dim Destination As PictureBox = Nothing
        Dim CurrentArrayNumber As Integer = 0

        ' Tags are normalised first because emptiness below is tested only through Tag.
        ClearEmptyCircuitTags()

        ' Callers read a Nothing PossibleMoves as "no move", so a stale list must not survive.
        If Not PossibleMoves Is Nothing Then
            Erase PossibleMoves
            PossibleMoves = Nothing
        End If

        For i = 0 To Pawns.Length - 1
            Pawns(i).CanMove = False
            Pawns(i).Destination = Nothing
        Next

        ' Entering from home_y onto yellow cell 1 (c_g06_y01) is offered for every yellow pawn
        ' still at home whenever that cell is empty, whatever the die shows. DoBoardDragDrop then
        ' reruns the search with the same die.
        If MainFrm.c_g06_y01.Tag = "" Then
            For i = 0 To Pawns.Length - 1
                If Pawns(i).MyColor = "Yellow" And Left(Pawns(i).MyCurrentLocation.Name, 6) = "home_y" Then
                    Pawns(i).CanMove = True
                    Pawns(i).Destination = MainFrm.c_g06_y01
                    If PossibleMoves Is Nothing Then
                        ' The array grows by one element per entry. CurrentArrayNumber stays 0 for
                        ' the first entry, because ReDim to 0 already gives one element.
                        ReDim PossibleMoves(CurrentArrayNumber)
                    Else
                        CurrentArrayNumber = CurrentArrayNumber + 1
                        ReDim Preserve PossibleMoves(CurrentArrayNumber)
                    End If
                    PossibleMoves(CurrentArrayNumber).PawnID = i
                    PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                    PossibleMoves(CurrentArrayNumber).SourceDescription = "Home"
                    PossibleMoves(CurrentArrayNumber).Destination = MainFrm.c_g06_y01
                    PossibleMoves(CurrentArrayNumber).DestinationDescription = "Start Positition"
                    PossibleMoves(CurrentArrayNumber).Profit = 100
                End If
            Next
        End If
        ' A yellow pawn on its sacred line (home_g) may go back out to yellow cell 6 whenever that
        ' cell is empty. Its Profit of -1000 ranks it below every other entry for a positive die
        ' value.
        If MainFrm.c_g01_y06.Tag = "" Then
            For i = 0 To Pawns.Length - 1
                If Pawns(i).MyColor = "Yellow" And Left(Pawns(i).MyCurrentLocation.Name, 6) = "home_g" Then
                    Pawns(i).CanMove = True
                    Pawns(i).Destination = MainFrm.c_g01_y06
                    If PossibleMoves Is Nothing Then
                        ReDim PossibleMoves(CurrentArrayNumber)
                    Else
                        CurrentArrayNumber = CurrentArrayNumber + 1
                        ReDim Preserve PossibleMoves(CurrentArrayNumber)
                    End If
                    PossibleMoves(CurrentArrayNumber).PawnID = i
                    PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                    PossibleMoves(CurrentArrayNumber).SourceDescription = "Sacred Line"
                    PossibleMoves(CurrentArrayNumber).Destination = MainFrm.c_g01_y06
                    PossibleMoves(CurrentArrayNumber).DestinationDescription = "Back on Circuit"
                    PossibleMoves(CurrentArrayNumber).Profit = -1000
                End If
            Next
        End If

        ' First Cycle: check all pawns for movements

        For i = 0 To Pawns.Length - 1

            profit = 0
            If Pawns(i).MyColor = "Yellow" And Left(Pawns(i).MyCurrentLocation.Name, 2) = "c_" Then

                ' Yellow's number is the last two characters of the name: c_g03_y08 gives 8.
                CurrentCircuitNumber = CInt(Right(Pawns(i).MyCurrentLocation.Name, 2))

                ' case yellow pawn dicing a six on yellow circuit location. Return pawn to sacred line if available.
                If CurrentCircuitNumber = 6 Then
                    ' A pawn on yellow cell 6 that is not ousted moves straight into the first
                    ' free home_g slot for any die value, with Profit 1000, and Continue For skips
                    ' its ordinary move. An ousted pawn, or a full sacred line, falls through to
                    ' the ordinary move.
                    If Not Pawns(i).Ousted Then
                        Dim NextAvailableSpot As PictureBox = GetFreePositionInGreenHome()

                        ' if free spot available.
                        If Not NextAvailableSpot Is Nothing Then
                            Pawns(i).CanMove = True
                            Pawns(i).Destination = NextAvailableSpot

                            If PossibleMoves Is Nothing Then
                                ReDim PossibleMoves(CurrentArrayNumber)
                            Else
                                CurrentArrayNumber = CurrentArrayNumber + 1
                                ReDim Preserve PossibleMoves(CurrentArrayNumber)
                            End If
                            PossibleMoves(CurrentArrayNumber).PawnID = i
                            PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                            PossibleMoves(CurrentArrayNumber).SourceDescription = "on Circuit"
                            PossibleMoves(CurrentArrayNumber).Destination = NextAvailableSpot
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "Yellow Sacred Line"
                            PossibleMoves(CurrentArrayNumber).Profit = 1000

                            Continue For
                        End If
                    End If
                End If

                ' The circuit has ten cells and wraps: from cell 8 with a 5, 13 becomes 3. Only
                ' one lap of 10 is subtracted.
                DestinationNumber = CurrentCircuitNumber + Score
                If DestinationNumber > 10 Then
                    DestinationNumber = DestinationNumber - 10
                End If

                ' The move is offered only if the target cell's Tag is empty, so a pawn is never
                ' offered an occupied cell.
                Destination = GetYellowDestination(DestinationNumber)

                If Destination.Tag = "" Then
                    Pawns(i).CanMove = True
                    Pawns(i).Destination = Destination

                    If PossibleMoves Is Nothing Then
                        ReDim PossibleMoves(CurrentArrayNumber)
                    Else
                        CurrentArrayNumber = CurrentArrayNumber + 1
                        ReDim Preserve PossibleMoves(CurrentArrayNumber)
                    End If
                    PossibleMoves(CurrentArrayNumber).PawnID = i
                    PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                    PossibleMoves(CurrentArrayNumber).SourceDescription = "on Circuit"
                    PossibleMoves(CurrentArrayNumber).Destination = Destination

                    Select Case DestinationNumber
                        Case 1
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "Yellow Home Line"
                            profit = 500
                        Case 6
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "Yellow Sacred Line"
                            profit = 1000
                        Case Else
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "further on circuit"
                            profit = 0
                    End Select

                    ' Profit is the die value times 10 plus a landing bonus. Example: from cell 2
                    ' with a 4, landing on cell 6 gives 40 + 1000 = 1040. From cell 7 with a 4,
                    ' cell 1 gives 40 + 500 = 540, and from cell 3 with a 4, cell 7 gives 40.
                    PossibleMoves(CurrentArrayNumber).Profit = (Score * 10) + profit

                Else
                    If Debugrun Then WriteLog("[GetPossibleMovesYellow] pawn on " & Pawns(i).MyCurrentLocation.Name & " cannot move to BestemmingNummer " & DestinationNumber & ". Destination tag=" & Destination.Tag)
                End If
            End If
        Next

        ' 2nd Cycle: order array on highest to lowest profit

        If Not PossibleMoves Is Nothing Then

            Dim Variable As PossibleMovesRecord
            Dim stap As Int64
            Dim treft_ontij As Integer
            Dim DestinationArrayNumber As Long

            ' Comb sort in descending Profit order. The gap starts at Int((Length-1)/1.3), shrinks
            ' by 1.3 each pass and never goes below 1, and sorting stops after a gap-1 pass with
            ' no swaps. Example with 5 entries: gaps 3, 2, 1, then 1 until nothing swaps. Equal
            ' Profits keep no guaranteed order.
            If PossibleMoves.Length > 1 Then

                stap = PossibleMoves.Length - 1
                Do
                    stap = Int(stap / 1.3)
                    If stap < 1 Then stap = 1

                    treft_ontij = 0
                    For i = 0 To PossibleMoves.Length - 1 - stap
                        DestinationArrayNumber = i + stap

                        ' The < comparison moves the larger Profit forward, so entry 0 is the move
                        ' that ComputerDoBestMove plays.
                        If PossibleMoves(i).Profit < PossibleMoves(DestinationArrayNumber).Profit Then
                            Variable = PossibleMoves(i)
                            PossibleMoves(i) = PossibleMoves(DestinationArrayNumber)
                            PossibleMoves(DestinationArrayNumber) = Variable
                            treft_ontij = treft_ontij + 1
                        End If
                    Next
                Loop Until treft_ontij = 0 And stap = 1

            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds a status-line hint from PossibleMoves. It returns "" whenever at least one circuit
    ''' move exists; otherwise the hint about entering from home takes priority over the sacred-line
    ''' hint. Both callers check that PossibleMoves is not Nothing before calling it.
    ''' </summary>
    Public Function ExamineBestMove() As String

        Dim Answer As String = ""
        Dim NoAlternativeLine As Boolean = True
        Dim CountPossibleMovesHome As Integer = 0
        Dim CountPossibleMovesSacredLine As Integer = 0

        For Each MyRec In PossibleMoves
            Select Case MyRec.SourceDescription
                Case "Home"
                    CountPossibleMovesHome = CountPossibleMovesHome + 1
                Case "Sacred Line"
                    CountPossibleMovesSacredLine = CountPossibleMovesSacredLine + 1
                Case "on Circuit"
                    NoAlternativeLine = False
            End Select
        Next

        If NoAlternativeLine Then
            If CountPossibleMovesHome >= 1 Then
                Answer = "No possible move on circuit so move a new piece on the track and make your next move."
            ElseIf CountPossibleMovesHome = 0 And CountPossibleMovesSacredLine >= 1 Then
                Answer = "No alternative move available other than a compulsory move from a piece on the Sacred line back on the circuit."
            End If
        End If

        Return Answer

    End Function

    ''' <summary>
    ''' Green counterpart of GetPossibleMovesYellow, with the same rules, profits and sort. Green
    ''' numbers cells by characters 4 and 5 of the name, enters from home_g onto c_g01_y06 and uses
    ''' home_y as its sacred line.
    ''' </summary>
    Public Sub GetPossibleMovesGreen(ByRef Score As Integer)

        Dim i As Integer = -1
        Dim profit As Integer = 0
        Dim CurrentCircuitNumber As Integer = -1
        Dim DestinationNumber As Integer = -1
        Dim Destination As PictureBox = Nothing
        Dim CurrentArrayNumber As Integer = 0


        ClearEmptyCircuitTags()


        If Not PossibleMoves Is Nothing Then
            Erase PossibleMoves
            PossibleMoves = Nothing
        End If

        ' Reset all pawn's Moveable status

        For i = 0 To Pawns.Length - 1
            Pawns(i).CanMove = False
            Pawns(i).Destination = Nothing
        Next

        ' does it make sense in the first place?

        If MainFrm.c_g01_y06.Tag = "" Then ' Check if green start position is empty
            For i = 0 To Pawns.Length - 1 ' Cycle all pawns for a possible movement from game field Home.
                If Pawns(i).MyColor = "Green" And Left(Pawns(i).MyCurrentLocation.Name, 6) = "home_g" Then
                    ' Pawn can move
                    Pawns(i).CanMove = True
                    Pawns(i).Destination = MainFrm.c_g01_y06
                    If PossibleMoves Is Nothing Then
                        ReDim PossibleMoves(CurrentArrayNumber)
                    Else
                        CurrentArrayNumber = CurrentArrayNumber + 1
                        ReDim Preserve PossibleMoves(CurrentArrayNumber)
                    End If
                    PossibleMoves(CurrentArrayNumber).PawnID = i
                    PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                    PossibleMoves(CurrentArrayNumber).SourceDescription = "Home"
                    PossibleMoves(CurrentArrayNumber).Destination = MainFrm.c_g01_y06
                    PossibleMoves(CurrentArrayNumber).DestinationDescription = "Start Positition"
                    PossibleMoves(CurrentArrayNumber).Profit = 100 ' A move from home to the start position will always produce a lot of profit. Allow this move
                End If
            Next
        End If

        ' A green pawn in home_y is on its sacred line; going back out to green cell 6 (c_g06_y01)
        ' scores -1000.
        If MainFrm.c_g06_y01.Tag = "" Then
            For i = 0 To Pawns.Length - 1
                If Pawns(i).MyColor = "Green" And Left(Pawns(i).MyCurrentLocation.Name, 6) = "home_y" Then
                    Pawns(i).CanMove = True
                    Pawns(i).Destination = MainFrm.c_g06_y01
                    If PossibleMoves Is Nothing Then
                        ReDim PossibleMoves(CurrentArrayNumber)
                    Else
                        CurrentArrayNumber = CurrentArrayNumber + 1
                        ReDim Preserve PossibleMoves(CurrentArrayNumber)
                    End If
                    PossibleMoves(CurrentArrayNumber).PawnID = i
                    PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                    PossibleMoves(CurrentArrayNumber).SourceDescription = "Sacred Line"
                    PossibleMoves(CurrentArrayNumber).Destination = MainFrm.c_g06_y01
                    PossibleMoves(CurrentArrayNumber).DestinationDescription = "Back on Circuit"
                    PossibleMoves(CurrentArrayNumber).Profit = -1000
                End If
            Next
        End If

        ' First Cycle: check all pawns for movements

        For i = 0 To Pawns.Length - 1

            profit = 0
            If Pawns(i).MyColor = "Green" And Left(Pawns(i).MyCurrentLocation.Name, 2) = "c_" Then

                ' Mid(name, 4, 2) reads the green number: c_g03_y08 gives 3.
                CurrentCircuitNumber = CInt(Mid(Pawns(i).MyCurrentLocation.Name, 4, 2))

                ' Rule 1: If pawn belongs to green, is on circuit and a front row space is Freed-Up by a pawn being sent back to home from the yellow sacred line,
                ' then the player must play the die roll of 6 by placing a new green pawn on the vacant space in his own front row (unless all spaces in his front row
                ' are occupied, in which case a regular move is played from the 6 to as far up the circuit as legally possible).
                If CurrentCircuitNumber = 6 Then
                    ' The jump is offered for any die value and needs the pawn not to be Ousted
                    ' and a home_y slot to be free; otherwise the ordinary move below is tried.
                    If Not Pawns(i).Ousted Then
                        Dim NextAvailableSpot As PictureBox = GetFreePositionInYellowHome()
                        If Not NextAvailableSpot Is Nothing Then
                            Pawns(i).CanMove = True
                            Pawns(i).Destination = NextAvailableSpot
                            If PossibleMoves Is Nothing Then
                                ReDim PossibleMoves(CurrentArrayNumber)
                            Else
                                CurrentArrayNumber = CurrentArrayNumber + 1
                                ReDim Preserve PossibleMoves(CurrentArrayNumber)
                            End If
                            PossibleMoves(CurrentArrayNumber).PawnID = i
                            PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                            PossibleMoves(CurrentArrayNumber).SourceDescription = "on Circuit"
                            PossibleMoves(CurrentArrayNumber).Destination = NextAvailableSpot
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "Sacred Line"
                            PossibleMoves(CurrentArrayNumber).Profit = 1000
                            Continue For
                        End If
                    End If
                End If
                ' 1st. search destination 
                DestinationNumber = CurrentCircuitNumber + Score
                ' Same one-lap wrap as for Yellow.
                If DestinationNumber > 10 Then
                    DestinationNumber = DestinationNumber - 10
                End If

                Destination = GetGreenDestination(DestinationNumber)

                If Destination.Tag = "" Then
                    Pawns(i).CanMove = True
                    Pawns(i).Destination = Destination

                    If PossibleMoves Is Nothing Then
                        ReDim PossibleMoves(CurrentArrayNumber)
                    Else
                        CurrentArrayNumber = CurrentArrayNumber + 1
                        ReDim Preserve PossibleMoves(CurrentArrayNumber)
                    End If
                    PossibleMoves(CurrentArrayNumber).PawnID = i
                    PossibleMoves(CurrentArrayNumber).Source = Pawns(i).MyCurrentLocation
                    PossibleMoves(CurrentArrayNumber).SourceDescription = "on Circuit"
                    PossibleMoves(CurrentArrayNumber).Destination = Destination

                    Select Case DestinationNumber
                        Case 1
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "Green Home Line"
                            profit = 500
                        Case 6
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "Green Sacred Line"
                            profit = 1000
                        Case Else
                            PossibleMoves(CurrentArrayNumber).DestinationDescription = "further on circuit"
                            profit = 0
                    End Select

                    ' Example: from cell 9 with a 2, the target wraps to 1, giving 20 + 500 = 520.
                    PossibleMoves(CurrentArrayNumber).Profit = (Score * 10) + profit

                Else
                    If Debugrun Then WriteLog("[GetPossibleMovesGreen] pawn on " & Pawns(i).MyCurrentLocation.Name & " cannot move to BestemmingNummer " & DestinationNumber & ". Destination tag=" & Destination.Tag)
                End If
            End If
        Next

        ' 2nd Cycle: order array on highest to lowest profit

        If Not PossibleMoves Is Nothing Then

            Dim Variable As PossibleMovesRecord
            Dim stap As Int64
            Dim treft_ontij As Integer
            Dim DestinationArrayNumber As Long

            If PossibleMoves.Length > 1 Then

                ' Same comb sort as in GetPossibleMovesYellow.
                stap = PossibleMoves.Length - 1
                Do
                    stap = Int(stap / 1.3)
                    If stap < 1 Then stap = 1

                    treft_ontij = 0
                    For i = 0 To PossibleMoves.Length - 1 - stap
                        DestinationArrayNumber = i + stap

                        If PossibleMoves(i).Profit < PossibleMoves(DestinationArrayNumber).Profit Then
                            Variable = PossibleMoves(i)
                            PossibleMoves(i) = PossibleMoves(DestinationArrayNumber)
                            PossibleMoves(DestinationArrayNumber) = Variable
                            treft_ontij = treft_ontij + 1
                        End If
                    Next
                Loop Until treft_ontij = 0 And stap = 1

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the next home_y cell to fill. It searches home_y04 down to home_y01, takes the first
    ''' cell with an empty Tag, and returns Nothing when all four are taken. Green's moves into its
    ''' sacred line use this row.
    ''' </summary>
    Public Function GetFreePositionInYellowHome() As PictureBox
        ' check if any Yellow home space available

        Dim FirstAvailableSpot As PictureBox = Nothing
        Dim NextAvailableSpot As PictureBox = Nothing
        Dim NextSpotNumber As Integer

        With MainFrm

            For NextSpotNumber = 4 To 1 Step -1

                NextAvailableSpot = TryCast(MainFrm.Controls("home_y0" & NextSpotNumber.ToString()), PictureBox) ' has to be forward so that it will fill the yellow home
                If NextAvailableSpot.Tag = "" Then
                    FirstAvailableSpot = NextAvailableSpot
                    Exit For
                End If
            Next
        End With

        Return FirstAvailableSpot

    End Function

    ''' <summary>
    ''' Same search over home_g04 down to home_g01, used as Yellow's sacred line. Any exception is
    ''' shown in a message box, and Finally returns the spot found so far, or Nothing.
    ''' </summary>
    Public Function GetFreePositionInGreenHome() As PictureBox
        ' check if any yellow sacred spot available

        Dim FirstAvailableSpot As PictureBox = Nothing
        Dim NextAvailableSpot As PictureBox = Nothing
        Dim NextSpotNumber As Integer


        Try
            With MainFrm

                For NextSpotNumber = 4 To 1 Step -1
                    NextAvailableSpot = TryCast(MainFrm.Controls("home_g0" & NextSpotNumber.ToString()), PictureBox) ' has to be forward so that it will fill the green home
                    If NextAvailableSpot.Tag = "" Then
                        FirstAvailableSpot = NextAvailableSpot
                        Exit For
                    End If
                Next

            End With
        Catch ex As Exception
            MsgBox("[GetFreePositionInGreenHome] error: " & ex.Message, MsgBoxStyle.OkOnly)
        Finally
            GetFreePositionInGreenHome = FirstAvailableSpot
        End Try

    End Function

    ''' <summary>
    ''' Ends the current turn, or, if the user has broken off the game, sets GameStage to "Idle" and
    ''' disables everything. Otherwise CurrentPlayer alternates and the die button is re-enabled.
    ''' Waiting4Selection is cleared so no pawn can be dragged before the throw, and the
    ''' current-player image is updated. In a Running game where the new player is a computer, its
    ''' throw starts at once.
    ''' </summary>
    Public Sub SwapPlayers()

        If Debugrun Then WriteLog("[SwapPlayers] start")

        Dim msg As String

        If UserBreaksOffGame Then
            GameStage = "Idle"
            msg = "User has ended this Game"
            log(msg)
            Info("Game Idle")
            MainFrm.btn_cast.Image = graphics.pb_cast_disabled.Image
            MainFrm.move_options.Image = graphics.moves_disabled.Image
            System.Windows.Forms.Application.DoEvents()
            MainFrm.move_options.Enabled = False
            MainFrm.btn_cast.Enabled = False
            Waiting4Selection = False
            Exit Sub
        End If

        CurrentPlayer = CurrentPlayer + 1 ' swap players
        ' Two seats only: player 1 wraps back to 0.
        If CurrentPlayer = 2 Then
            CurrentPlayer = 0
        End If
        msg = "Turn goes to " & PlayerSequence(CurrentPlayer).myAlias
        log(msg)

        MainFrm.btn_cast.Enabled = True
        MainFrm.btn_cast.Image = graphics.pb_cast_enabled.Image
        Waiting4Selection = False
        DiceClickBeingProcessed = False
        Info(PlayerSequence(CurrentPlayer).myAlias & " please throw the die.")

        Select Case PlayerSequence(CurrentPlayer).myColor
            Case "Green"
                MainFrm.pctCurrPlayer.Image = graphics.pb_green.Image
            Case "Yellow"
                MainFrm.pctCurrPlayer.Image = graphics.pb_yellow.Image
        End Select

        If GameStage = "Running" And
           PlayerSequence(CurrentPlayer).MyTypeOfPlayer = ComputerOpponent Then ' make that computer makes a move for its own turn.
            ' if computer opponent force em to throw the die
            MainFrm.btn_cast_Click(Nothing, Nothing)
        End If

        MainFrm.pctCurrPlayer.Select()

        If Debugrun Then WriteLog("[SwapPlayers] einde")

        Exit Sub

    End Sub

    ''' <summary>
    ''' Handles a die throw of Score for the current player. It logs the throw, locks the die
    ''' button, sets Waiting4Selection so DoBoardMouseDown accepts a drag, and builds PossibleMoves
    ''' for the player's colour. With no possible move the turn passes; otherwise a human gets a
    ''' hint and the move list, and a computer plays entry 0 at once.
    ''' </summary>
    Public Sub ProcessThisTurn(ByRef Score As Integer)

        Dim msg As String
        Dim BestMove As String = ""

        If UserBreaksOffGame Then
            GameStage = "Idle"
            msg = "User has ended this Game"
            log(msg)
            Info("Game Idle")
            MainFrm.btn_cast.Image = graphics.pb_cast_disabled.Image
            MainFrm.move_options.Image = graphics.moves_disabled.Image
            System.Windows.Forms.Application.DoEvents()
            MainFrm.move_options.Enabled = False
            MainFrm.btn_cast.Enabled = False
            Waiting4Selection = False
            Exit Sub
        End If

        msg = PlayerSequence(CurrentPlayer).myAlias & " threw " & Score.ToString
        log(msg)


        ' Board selection

        ' ally move calculations based on die score
        MainFrm.btn_cast.Image = graphics.pb_cast_disabled.Image
        MainFrm.btn_cast.Enabled = False
        Waiting4Selection = True

        Select Case PlayerSequence(CurrentPlayer).myColor

            Case "Green"
                GetPossibleMovesGreen(Score)

            Case "Yellow"
                GetPossibleMovesYellow(Score)

        End Select

        ' Nothing here means no pawn of this colour can move, entry moves included.
        If PossibleMoves Is Nothing Then

            ' No move possible, select next player
            msg = PlayerSequence(CurrentPlayer).myAlias & " has no pieces that can move " & Score.ToString & " place(s) and looses the turn."
            log(msg)
            SwapPlayers()

            Exit Sub

        End If

        BestMove = ExamineBestMove()

        Select Case PlayerSequence(CurrentPlayer).MyTypeOfPlayer

            Case HumanOpponent
                If BestMove <> "" Then
                    Info(BestMove)
                Else
                    Info(PlayerSequence(CurrentPlayer).myAlias & " please make your move.")
                End If
                MainFrm.move_options.Enabled = True
                MainFrm.move_options.Image = graphics.moves_enabled.Image
                ' no need for auto move command. Implemented through an initial board mouse down event

            Case ComputerOpponent
                ComputerDoBestMove()
        End Select

    End Sub

    ''' <summary>
    ''' Plays entry 0 of the sorted PossibleMoves, the highest Profit, so the list must not be
    ''' Nothing. The destination is passed both as the drop target and as sender, and e is passed as
    ''' Nothing, which DoBoardDragDrop does not read.
    ''' </summary>
    Public Sub ComputerDoBestMove()
        Info(PlayerSequence(CurrentPlayer).myAlias & " makes his move.")
        Dim sender As PictureBox = PossibleMoves(0).Source
        Dim Destination As PictureBox = PossibleMoves(0).Destination
        DoBoardDragDrop(Destination, Nothing, sender, Destination)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Closes dropping on every circuit and home cell, so a cell becomes a drop target only when
    ''' DoBoardMouseDown reopens it.
    ''' </summary>
    Public Sub DisAllowDropOnAll()
        For Each b As PictureBox In MainFrm.Controls.OfType(Of PictureBox)()
            If Left(b.Name, 2) = "c_" Or Left(b.Name, 4) = "home" Then
                b.AllowDrop = False
            End If
        Next

    End Sub

#End Region

#Region "Some Generic stuff"

    ''' <summary>
    ''' Builds "Error at Line: n" from the frame where ex was thrown; GetFileLineNumber gives 0 when
    ''' no debug symbols are available.
    ''' </summary>
    Public Function GetErrorLineNumber(ByRef ex As Exception) As String
        Dim Reply As String

        Dim st As StackTrace = New StackTrace(ex, True)
        'Get the first stack frame
        Dim sf As StackFrame = st.GetFrame(0)
        Reply = "Error at Line: " & sf.GetFileLineNumber().ToString()

        Return Reply

    End Function

    ''' <summary>
    ''' Appends one line to DebugLogFile, creating LogDir first when it is missing, and AppendText
    ''' creates the file when needed. Each call opens and closes the file, so the entry is on disk
    ''' when the call returns. A failure shows a message box instead of stopping the game.
    ''' </summary>
    Public Sub WriteLog(ByVal Msg As String)

        Try
            If Not (System.IO.Directory.Exists(LogDir)) Then
                System.IO.Directory.CreateDirectory(LogDir)
            End If

            Using w As System.IO.StreamWriter = System.IO.File.AppendText(DebugLogFile)
                w.Write(Msg & vbNewLine)
                w.Flush()
            End Using


        Catch ex As Exception
            MsgBox("[WriteLog] error: " & ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    Public Sub Info(ByVal tekst As String)
        MainFrm.txt_info.Text = tekst
    End Sub

    Public Sub Clear_Info()
        MainFrm.txt_info.Text = ""
    End Sub

    Public Sub log(ByRef Txt As String)
        ' Inserting at index 0 keeps the newest entry at the top of lst_log.
        MainFrm.lst_log.Items.Insert(0, Txt)
    End Sub

    ''' <summary>
    ''' Returns MyString shortened to fit Width in Font according to FormatFlags. With ModifyString,
    ''' MeasureText writes the shortened text into the string it is given. A copy is passed so that
    ''' the caller's string, which may be shared, stays untouched.
    ''' </summary>
    Public Function CompactString(ByVal MyString As String, Width As Integer, ByVal Font As System.Drawing.Font, FormatFlags As System.Windows.Forms.TextFormatFlags) As String
        Dim Compacted As String = String.Copy(MyString)

        System.Windows.Forms.TextRenderer.MeasureText(Compacted, Font, New System.Drawing.Size(Width, 0), FormatFlags Or System.Windows.Forms.TextFormatFlags.ModifyString)

        Return Compacted
    End Function

#End Region

End Module
