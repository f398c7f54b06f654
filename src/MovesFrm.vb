' Shows the moves in the shared PossibleMoves array as numbered rows in a list view and lets the
' user pick one. Selecting a row stores its zero-based index in the shared MoveIndex and moves the
' focus_rood marker on the main form onto that move's pawn. The move button closes the form with
' MoveIndex kept, while exit clears it to -1 first.
Option Explicit On
Public Class MovesFrm
    Private Sub MovesFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Vul_LV()
    End Sub

    Private Sub Vul_LV()
        lv.Items.Clear()
        btn_move.Enabled = False
        For I = 0 To PossibleMoves.Length - 1
            Dim Item As New ListViewItem
            With Item
                ' Rows are numbered from 1, and the selection handler subtracts 1 to get the array
                ' index back, so row "3" maps to PossibleMoves(2).
                .Text = (I + 1).ToString
                .SubItems.Add(PossibleMoves(I).SourceDescription)
                .SubItems.Add(PossibleMoves(I).DestinationDescription)
                .SubItems.Add(CStr(PossibleMoves(I).Profit))
            End With
            lv.Items.Add(Item)
        Next
    End Sub

    Private Sub btn_move_Click(sender As Object, e As EventArgs) Handles btn_move.Click
        ' MoveIndex already holds the index of the last selected row, so only the marker needs
        ' hiding.
        MainFrm.focus_rood.Visible = False
        Me.Close()
    End Sub

    Private Sub lv_MouseUp(sender As Object, e As MouseEventArgs) Handles lv.MouseUp
        If lv.SelectedItems.Count = 0 Then
            btn_move.Enabled = False
        Else
            btn_move.Enabled = True
        End If
    End Sub

    Private Sub lv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lv.SelectedIndexChanged
        Dim PawnID As Integer = -1
        Select Case lv.SelectedItems.Count
            Case 0
                btn_move.Enabled = False
            Case 1
                Dim Item As ListViewItem = lv.SelectedItems(0)
                btn_move.Enabled = True
                MoveIndex = CInt(Item.Text) - 1
                PawnID = PossibleMoves(MoveIndex).PawnID
                ' Reparenting the marker to the pawn's current location control, then placing it
                ' at (0,0), lays it over that square's top-left corner.
                MainFrm.focus_rood.Parent = Pawns(PawnID).MyCurrentLocation
                MainFrm.focus_rood.Location = New Point(0, 0)
                MainFrm.focus_rood.Visible = True
                MainFrm.focus_rood.BringToFront()
                ' DoEvents repaints the main form at once, so the marker shows while this form
                ' keeps focus.
                Application.DoEvents()
        End Select
    End Sub

    Private Sub btn_exit_Click(sender As Object, e As EventArgs) Handles btn_exit.Click
        ' -1 means that no move was chosen, even if a row was selected earlier.
        MoveIndex = -1
        MainFrm.focus_rood.Visible = False
        Me.Close()
    End Sub
End Class
