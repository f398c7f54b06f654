Imports System.Data.SQLite

Public Class SaveLoadTests
    ''' <summary>Points the game at a new database made from the shipped schema.</summary>
    Private Shared Sub FreshDatabase()
        ' The game's shared Connect is replaced, so every later save, load and sequence call in
        ' the test works on a new, empty file named by a fresh GUID in the temp folder.
        Connect.Close()
        Connect = New SQLiteConnection("Data Source=" & IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".db") & ";version=3;")
        Connect.Open()
        Using cmd = Connect.CreateCommand
            ' The shipped schema script runs as a single command and creates the tables and the
            ' sequence that the tests count.
            cmd.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PenteGrammai.sql"))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Count(table As String, Optional where As String = "") As Integer
        ' The connection is reopened first if the game has closed it.
        If Connect.State = ConnectionState.Closed Then Connect.Open()
        Using cmd = Connect.CreateCommand
            ' For example, Count("Pawns", "where GME_ID = 1") runs "select count(*) from Pawns
            ' where GME_ID = 1".
            cmd.CommandText = "select count(*) from " & table & " " & where
            Return CInt(cmd.ExecuteScalar)
        End Using
    End Function

    ''' <summary>
    ''' File > Save Current Game: first with no description, then with one and a second click that
    ''' arrives while the save runs; returns the status line.
    ''' </summary>
    Private Shared Function Save(description As String) As String
        Dim status = ""
        Answering(Sub(f)
                      Dim d = TryCast(f, SaveGame)
                      If d Is Nothing Then
                          ' Any other modal form is a message box, here the missing-description
                          ' warning, and it is closed with OK.
                          f.DialogResult = DialogResult.OK
                      Else
                          ' The first click, with the description still empty, must only warn.
                          d.btn_save.PerformClick()
                          d.txt_description.Text = description
                          ' The queued click can only run once the save below pumps messages. The
                          ' callers' asserts of ID 1 and a single row show it must not add a
                          ' second save.
                          d.BeginInvoke(Sub() d.btn_save.PerformClick())
                          d.btn_save.PerformClick()
                          ' After the save, the status strip item named status holds the result
                          ' line.
                          status = d.lbl_status.Items("status").Text
                          d.btn_exit.PerformClick()
                      End If
                  End Sub, Sub() Board.SaveCurrentGameToolStripMenuItem.PerformClick())
        Return status
    End Function

    ''' <summary>File > Load Previous Game: checks the list, then restores the game with that ID.</summary>
    Private Shared Sub Restore(id As Integer, Optional check As Action(Of Restoregame) = Nothing)
        Answering(Sub(f)
                      Dim d = TryCast(f, Restoregame)
                      If d Is Nothing Then
                          ' Any other modal form is answered Yes, and the handler returns without
                          ' touching the list.
                          f.DialogResult = DialogResult.Yes
                          Exit Sub
                      End If
                      check?.Invoke(d)
                      ' Rows are matched on their first column, the game ID; First throws if that
                      ' ID is not listed.
                      Dim row = d.lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = id.ToString)
                      row.Selected = True
                      ' Raising the list's own mouse handler lets the dialog take up the new
                      ' selection before Restore is pressed.
                      Raise(d.lv, "OnMouseClick", Mouse(MouseButtons.Left))
                      d.btn_restore.PerformClick()
                  End Sub, Sub() Board.LoadPreviousGameToolStripMenuItem.PerformClick())
    End Sub

    <Fact>
    Public Sub SaveIsOnlyForARunningGameAndNeedsADescription()
        FreshDatabase()
        Board()
        ' With the stage Idle, saving only shows a warning and opens no save dialog.
        GameStage = "Idle"
        Seen.Clear()
        Answering(Sub(f) f.DialogResult = DialogResult.OK, Sub() Board.SaveCurrentGameToolStripMenuItem.PerformClick())
        Assert.Single(Seen, Function(s) s.StartsWith("Alquerque says:: One can only save running Games."))
        NewGame(HumanOpponent, ComputerOpponent)
        Cast(2)
        Dim status = Save("first game")
        Assert.Contains(Seen, Function(s) s.Contains("Please give this save game a description first."))
        Assert.Equal("Game succesfully saved with ID 1. Press Exit to return to the game.", status)
        ' BTN_CAST_ENABLED = 0 records that the cast button was off after Cast(2), with Green's
        ' move still pending.
        Assert.Equal(1, Count("SaveGames", "where DESCRIPTION = 'first game' and BTN_CAST_ENABLED = 0"))
        Assert.Equal(2, Count("Player", "where GME_ID = 1"))
        Assert.Equal(10, Count("Pawns", "where GME_ID = 1"))
        ' Every line of the on-screen log is stored as a Logrecord row of this save.
        Assert.Equal(Board.lst_log.Items.Count, Count("Logrecord", "where MHN_ID = 1"))
    End Sub

    <Fact>
    Public Sub RestoredGameComesBackAsSavedAndPlaysOn()
        FreshDatabase()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        Cast(2)
        Drop(frm.c_g01_y06, frm.c_g03_y08)
        PlayerSequence(1).myAlias = "Bob"
        ' This save is made after Green's move, with Yellow (renamed Bob) to throw. Its log text
        ' is kept so it can be compared after the restore.
        Save("yellow to throw")
        Dim log = Logged()
        NewGame(HumanOpponent, HumanOpponent)
        ' A second save gives ID 2, so the list shows two rows, newest first, and the newest is
        ' selected by default.
        Save("fresh board")
        Restore(1, Sub(d)
                       Assert.Equal({"2", "1"}, d.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                       Assert.True(d.lv.Items(0).Selected)
                       Assert.Equal("Restore Game 2", d.btn_restore.Text)
                   End Sub)
        Assert.Equal("Running", GameStage)
        Assert.Equal(1, CurrentPlayer)
        Assert.Equal("Bob", PlayerSequence(1).myAlias)
        Assert.Same(frm.c_g03_y08, Pawns(4).MyCurrentLocation)
        Assert.Same(Art.green_33.Image, frm.c_g03_y08.Image)
        Assert.Equal("", frm.c_g01_y06.Tag)
        ' The restore adds one line naming the player to go and otherwise brings back the saved
        ' log unchanged.
        Assert.Equal("Game Restored, player Bob continues..." & vbLf & log, Logged)
        Assert.True(frm.btn_cast.Enabled)
        Cast(3)
        Assert.Contains("Bob threw 3", Logged)
    End Sub

    <Fact>
    Public Sub RestoredGameRunsAfterAStoppedOne()
        FreshDatabase()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        Save("to go on")
        ' Restoring after Stop must re-enable Stop and leave a playable game whose log has no stop
        ' message.
        frm.StopGame.PerformClick()
        Restore(1)
        Assert.True(frm.StopGame.Enabled)
        Cast(2)
        Assert.True(Waiting4Selection)
        Assert.DoesNotContain("User has ended this Game", Logged)
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheSelectedGamesWithAllTheirRows()
        FreshDatabase()
        NewGame(HumanOpponent, HumanOpponent)
        For Each description In {"one", "two", "three"}
            Save(description)
        Next
        Dim left As String() = Nothing
        Answering(Sub(f)
                      Dim d = CType(f, RemoveSaveGames)
                      ' With the newest save listed first, rows 0 and 2 are IDs 3 and 1, so only
                      ' "two", ID 2, must remain.
                      d.lv.Items(0).Selected = True
                      d.lv.Items(2).Selected = True
                      Raise(d.lv, "OnMouseClick", Mouse(MouseButtons.Left))
                      d.btn_delete.PerformClick()
                      left = d.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray
                      d.btn_exit.PerformClick()
                  End Sub, Sub() Board.RemoveSavedGameToolStripMenuItem.PerformClick())
        Assert.Equal({"two"}, left)
        ' Each entry splits into a table name and a key column; for example, "Pawns where GME_ID"
        ' counts Pawns rows whose GME_ID is not 2, and there must be none.
        For Each table In {"SaveGames where ID", "Player where GME_ID", "Pawns where GME_ID", "Logrecord where MHN_ID"}
            Assert.Equal(0, Count(table.Split(" "c)(0), "where " & table.Split(" "c)(2) & " <> 2"))
        Next
    End Sub

    <Fact>
    Public Sub SequenceHandsOutIncreasingIds()
        FreshDatabase()
        ' A fresh database starts the sequence at 1, and each call moves it up while keeping a
        ' single row in GME_SEQ1.
        Assert.Equal(1, GME_SEQ1_NEXTVAL())
        Assert.Equal(2, GME_SEQ1_NEXTVAL())
        Assert.Equal(1, Count("GME_SEQ1"))
    End Sub

    <Fact>
    Public Sub LongLogIsCutWithALineThatSaysSo()
        FreshDatabase()
        Dim frm = NewGame(HumanOpponent, HumanOpponent)
        ' With 205 lines in the log, 200 are stored and a 201st row, numbered 200, reports the 5
        ' left out.
        For i = 1 To 205
            log("line " & i)
        Next
        WriteLogRecord(7)
        Assert.Equal(201, Count("Logrecord", "where MHN_ID = 7"))
        Assert.Equal(1, Count("Logrecord", "where REGELNR = 200 and TEXT = 'Too many lines in log, 5 line(s) not stored.'"))
    End Sub
End Class
