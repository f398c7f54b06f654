''' <summary>
''' Checks the start-up state and the About dialog through the shared main window. The first test
''' drops the default form instance so Board builds a fresh one. The second opens About from the
''' menu and answers it from Answering's timer.
''' </summary>
Public Class BuildTests
    <Fact>
    Public Sub MainWindowLoadsPlayersAndPiecesOnTheirStartCells()
        ' Clearing the default instance makes the next Board call create and load a new window, so
        ' no earlier test's moves remain on the board.
        Pente_Grammai.My.MyProject.Forms.MainFrm = Nothing
        Dim frm = Board()
        Assert.Equal("Green", PlayerSequence(0).myColor)
        Assert.Equal("Yellow", PlayerSequence(1).myColor)
        Assert.Equal(HumanOpponent, PlayerSequence(1).MyTypeOfPlayer)
        Dim starts = {"home_g04", "home_g03", "home_g02", "home_g01", "c_g01_y06", "home_y04", "home_y03", "home_y02", "home_y01", "c_g06_y01"}
        For i = 0 To 9
            Dim cell = Pawns(i).MyCurrentLocation
            Assert.Equal(starts(i), cell.Name)
            ' Each pawn must point at the very PictureBox on the form, not just at a control with
            ' the same name.
            Assert.Same(frm.Controls(starts(i)), cell)
            Assert.Equal(starts(i), cell.Tag)
            Assert.Same(If(i < 5, Art.green_33.Image, Art.yellow_33.Image), cell.Image)
        Next
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersionAndCloses()
        Dim shown = ""
        Answering(Sub(f)
                      Dim about = CType(f, frmAbout)
                      shown = about.lbl_title.Text & " " & about.lbl_version.Text
                      about.btn_close.PerformClick()
                  End Sub, Sub() Board.AboutAgonTheQueensGuardsToolStripMenuItem.PerformClick())
        Assert.Equal("Pente Grammai Version 1.0.0.0", shown)
        Assert.Empty(Application.OpenForms.OfType(Of frmAbout))
    End Sub
End Class
