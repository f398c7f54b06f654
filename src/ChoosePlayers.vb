''' <summary>
''' Dialog for editing the two entries of PlayerSequence. On load, each combo is set to index 0 when
''' that player's type equals HumanOpponent and to index 1 otherwise, and the aliases are shown. OK
''' writes the text boxes and combo texts back, while Cancel only sets CancelWasPressed before
''' closing.
''' </summary>
Public Class ChoosePlayers

    Private Sub ChoosePlayers_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call VulWaardenIn()

    End Sub

    Private Sub VulWaardenIn()

        If PlayerSequence(0).MyTypeOfPlayer = HumanOpponent Then

            cmb_green.SelectedIndex = 0

        Else

            cmb_green.SelectedIndex = 1

        End If

        If PlayerSequence(1).MyTypeOfPlayer = HumanOpponent Then

            cmb_yellow.SelectedIndex = 0

        Else

            cmb_yellow.SelectedIndex = 1

        End If

        txt_alias_player1.Text = PlayerSequence(0).myAlias

        txt_alias_player2.Text = PlayerSequence(1).myAlias

    End Sub

    Private Sub btn_cancel_Click(sender As Object, e As EventArgs) Handles btn_cancel.Click

        ' OK never resets this flag, so an earlier True value survives a later OK.
        CancelWasPressed = True
        Me.Close()

    End Sub

    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click

        PlayerSequence(0).myAlias = txt_alias_player1.Text
        ' The stored type is the combo text, so it must stay identical to HumanOpponent, which is
        ' tested on load.
        PlayerSequence(0).MyTypeOfPlayer = cmb_green.Text

        PlayerSequence(1).myAlias = txt_alias_player2.Text
        PlayerSequence(1).MyTypeOfPlayer = cmb_yellow.Text

        Me.Close()


    End Sub
End Class
