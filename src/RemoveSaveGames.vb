''' <summary>
''' Lists the save games stored in the SQLite SaveGames table and deletes the rows the user selects.
''' Loading fills the list view through VulEdit_lv and sets a status hint based on the row count.
''' The delete button is enabled only while rows are selected. Deleting runs a delete for each
''' selected ID with foreign keys switched on, then reloads the list and vacuums the database. The
''' shared Connect is opened when needed and closed by cancel and exit, and cancel also sets
''' CancelWasPressed.
''' </summary>
Public Class RemoveSaveGames
    Private Sub RemoveSaveGames_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Cursor = Cursors.AppStarting
        InitControls()
        VulEdit_lv()
        If Me.lv.Items.Count = 0 Then
            Meld("There are no Saved Games in the database.")
        ElseIf Me.lv.Items.Count = 1 Then
            Meld("Select Row to Remove Saved game")
        Else
            Meld("Select Row(s) to Remove Saved games")
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub VulEdit_lv()
        Dim Query As String
        ' ID and TIMESTAMP are cast to text so the reader can fetch every column with GetString;
        ' rows come in ascending id order.
        Query = "select cast(ID as text), cast(TIMESTAMP as text), DESCRIPTION from SaveGames  order by id ASC"
        Try
            Me.lv.Items.Clear()
            ' Open only when closed, because the delete and close handlers leave Connect closed.
            If Connect.State = ConnectionState.Closed Then
                Connect.Open()
            End If
            Dim Command As SQLite.SQLiteCommand = Connect.CreateCommand()
            Command.CommandText = Query
            Dim reader As SQLite.SQLiteDataReader = Command.ExecuteReader()
            While reader.Read()
                Dim Game_ID As String
                Dim TimeStamp As String
                Dim Description As String
                Dim ListV_Item As New ListViewItem
                Game_ID = reader.GetString(0)
                TimeStamp = reader.GetString(1)
                Description = reader.GetString(2)
                With ListV_Item
                    .Text = Game_ID
                    With .SubItems
                        .Add(TimeStamp)
                        .Add(Description)
                    End With
                End With
                Me.lv.Items.Add(ListV_Item)
            End While
            reader.Close()
            Command.Dispose()
        Catch ex As Exception
            If Debugrun = True Then
                WriteLog("[VulEdit_lv] error: " & ex.Message)
            End If
            MsgBox("[VulEdit_lv] error: " & ex.Message)
        End Try
    End Sub

    Private Sub InitControls()
        Me.btn_cancel.Enabled = True
        Me.btn_exit.Enabled = True
        Me.btn_delete.Enabled = False
        ' Resetting the shared flag means it reports only what happened in this session of the
        ' form.
        CancelWasPressed = False
    End Sub

    Private Sub Meld(ByVal txt As String)
        ' DoEvents lets the new status text paint even while the delete loop is still busy.
        Me.lbl_status.Items.Item("status").Text = txt
        Application.DoEvents()
    End Sub

    Private Sub btn_cancel_Click(sender As Object, e As EventArgs) Handles btn_cancel.Click
        If Connect.State = ConnectionState.Open Then
            Connect.Close()
        End If
        CancelWasPressed = True
        Me.Close()
    End Sub

    Private Sub btn_exit_Click(sender As Object, e As EventArgs) Handles btn_exit.Click
        If Connect.State = ConnectionState.Open Then
            Connect.Close()
        End If
        Me.Close()
    End Sub

    Private Sub lv_MouseClick(sender As Object, e As MouseEventArgs) Handles lv.MouseClick
        Dim SelectedItemsCount As Integer = lv.SelectedItems.Count
        If SelectedItemsCount = 0 Then
            Me.btn_delete.Enabled = False
        Else
            Me.btn_delete.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' MouseUp and MouseClick apply the same rule, so the delete button tracks the selection
    ''' whichever event fires.
    ''' </summary>
    Private Sub lv_MouseUp(sender As Object, e As MouseEventArgs) Handles lv.MouseUp
        If lv.SelectedItems.Count = 0 Then
            Me.btn_delete.Enabled = False
        Else
            Me.btn_delete.Enabled = True
        End If
    End Sub

    Private Sub btn_delete_Click(sender As Object, e As EventArgs) Handles btn_delete.Click
        Dim Query As String
        Me.Cursor = Cursors.AppStarting
        For Each item As ListViewItem In Me.lv.SelectedItems
            Dim GameID As Long = 0
            ' If the first column is not numeric, TryParse leaves GameID at 0, and the delete then
            ' targets id 0.
            Long.TryParse(item.SubItems(0).Text, GameID)
            Query = "PRAGMA foreign_keys = ON; delete from SaveGames where id =" & GameID.ToString
            Meld("Removing Save Game " & item.SubItems(0).Text)
            ' A failed removal only changes the status text; the loop goes on to the next selected
            ' row.
            If RemoveSaveGame(Query) = False Then
                Meld("Could not remove Save Game " & item.SubItems(0).Text)
            End If
            ' The connection is closed, reopened, used by ExecuteSQL for the same delete, and
            ' closed again, so every pass ends with Connect closed.
            If Connect.State = ConnectionState.Open Then
                Connect.Close()
            End If
            If Connect.State = ConnectionState.Closed Then
                Connect.Open()
            End If
            ExecuteSQL("PRAGMA foreign_keys = ON; delete from SaveGames where id =" & GameID.ToString)
            If Connect.State = ConnectionState.Open Then
                Connect.Close()
            End If
        Next item
        ' Reloading reopens the connection and drops the deleted rows from the list.
        VulEdit_lv()
        ' VACUUM compacts the database file after the deletes, and any exception from it is
        ' swallowed.
        Try
            Call RemoveSaveGame("Vacuum")
        Catch ex As Exception
            'geen probleem
        End Try

        ' The hint is recomputed from the reloaded rows, just as on load.
        If Me.lv.Items.Count = 0 Then
            Meld("There are no more Saved Games in the database.")
        ElseIf Me.lv.Items.Count = 1 Then
            Meld("Select Row to Remove Saved game")
        Else
            Meld("Select Row(s) to Remove Saved games")
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
