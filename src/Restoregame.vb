Public Class Restoregame

    '
    '   Open the form
    '
    Private Sub Restoregame_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.AppStarting

        '
        '   Init the form controls
        '
        InitControls()

        Call SQL.Vul_lv()

        '
        '   The item status line will be used as Task message board
        '
        If lv.Items.Count = 0 Then
            ' This check relies on SQL.Vul_lv having filled lv just above.
            Meld("There are no Saved Games in the database.")
        Else
            Meld("Select Row to restore the Saved game")
        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn_cancel_Click(sender As Object, e As EventArgs) Handles btn_cancel.Click
        '
        '   Close the database in case it is open
        '
        If Connect.State = ConnectionState.Open Then Connect.Close()

        txt_game_id.Text = ""
        txt_date.Text = ""
        txt_description.Text = ""

        ' The caller can read this flag after the dialog closes. InitControls resets it to False
        ' on every load.
        CancelWasPressed = True

        Me.Close()

    End Sub

    Private Sub InitControls()
        '
        '   Initialize the form controls
        '
        btn_cancel.Enabled = True
        btn_exit.Enabled = True
        btn_restore.Enabled = False

        CancelWasPressed = False

    End Sub

    Private Sub Meld(ByVal txt As String)
        '
        '   Print meldingen op status line
        '
        lbl_status.Items("status").Text = txt

        ' DoEvents lets the status text repaint while the restore is still running inside one
        ' click handler.
        Application.DoEvents()

    End Sub

    Private Sub btn_exit_Click(sender As Object, e As EventArgs) Handles btn_exit.Click

        '
        '   Close the database in case it is open
        '
        If Connect.State = ConnectionState.Open Then Connect.Close()

        txt_game_id.Text = ""
        txt_date.Text = ""
        txt_description.Text = ""
        '
        '   Close the form upon an exit
        '
        Me.Close()

    End Sub

    Private Sub btn_restore_Click(sender As Object, e As EventArgs) Handles btn_restore.Click

        Dim WorkString As String
        Dim RecordFound As Boolean = False

        Me.Cursor = Cursors.AppStarting

        '
        '   Game will be in SetUp stage untill completed
        '
        WorkString = ""
        '
        '   First reset the game board and restore all default board values
        '
        Meld("Step 1: Resetting Game Board")

        ' GameStage stays "SetUp" through every restore step and only becomes "Running" once all
        ' the data is back in place.
        GameStage = "SetUp"

        MainFrm.crown.Visible = False


        For Each child As PictureBox In MainFrm.Controls.OfType(Of PictureBox)()
            ' Every "c_" board cell and "home" box is emptied first, with Tag "" meaning empty.
            ' This must come before RestorePawns, which writes the pawns back on top.
            If Microsoft.VisualBasic.Left(child.Name, 2) = "c_" Or Microsoft.VisualBasic.Left(child.Name, 4) = "home" Then
                child.Image = Nothing
                child.Tag = ""
            End If
        Next child



        '
        '  Load the Logrecord of the game to be restored
        '
        WorkString = "select * from Logrecord where MHN_ID =" & CInt(txt_game_id.Text) & " order by REGELNR desc"
        '	Clear logrecord
        MainFrm.lst_log.Items.Clear()
        ' lst_log is cleared just above, so the restored rows are not appended to the current
        ' game's log. Rows are requested in descending REGELNR order.
        Call Get_LogRecord(WorkString)

        Meld("Step 1: Complete")
        Meld("Step 2: Restoring Meta Game data")
        '
        '	Load the metadata of the game to be restored
        '
        WorkString = "select * from SaveGames where ID =" & CInt(txt_game_id.Text)
        ' CInt throws on an empty or non-numeric txt_game_id. The restore button is only enabled
        ' after lv_MouseClick has filled that box from a selected row.
        SaveGameArray(0) = SQL.Get_SaveGames(WorkString, RecordFound)

        ' False aborts the restore. The same applies to the checks in steps 3 and 4.
        If RecordFound = False Then
            Me.Cursor = Cursors.Default
            MsgBox("Could not retrieve Meta Game Data, restore not possible")
            GameStage = "Idle"
            MainFrm.txt_info.Text = "Game idle"
            Exit Sub
        End If

        Meld("Step 2: Complete")

        GameStage = SaveGameArray(0).GAMESTAGE

        CurrentPlayer = SaveGameArray(0).CURRENT_PLAYER


        MainFrm.txt_info.Text = SaveGameArray(0).TXT_INFO


        ' Only die values 1 to 6 are handled. Any other value leaves the previous die image and
        ' Tag on the board.
        Select Case SaveGameArray(0).Die
            Case 1
                MainFrm.Die.Image = graphics.Een.Image
                MainFrm.Die.Tag = 1
            Case 2
                MainFrm.Die.Image = graphics.Twee.Image
                MainFrm.Die.Tag = 2
            Case 3
                MainFrm.Die.Image = graphics.Drie.Image
                MainFrm.Die.Tag = 3
            Case 4
                MainFrm.Die.Image = graphics.Vier.Image
                MainFrm.Die.Tag = 4
            Case 5
                MainFrm.Die.Image = graphics.Vijf.Image
                MainFrm.Die.Tag = 5

            Case 6
                MainFrm.Die.Image = graphics.Zes.Image
                MainFrm.Die.Tag = 6
        End Select

        MainFrm.move_options.Enabled = SaveGameArray(0).btn_moves_enabled
        If MainFrm.move_options.Enabled = True Then
            MainFrm.move_options.Image = graphics.moves_enabled.Image
        Else
            MainFrm.move_options.Image = graphics.moves_disabled.Image
        End If
        '
        '   Restore the Player information 
        '
        Meld("Step 3: Restoring Player Information")

        WorkString = "select * from Player where GME_ID =" & CInt(txt_game_id.Text)

        RecordFound = Get_player(WorkString)

        If RecordFound = False Then
            Me.Cursor = Cursors.Default
            MsgBox("Could not retrieve Player Information, restore not possible")
            GameStage = "Idle"
            MainFrm.txt_info.Text = "Game idle"
            Exit Sub
        End If

        Meld("Step 3: Complete")

        '
        '   Restore the Pawnslocations
        '
        Meld("Step 4: Restoring Pawn Locations")

        WorkString = "select * from Pawns where GME_ID =" & CInt(txt_game_id.Text)

        RecordFound = Get_Pawns(WorkString)

        If RecordFound = False Then
            Me.Cursor = Cursors.Default
            MsgBox("Could not retrieve Pawn Information, restore not possible")
            GameStage = "Idle"
            MainFrm.txt_info.Text = "Game idle"
            Exit Sub
        End If

        RecordFound = RestorePawns()

        If RecordFound = False Then
            MsgBox("Could not retrieve Pawn Information, restore not possible")
            '   Go back to Idle stage and return
            GameStage = "Idle"
            MainFrm.txt_info.Text = "Game idle"
            Exit Sub

        End If

        ' This relies on CurrentPlayer from step 2 and the players from step 3. A color other than
        ' Yellow or Green sets no image and computes no moves.
        Select Case (PlayerSequence(CurrentPlayer).myColor)
            Case "Yellow"
                MainFrm.pctCurrPlayer.Image = graphics.pb_yellow.Image
                '   Get the possible moves for yellow player
                Call GetPossibleMovesYellow(SaveGameArray(0).Die)
            Case "Green"
                MainFrm.pctCurrPlayer.Image = graphics.pb_green.Image
                '   Get the possible moves for Green player
                Call GetPossibleMovesGreen(SaveGameArray(0).Die)

        End Select

        '   Set focus to the current player control
        MainFrm.pctCurrPlayer.Select()
        '
        '   Close the database
        '
        If Connect.State = ConnectionState.Open Then Connect.Close()
        '
        '   Return to the MainFrm
        '
        Me.Close()
        ' Me.Close does not end this handler. Everything below still runs after the dialog has
        ' closed.
        Application.DoEvents()
        Me.Cursor = Cursors.Default


        GameStage = "Running"
        UserBreaksOffGame = False
        MainFrm.StopGame.Enabled = True

        Call log("Game Restored, player " & PlayerSequence(CurrentPlayer).myAlias & " continues...")


        Meld("Restore succesful, press Exit to return to the restored Game")

        '   Set if the Btn_cast control box is Enabled according to last save
        MainFrm.btn_cast.Enabled = SaveGameArray(0).BTN_CAST_ENABLED
        Application.DoEvents()

        ' If casting is enabled, a human waits to cast, and a computer player casts at once
        ' through a simulated click. If casting is disabled, the die was already cast before the
        ' save, so the turn is finished with the saved die value.
        If MainFrm.btn_cast.Enabled = True Then
            MainFrm.btn_cast.Image = graphics.pb_cast_enabled.Image
            Select Case (PlayerSequence(CurrentPlayer).MyTypeOfPlayer)
                '   human player
                Case HumanOpponent
                '   computer player
                Case ComputerOpponent
                    '	Simulate a btn_cast click for user convenience
                    MainFrm.btn_cast_Click(Nothing, Nothing)

            End Select
        Else
            MainFrm.btn_cast.Image = graphics.pb_cast_disabled.Image

            '
            '   Complete the move from the last save game
            '
            Call ProcessThisTurn(SaveGameArray(0).Die)
        End If

    End Sub

    Private Function RestorePawns() As Boolean
        '
        '   Restore the Pawnlocations according to the last save action 
        '   Pawns array contains latest savegame valies
        '
        '   Do not change the restore pawn array
        '

        For Each pawn In Pawns
            ' The occupied cell's Tag holds the name of the pawn's base location. A cleared Tag of
            ' "" marks a free cell.
            pawn.MyCurrentLocation.Tag = pawn.MyBaseLocation.Name
            Select Case (pawn.MyColor)
                Case "Green"
                    pawn.MyCurrentLocation.Image = graphics.green_33.Image
                Case "Yellow"
                    pawn.MyCurrentLocation.Image = graphics.yellow_33.Image
            End Select

        Next


        RestorePawns = True

    End Function

    Private Sub lv_MouseClick(sender As Object, e As MouseEventArgs) Handles lv.MouseClick

        Select Case lv.SelectedItems.Count
            Case 0


                btn_restore.Enabled = False
            Case 1
                Dim LvItem As ListViewItem = lv.SelectedItems.Item(0)

                txt_game_id.Text = LvItem.Text
                txt_date.Text = LvItem.SubItems.Item(1).Text
                txt_description.Text = CompactString(LvItem.SubItems.Item(2).Text, 200, txt_description.Font(), System.Windows.Forms.TextFormatFlags.PathEllipsis)
                '
                '   Set text with the selected game ID
                '
                btn_restore.Text = "Restore Game " & txt_game_id.Text

                btn_restore.Enabled = True
            Case Else
                '
                '   more than 1 row selected
                '
        End Select
    End Sub
End Class
