''' <summary>
''' Holds the shared state of a two-player board game and the routines that reset and query it. The
''' state covers the pawn table, the two-entry player sequence, the game stage, several UI flags and
''' an SQLite connection. Board cells are PictureBoxes on MainFrm, found by name, and a cell's Tag
''' holds the name of the occupying pawn's base cell or "" when the cell is empty. InitPlayers must
''' fill PlayerSequence before SetUpNewGame reads it. SetUpNewGame runs ResetBoard, which clears
''' every cell and then calls InitPawns to place the pawns again. GetPawnInx and the destination
''' lookups map between cells, pawns and circuit numbers.
''' </summary>
Module Init
    ''' <summary>
    ''' The connection is only created here, not opened, and the relative Data Source resolves
    ''' against the process's current directory.
    ''' </summary>
    Public Connect As New SQLite.SQLiteConnection("Data Source=PenteGrammai.db;version=3;")

    ''' <summary>
    ''' One saved snapshot of the game: stage, whose turn it is, the info text, the die value and
    ''' the enabled state of the cast and moves buttons.
    ''' </summary>
    Structure SavegamesRecord
        Dim ID As Integer
        Dim GAMESTAGE As String
        Dim CURRENT_PLAYER As Integer
        Dim TXT_INFO As String
        Dim Die As Integer
        Dim DESCRIPTION As String
        Dim BTN_CAST_ENABLED As Boolean
        Dim btn_moves_enabled As Boolean

    End Structure

    ''' <summary>
    ''' One candidate move from a source cell to a destination cell, with text descriptions of both
    ''' cells.
    ''' </summary>
    Structure PossibleMovesRecord
        Dim PawnID As Integer ' only used for computer move determination
        Dim Source As PictureBox
        Dim SourceDescription As String
        Dim Destination As PictureBox
        Dim DestinationDescription As String
        Dim Profit As Integer ' only used for computer move determination
    End Structure


    Public PossibleMoves() As PossibleMovesRecord
    ''' <summary>
    ''' Starts at -1, which is outside any valid array index.
    ''' </summary>
    Public MoveIndex As Integer = -1

    ''' <summary>
    ''' Declared with a single element, index 0.
    ''' </summary>
    Public SaveGameArray(0) As SavegamesRecord
    Public PlayItAgainSam As Boolean = False

    Public CancelWasPressed As Boolean

    Structure Pawnrecord
        Dim MyColor As String
        Dim MyBaseLocation As PictureBox
        Dim MyCurrentLocation As PictureBox
        Dim CanMove As Boolean
        Dim Ousted As Boolean
        Dim Destination As PictureBox
    End Structure


    ''' <summary>
    ''' Ten entries; InitPawns makes 0 to 4 green and 5 to 9 yellow.
    ''' </summary>
    Public Pawns(9) As Pawnrecord
    ''' <summary>
    ''' Two entries, indexed by CurrentPlayer, which is either 0 or 1.
    ''' </summary>
    Public PlayerSequence(1) As PlayerSequenceRecord

    Public DiceClickBeingProcessed As Boolean = False
    Public Waiting4Selection As Boolean = False


    Public Structure PlayerSequenceRecord
        Dim MyIndex As Integer

        Dim myAlias As String ' This is the fixed Player Property, NOT to be used for valuating
        Dim MyTypeOfPlayer As String '" human/ computer opponent"  - This is the fixed Player Property, NOT to be used for valuating

        Dim myColor As String
    End Structure
    Public Const HumanOpponent = "Human Opponent"
    Public Const ComputerOpponent = "Computer Opponent"

    Public MaxLogrecords2Store = 200
    ''' <summary>
    ''' This code sets only "Idle" and "Running".
    ''' </summary>
    Public GameStage As String = "Idle"
    Public CurrentPlayer As Integer = 0

    Public Debugrun As Boolean = False
    Public LogDir As String = ""
    Public DebugLogFile As String = ""


    Public Sub StopCurrentGame()

        ' The flag is raised before any UI change, so code that polls it can see that the game has
        ' ended.
        UserBreaksOffGame = True
        GameStage = "Idle"
        Dim s As String = "User has ended this Game"
        log(s)
        MainMod.Info("Game Idle")
        MainFrm.btn_cast.Enabled = False
        MainFrm.btn_cast.Image = graphics.pb_cast_disabled.Image
        MainFrm.move_options.Enabled = False
        MainFrm.move_options.Image = graphics.moves_disabled.Image
        ' Lets the form process pending messages so the disabled images repaint before StopGame is
        ' greyed out.
        Application.DoEvents()

        MainFrm.StopGame.Enabled = False
    End Sub

    Public UserBreaksOffGame As Boolean = False

    ''' <summary>
    ''' Linear search over Pawns that compares cell names, not references, and stops at the first
    ''' pawn standing on Pb. As a side effect it sets CellPopulationColor to that pawn's colour, or
    ''' to "none" when no pawn is found. For example, after InitPawns, home_g03 gives 1 and "Green",
    ''' while an empty cell gives -1. Any exception, such as a pawn with no current location, is
    ''' logged only when Debugrun is set and still yields -1 unless a match was already found.
    ''' </summary>
    Public Function GetPawnInx(ByRef Pb As PictureBox) As Integer
        Dim ReturnValue As Integer = -1
        Try

            CellPopulationColor = "none"
            For itel = 0 To Pawns.Length - 1
                If Pawns(itel).MyCurrentLocation.Name = Pb.Name Then
                    CellPopulationColor = Pawns(itel).MyColor
                    ReturnValue = itel
                    Exit For

                End If

            Next

        Catch ex As Exception
            If Debugrun Then WriteLog("[GetPawnInx] error: " + ex.Message)
        Finally
            GetPawnInx = ReturnValue
        End Try
    End Function

    ''' <summary>
    ''' The line counts as full only when home_y01 through home_y04 each carry a Tag that is neither
    ''' empty nor begins with "home_y". The loop checks from 4 down to 1 and stops at the first cell
    ''' that fails.
    ''' </summary>
    Public Function GreenSacredLineFull() As Boolean
        Dim ReturnValue As Boolean = True
        Dim ThePB As PictureBox = Nothing

        For i = 4 To 1 Step -1

            ' Builds home_y04, home_y03, home_y02 and home_y01 in turn; a missing control would
            ' leave ThePB as Nothing.
            ThePB = TryCast(MainFrm.Controls("home_y0" + i.ToString), PictureBox)
            If ThePB.Tag = "" Or Left(ThePB.Tag, 6) = "home_y" Then
                ReturnValue = False
                Exit For 'sooner or later there will be a free cell on 1 of these 4 
            End If
        Next

        GreenSacredLineFull = ReturnValue
    End Function

    Public MouseIsDown As Boolean = False


    ''' <summary>
    ''' Mirror of GreenSacredLineFull, applying the same test to home_g01 through home_g04 against
    ''' the "home_g" prefix.
    ''' </summary>
    Public Function YellowSacredLineFull() As Boolean
        Dim ReturnValue As Boolean = True
        Dim ThePB As PictureBox = Nothing

        For i = 4 To 1 Step -1

            ThePB = TryCast(MainFrm.Controls("home_g0" + i.ToString), PictureBox)
            If ThePB.Tag = "" Or Left(ThePB.Tag, 6) = "home_g" Then
                ReturnValue = False
                Exit For 'sooner or later there will be a free cell on 1 of these 4 
            End If
        Next

        YellowSacredLineFull = ReturnValue
    End Function


    ''' <summary>
    ''' Expects PlayerSequence and CurrentPlayer to be set already, because both the colour
    ''' indicator and the prompt read them.
    ''' </summary>
    Public Sub SetUpNewGame()



        ResetBoard()
        MainFrm.lst_log.Items.Clear()

        ' A colour other than Green or Yellow leaves the indicator image unchanged.
        Select Case PlayerSequence(CurrentPlayer).myColor
            Case "Green"
                MainFrm.pctCurrPlayer.Image = graphics.pb_green.Image
            Case "Yellow"
                MainFrm.pctCurrPlayer.Image = graphics.pb_yellow.Image
        End Select


        Info("Game on" + vbNewLine + PlayerSequence(CurrentPlayer).myAlias + " please throw the die.")
        UserBreaksOffGame = False
        MainFrm.StopGame.Enabled = True
        MainFrm.btn_cast.Enabled = True
        MainFrm.btn_cast.Image = graphics.pb_cast_enabled.Image
        GameStage = "Running"

        MainFrm.btn_cast.Select()

        ' A computer player gets its first cast started directly. This happens only after
        ' GameStage is "Running" and the cast button is enabled, so the handler sees the same
        ' state a human click would.
        If PlayerSequence(CurrentPlayer).MyTypeOfPlayer = ComputerOpponent Then
            MainFrm.btn_cast_Click(Nothing, Nothing)
        End If


    End Sub

    Public OustedFromSacredLine As Boolean = False


    ''' <summary>
    ''' Clears turn flags and drop targets, then wipes every cell named "c_*" or "home*". InitPawns
    ''' must come last, because the wipe would otherwise erase the pawn images and Tags it sets.
    ''' </summary>
    Public Sub ResetBoard()
        PlayItAgainSam = False
        MainFrm.crown.Visible = False
        MainFrm.focus_kader.Visible = False

        Waiting4Selection = False
        DiceClickBeingProcessed = False
        DisAllowDropOnAll()
        For Each obj As PictureBox In MainFrm.Controls.OfType(Of PictureBox)()
            If Left(obj.Name, 2) = "c_" Or Left(obj.Name, 4) = "home" Then
                obj.Image = Nothing
                obj.Tag = ""
            End If
        Next

        InitPawns()
    End Sub

    ''' <summary>
    ''' Both players start as humans, with green as index 0 and yellow as index 1.
    ''' </summary>
    Public Sub InitPlayers()

        PlayerSequence(0).MyIndex = 0
        PlayerSequence(0).myAlias = "Green"
        PlayerSequence(0).MyTypeOfPlayer = HumanOpponent
        PlayerSequence(0).myColor = "Green"


        PlayerSequence(1).MyIndex = 1
        PlayerSequence(1).myAlias = "Yellow"
        PlayerSequence(1).MyTypeOfPlayer = HumanOpponent
        PlayerSequence(1).myColor = "Yellow"


    End Sub


    ''' <summary>
    ''' Each colour has four pawns on its home cells, numbered from 04 down to 01, and a fifth
    ''' already on the circuit: green on c_g01_y06 and yellow on c_g06_y01.
    ''' </summary>
    Public Sub InitPawns()
        'Initialize all parameters for the Pawns(9)
        Pawns(0).MyColor = "Green"
        Pawns(0).MyBaseLocation = MainFrm.home_g04
        Pawns(0).MyCurrentLocation = MainFrm.home_g04
        Pawns(0).MyCurrentLocation.Image = graphics.green_33.Image
        Pawns(1).MyColor = "Green"
        Pawns(1).MyBaseLocation = MainFrm.home_g03
        Pawns(1).MyCurrentLocation = MainFrm.home_g03
        Pawns(1).MyCurrentLocation.Image = graphics.green_33.Image
        Pawns(2).MyColor = "Green"
        Pawns(2).MyBaseLocation = MainFrm.home_g02
        Pawns(2).MyCurrentLocation = MainFrm.home_g02
        Pawns(2).MyCurrentLocation.Image = graphics.green_33.Image
        Pawns(3).MyColor = "Green"
        Pawns(3).MyBaseLocation = MainFrm.home_g01
        Pawns(3).MyCurrentLocation = MainFrm.home_g01
        Pawns(3).MyCurrentLocation.Image = graphics.green_33.Image
        Pawns(4).MyColor = "Green"
        Pawns(4).MyBaseLocation = MainFrm.c_g01_y06
        Pawns(4).MyCurrentLocation = MainFrm.c_g01_y06
        Pawns(4).MyCurrentLocation.Image = graphics.green_33.Image

        Pawns(5).MyColor = "Yellow"
        Pawns(5).MyBaseLocation = MainFrm.home_y04
        Pawns(5).MyCurrentLocation = MainFrm.home_y04
        Pawns(5).MyCurrentLocation.Image = graphics.yellow_33.Image
        Pawns(6).MyColor = "Yellow"
        Pawns(6).MyBaseLocation = MainFrm.home_y03
        Pawns(6).MyCurrentLocation = MainFrm.home_y03
        Pawns(6).MyCurrentLocation.Image = graphics.yellow_33.Image
        Pawns(7).MyColor = "Yellow"
        Pawns(7).MyBaseLocation = MainFrm.home_y02
        Pawns(7).MyCurrentLocation = MainFrm.home_y02
        Pawns(7).MyCurrentLocation.Image = graphics.yellow_33.Image
        Pawns(8).MyColor = "Yellow"
        Pawns(8).MyBaseLocation = MainFrm.home_y01
        Pawns(8).MyCurrentLocation = MainFrm.home_y01
        Pawns(8).MyCurrentLocation.Image = graphics.yellow_33.Image
        Pawns(9).MyColor = "Yellow"
        Pawns(9).MyBaseLocation = MainFrm.c_g06_y01
        Pawns(9).MyCurrentLocation = MainFrm.c_g06_y01
        Pawns(9).MyCurrentLocation.Image = graphics.yellow_33.Image


        ' Writing the cell's own name into its Tag marks the cell as occupied; every pawn also
        ' starts with no move, no destination and not ousted.
        For itel = 0 To 9
            Pawns(itel).MyCurrentLocation.Tag = Pawns(itel).MyCurrentLocation.Name
            Pawns(itel).CanMove = False
            Pawns(itel).Destination = Nothing
            Pawns(itel).Ousted = False
        Next

    End Sub


    ''' <summary>
    ''' Writes Visual Basic source text to the log instead of changing the board. For every cell
    ''' whose name starts with "c_" or contains "home", it emits eight event-handler stubs, each
    ''' forwarding to the matching DoBoard routine.
    ''' </summary>
    Public Sub GenerateVeldenDefinitie()

        For Each obj As PictureBox In MainFrm.Controls.OfType(Of PictureBox)()
            If Left(obj.Name, 2) = "c_" Or InStr(obj.Name, "home") > 0 Then

                WriteLog("Private sub " + obj.Name + "_MouseUp(sender As Object, e As MouseEventArgs) Handles " + obj.Name + ".MouseUp")



                WriteLog("DoBoardMouseUp(sender, e)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)


                WriteLog("Private sub " + obj.Name + "_DragEnter(sender As Object, e As DragEventArgs) Handles " + obj.Name + ".DragEnter")
                WriteLog("Dim pb As PictureBox = sender")
                WriteLog("DoBoardDragEnter(sender, e, pb)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)
                WriteLog("Private sub " + obj.Name + "_DragDrop(sender As Object, e As DragEventArgs) Handles " + obj.Name + ".DragDrop")
                WriteLog("Dim pb_source As PictureBox = CType(e.Data.GetData(GetType(PictureBox)), PictureBox)")
                WriteLog("Dim pb_sender As PictureBox = sender")
                WriteLog("DoBoardDragDrop(sender, e, pb_source, pb_sender)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)

                WriteLog("Private sub " + obj.Name + "MouseEnter(sender As Object, e As EventArgs) Handles " + obj.Name + ".MouseEnter")
                WriteLog("DoBoardMouseEnter(sender, e)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)

                WriteLog("Private sub " + obj.Name + "_MouseMove(sender As Object, e As MouseEventArgs) Handles " + obj.Name + ".MouseMove")
                WriteLog("DoBoardMouseMove(sender, e)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)

                WriteLog("Private sub " + obj.Name + "_MouseDown(sender As Object, e As MouseEventArgs) Handles " + obj.Name + ".MouseDown")
                WriteLog("DoBoardMouseDown(sender, e)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)

                WriteLog("Private sub " + obj.Name + "MouseLeave(sender As Object, e As EventArgs) Handles " + obj.Name + ".MouseLeave")
                WriteLog("DoBoardMouseLeave(sender, e)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)

                WriteLog("Private sub " + obj.Name + "_DragLeave(sender As Object, e As EventArgs) Handles " + obj.Name + ".DragLeave")
                WriteLog("Dim pb As PictureBox =" + obj.Name)
                WriteLog("DoBoardDragLeave(sender, e, pb)")
                WriteLog("End Sub" + vbNewLine + vbNewLine)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Written by GetPawnInx on each call.
    ''' </summary>
    Public CellPopulationColor As String = ""

    ''' <summary>
    ''' Zero-pads the number to two digits and returns the first PictureBox whose name starts with
    ''' the result, for example 3 gives "c_g03". It returns Nothing when no cell matches.
    ''' </summary>
    Public Function GetGreenDestination(ByVal BestemmingNummer As Integer) As PictureBox
        Dim ReturnValue As PictureBox = Nothing

        Dim ThePB_NAME As String = "c_g" + Right("0" + BestemmingNummer.ToString, 2)
        For Each obj As PictureBox In MainFrm.Controls.OfType(Of PictureBox)()
            If Left(obj.Name, 5) = ThePB_NAME Then
                ReturnValue = obj
                Exit For
            End If
        Next

        GetGreenDestination = ReturnValue
    End Function

    ''' <summary>
    ''' Uses the same padding as GetGreenDestination but matches on the yellow number at the end of
    ''' a circuit cell's name. It returns the first match in control order, or Nothing.
    ''' </summary>
    Public Function GetYellowDestination(ByVal BestemmingNummer As Integer) As PictureBox
        Dim ReturnValue As PictureBox = Nothing

        Dim ThePB_NAME As String = "y" + Right("0" + BestemmingNummer.ToString, 2)
        For Each obj As PictureBox In MainFrm.Controls.OfType(Of PictureBox)()
            ' Only circuit cells whose name ends in these three characters match. For example, 6
            ' gives "y06", which matches c_g01_y06.
            If Left(obj.Name, 2) = "c_" And Right(obj.Name, 3) = ThePB_NAME Then
                ReturnValue = obj
                Exit For
            End If
        Next

        GetYellowDestination = ReturnValue
    End Function
End Module
