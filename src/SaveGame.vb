Imports System.Data.SQLite

Public Class SaveGame
    Private Sub Savegame_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitControls()
    End Sub

    Private Sub btn_exit_Click(sender As Object, e As EventArgs) Handles btn_exit.Click
        ' ensure that connection will be closed
        If Connect.State = ConnectionState.Open Then
            Connect.Close()
        End If

        ' reset text
        txt_description.Text = ""

        Me.Close()
    End Sub

    ''' <summary>
    ''' Unlike Exit, Cancel sets CancelWasPressed so the two ways of closing can be told apart.
    ''' </summary>
    Private Sub btn_cancel_Click(sender As Object, e As EventArgs) Handles btn_cancel.Click
        ' ensure that connection will be closed
        If Connect.State = ConnectionState.Open Then
            Connect.Close()
        End If

        ' set boolean cancelwaspressed to TRUE
        CancelWasPressed = True

        ' reset text
        txt_description.Text = ""

        Me.Close()
    End Sub

    ''' <summary>
    ''' Application.DoEvents lets the status bar repaint during the save, but it also handles
    ''' pending clicks, which is why Save, Cancel and Exit are disabled while saving.
    ''' </summary>
    Private Sub Meld(txt As String)
        ' display text in status bar
        lbl_status.Items("status").Text = txt

        ' process all events to force UI to update (message pump)
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Runs on every Load: re-enables all buttons, clears CancelWasPressed and fetches the game ID
    ''' that every save step uses.
    ''' </summary>
    Private Sub InitControls()
        btn_cancel.Enabled = True
        btn_exit.Enabled = True
        btn_save.Enabled = True

        ' Initialize variables
        CancelWasPressed = False

        ' Initialize textboxes
        txt_game_id.Text = GME_SEQ1_NEXTVAL()
        txt_description.Select()
    End Sub

    Private Sub btn_save_Click(sender As Object, e As EventArgs) Handles btn_save.Click
        If Len(txt_description.Text) = 0 Then
            MsgBox("Please give this save game a description first.", MsgBoxStyle.Exclamation, "Fox and Geese says:")
            txt_description.Select()
        Else
            ' disable the Save, Cancel and Exit buttons while saving
            Me.Cursor = Cursors.AppStarting
            btn_save.Enabled = False
            btn_cancel.Enabled = False
            btn_exit.Enabled = False

            ' assume the worst, but be optimists ;-)
            Dim ErrorOccured = False

            '*********************************
            ' Save global meta game variables
            '*********************************
            Meld("Step1: Save Meta Game Data")
            If WriteToSaveGames(txt_game_id.Text, txt_description.Text) Then
                Meld("Step 1 complete")
                WriteLogRecord(txt_game_id.Text)
            Else
                ErrorOccured = True
                Me.Cursor = Cursors.Default
                MsgBox("Could not save Meta Game Data")
                Meld("Cannot continue save without correctly Stored Meta Game data.")
                ' Steps 2 and 3 are skipped when the meta record could not be written; nothing was
                ' stored, so the buttons come back and the save can be tried again.
                btn_save.Enabled = True
                btn_exit.Enabled = True
                btn_cancel.Enabled = True
                Exit Sub
            End If

            Meld("Step2: Saving Player Information")
            If WritePlayer(txt_game_id.Text) Then
                Meld("Step 2 complete")
            Else
                Me.Cursor = Cursors.Default
                ErrorOccured = True
                MsgBox("Could not save Player Information")
                Meld("")
            End If

            ' A failed step 2 does not stop step 3; ErrorOccured collects both failures and the
            ' single rollback below undoes them together.
            Meld("Step3: Saving Pawn Information")
            If WritePawns(txt_game_id.Text) Then
                Meld("Step 3 complete")
            Else
                Me.Cursor = Cursors.Default
                ErrorOccured = True
                MsgBox("Could not save Pawn Information")
                Meld("")
            End If

            ' if error occured, ROLLBACK ALL CHANGES
            If ErrorOccured Then
                Me.Cursor = Cursors.Default
                doRollBack()

                ' restore buttons
                btn_save.Enabled = False
                btn_exit.Enabled = True
                btn_cancel.Enabled = True
            Else
                Meld("Game succesfully saved with ID " & txt_game_id.Text & ". Press Exit to return to the game.")
                ' menu buttons
                btn_save.Enabled = False
                btn_exit.Enabled = True
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
End Class
