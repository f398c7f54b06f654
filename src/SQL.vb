''' <summary>
''' Persists and restores a game through the shared SQLite connection Connect. WriteToSaveGames,
''' WritePlayer, WritePawns and WriteLogRecord store one save under a numeric ID, and Get_SaveGames,
''' Get_player, Get_Pawns and Get_LogRecord load those tables back into SaveGameArray,
''' PlayerSequence, Pawns and the main form's log list. The ID normally comes from GME_SEQ1_NEXTVAL,
''' which hands out one more than the largest value in a sequence table it trims. Booleans are
''' written as 1/0 and read back with GetBoolean, and board squares are stored as control names and
''' resolved again through MainFrm.Controls, so writers and readers must agree on these encodings.
''' Each method opens Connect if it is closed; GME_SEQ1_NEXTVAL and Get_String close it again on
''' success. Apart from Get_Pawns, exceptions inside each method's Try are shown in a message box,
''' and some are also logged when Debugrun is set.
''' </summary>
Module SQL
    ''' <summary>
    ''' Loads the first row returned by MySQL into the shared SaveGameArray(0) and reports through
    ''' Succes whether it did. That element is returned on every path, so after a failure the caller
    ''' gets whatever it held before; check Succes rather than the returned fields.
    ''' </summary>
    Public Function Get_SaveGames(ByVal MySQL As String, ByRef Succes As Boolean) As Init.SavegamesRecord
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            SQLCmd.CommandText = MySQL
            Dim RDR As System.Data.SQLite.SQLiteDataReader = SQLCmd.ExecuteReader
            ' Only the first row is read; HasRows then tells whether the query matched anything at
            ' all, so an empty result ends with Succes False.
            RDR.Read()
            If RDR.HasRows Then
                ' A NULL in the first column counts as no save, even if other columns are filled.
                ' Columns are then looked up by name, so the query must return all eight named
                ' columns; a missing one throws and ends in the handler with Succes False.
                If Not IsDBNull(RDR.Item(0)) Then
                    Succes = True
                    SaveGameArray(0).ID = RDR.GetInt32(RDR.GetOrdinal("ID"))
                    SaveGameArray(0).GAMESTAGE = RDR.GetString(RDR.GetOrdinal("GAMESTAGE"))
                    SaveGameArray(0).CURRENT_PLAYER = RDR.GetInt32(RDR.GetOrdinal("CURRENT_PLAYER"))
                    SaveGameArray(0).TXT_INFO = RDR.GetString(RDR.GetOrdinal("TXT_INFO"))
                    SaveGameArray(0).DESCRIPTION = RDR.GetString(RDR.GetOrdinal("DESCRIPTION"))
                    SaveGameArray(0).Die = RDR.GetInt32(RDR.GetOrdinal("Die"))
                    ' These two flags were written as 1 or 0 by WriteToSaveGames, which GetBoolean
                    ' reads back as True or False.
                    SaveGameArray(0).BTN_CAST_ENABLED = RDR.GetBoolean(RDR.GetOrdinal("BTN_CAST_ENABLED"))
                    SaveGameArray(0).btn_moves_enabled = RDR.GetBoolean(RDR.GetOrdinal("btn_moves_enabled"))

                Else
                    Succes = False
                End If
            Else
                Succes = False
            End If
            SQLCmd.Dispose()
            RDR.Close()
            RDR.Dispose()
        Catch ex As Exception
            Succes = False
            If Debugrun Then WriteLog("[Get_SaveGames] error: " & ex.Message)
            MsgBox("[Get_SaveGames] error: " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
        End Try
        Return SaveGameArray(0)
    End Function

    ''' <summary>
    ''' Fills the restore dialog's list with every save, newest ID first, one row each showing ID,
    ''' timestamp and description. It then selects the top row and copies it into the dialog's
    ''' fields, so the restore button is ready without a click.
    ''' </summary>
    Public Sub Vul_lv()
        ' ID and TIMESTAMP are cast to text in SQL so that GetString can read all three columns as
        ' strings.
        Dim mysql As String = "select cast(ID as text), cast(TIMESTAMP as text), DESCRIPTION from SaveGames order by id DESC"
        Try
            ' Cleared before the query, so a repeated call never appends to old rows and a failing
            ' query leaves the list empty.
            Restoregame.lv.Items.Clear()
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            SQLCmd.CommandText = mysql
            Dim RDR As System.Data.SQLite.SQLiteDataReader = SQLCmd.ExecuteReader
            While RDR.Read()
                Dim myItem As New ListViewItem
                Dim myCol1, myCol2, myCol3 As String
                With RDR
                    myCol1 = .GetString(0)
                    myCol2 = .GetString(1)
                    myCol3 = .GetString(2)
                End With

                myItem.Text = myCol1
                With myItem
                    .SubItems.Add(myCol2)
                    .SubItems.Add(myCol3)
                End With
                Restoregame.lv.Items.Add(myItem)

            End While
            SQLCmd.Dispose()
            RDR.Close()
            ' With no saves, the dialog's fields and the restore button are left as they were.
            If Restoregame.lv.Items.Count >= 1 Then
                'Haal eerste record uit listview om Restore knop goed te vullen
                Dim myItem As New ListViewItem
                Restoregame.lv.Items(0).Selected = True
                myItem = Restoregame.lv.Items(0)
                Restoregame.txt_game_id.Text = myItem.Text
                Restoregame.txt_date.Text = myItem.SubItems(1).Text
                ' The description is passed through CompactString with a limit of 200 and the
                ' box's font before display; the list row itself keeps the full text.
                Restoregame.txt_description.Text = CompactString(myItem.SubItems(2).Text, 200, Restoregame.txt_description.Font, TextFormatFlags.PathEllipsis)
                Restoregame.btn_restore.Text = "Restore Game " & Restoregame.txt_game_id.Text
                Restoregame.btn_restore.Enabled = True
            End If
        Catch ex As Exception
            If Debugrun Then WriteLog("[Vul_lv] error: " & ex.Message)
            MsgBox("[Vul_lv] error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs a non-query statement and returns True only if it completed. Unlike ExecuteSQL, it
    ''' first closes an open Connect, so the statement runs on a freshly opened connection.
    ''' </summary>
    Public Function RemoveSaveGame(ByVal SQLCmd As String) As Boolean
        Dim _Return As Boolean
        _Return = False
        Try
            If Connect.State = ConnectionState.Open Then Connect.Close()

            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim Command As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            Command.CommandText = SQLCmd
            Command.ExecuteNonQuery()
            Command.Dispose()
            _Return = True
            Exit Function
        Catch ex As Exception
            If Debugrun Then WriteLog("[RemoveSaveGame] error: " & ex.Message)
            MsgBox("[RemoveSaveGame] error: " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
        Finally
            ' Finally copies _Return into the function result even after Exit Function, so
            ' completion returns True and any exception leaves False. WriteToSaveGames,
            ' ExecuteSQL, WritePawns and WritePlayer use the same pattern.
            RemoveSaveGame = _Return
        End Try
    End Function
    ''' <summary>
    ''' Loads pawn rows into Pawns, using each row's INX column as the array index, and returns True
    ''' if at least one row with a non-NULL first column was read. There is no Try here, so a query
    ''' error or an INX outside Pawns propagates to the caller.
    ''' </summary>
    Public Function Get_Pawns(ByVal MySQL) As Boolean
        Dim _Return As Boolean
        _Return = False
        If Connect.State = ConnectionState.Closed Then Connect.Open()
        Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
        SQLCmd.CommandText = mysql
        Dim RDR As System.Data.SQLite.SQLiteDataReader = SQLCmd.ExecuteReader
        Do While RDR.Read()
            If RDR.HasRows Then
                If Not IsDBNull(RDR.Item(0)) Then
                    _Return = True
                    Dim I As Integer
                    I = RDR.GetInt32(RDR.GetOrdinal("INX"))
                    ' Locations are stored as control names and resolved through MainFrm.Controls
                    ' with TryCast. A name not found there, or a control that is not a PictureBox,
                    ' leaves the field Nothing.
                    Pawns(I).MyBaseLocation = TryCast(MainFrm.Controls(RDR.GetString(RDR.GetOrdinal("MyBaseLocation"))), PictureBox)
                    Pawns(I).MyCurrentLocation = TryCast(MainFrm.Controls(RDR.GetString(RDR.GetOrdinal("MyCurrentLocation"))), PictureBox)
                    Pawns(I).MyColor = RDR.GetString(RDR.GetOrdinal("MyColor"))
                    Pawns(I).CanMove = RDR.GetBoolean(RDR.GetOrdinal("CanMove"))
                    Pawns(I).Ousted = RDR.GetBoolean(RDR.GetOrdinal("Ousted"))
                    ' WritePawns stores an empty string for a pawn without a Destination; this
                    ' maps it back to Nothing instead of looking up an empty control name.
                    If RDR.GetString(RDR.GetOrdinal("Destination")) = "" Then
                        Pawns(I).Destination = Nothing
                    Else
                        Pawns(I).Destination = TryCast(MainFrm.Controls(RDR.GetString(RDR.GetOrdinal("Destination"))), PictureBox)
                    End If
                End If

            End If
        Loop
        SQLCmd.Dispose()
        RDR.Close()
        RDR.Dispose()
        Get_Pawns = _Return
    End Function
    ''' <summary>
    ''' Loads player rows into PlayerSequence at each row's INX index and returns True if any row
    ''' with a non-NULL first column was read. The query must return INX, MyAlias, myTypeOfPlayer
    ''' and myColor. Any error resets the result to False, even if some players were already filled.
    ''' </summary>
    Public Function Get_player(ByVal MySQL As String) As Boolean
        Dim _Return As Boolean
        _Return = False
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            SQLCmd.CommandText = MySQL
            Dim RDR As System.Data.SQLite.SQLiteDataReader = SQLCmd.ExecuteReader
            Do While RDR.Read()
                If RDR.HasRows Then
                    If Not IsDBNull(RDR.Item(0)) Then
                        _Return = True
                        Dim I As Integer
                        I = RDR.GetInt32(RDR.GetOrdinal("INX"))
                        PlayerSequence(I).myAlias = RDR.GetString(RDR.GetOrdinal("MyAlias"))
                        PlayerSequence(I).MyTypeOfPlayer = RDR.GetString(RDR.GetOrdinal("myTypeOfPlayer"))
                        PlayerSequence(I).myColor = RDR.GetString(RDR.GetOrdinal("myColor"))
                    End If

                End If
            Loop
            SQLCmd.Dispose()
            RDR.Close()
            RDR.Dispose()
        Catch ex As Exception
            _Return = False
            If Debugrun Then WriteLog("[Get_player] error  " & ex.Message)
            MsgBox("[Get_player] error " & ex.Message, vbExclamation, "The Game says:")
        End Try
        Get_player = _Return

    End Function

    ''' <summary>
    ''' Rebuilds the main form's log list from the TEXT column of each row, in the order the query
    ''' returns them. The list is cleared before the Try, so a failing query leaves it empty.
    ''' </summary>
    Public Sub Get_LogRecord(ByVal MySQL As String)
        Dim MyString As String
        MainFrm.lst_log.Items.Clear()
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            SQLCmd.CommandText = MySQL
            Dim RDR As System.Data.SQLite.SQLiteDataReader = SQLCmd.ExecuteReader
            Do While RDR.Read()
                If RDR.HasRows Then
                    If Not IsDBNull(RDR.Item(0)) Then
                        MyString = RDR.GetString(RDR.GetOrdinal("TEXT"))
                        ' Each stored line is passed to Log; rows whose first column is NULL are
                        ' skipped.
                        Log(MyString)
                    End If
                End If
            Loop
            SQLCmd.Dispose()
            RDR.Close()
            RDR.Dispose()
        Catch ex As Exception
            If Debugrun Then WriteLog("[Get_LogRecord] error " & ex.Message)
            MsgBox("[Get_LogRecord] error " & ex.Message, vbExclamation, "The Game says:")
        End Try

    End Sub
    ''' <summary>
    ''' Inserts the SaveGames row for ID: timestamp, game stage, current player, info text, die
    ''' value, description and the two button states. It returns True only when the insert ran.
    ''' Pawns, players and log lines for the same ID are written separately by WritePawns,
    ''' WritePlayer and WriteLogRecord.
    ''' </summary>
    Public Function WriteToSaveGames(ByRef ID As Integer, ByRef Description As String) As Boolean
        Dim _Return As Boolean
        Dim NOW As String
        _Return = False
        ' The timestamp is a fixed-width, year-first string, so sorting it as text follows time
        ' order; Vul_lv reads it back as text.
        NOW = Microsoft.VisualBasic.Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim moves As Integer
        Dim cast As Integer
        moves = 0
        cast = 0
        ' Enabled states are stored as 1/0 and read back with GetBoolean in Get_SaveGames. In a running
        ' game they follow Waiting4Selection; the buttons' own Enabled reads False under Mono while
        ' the modal save dialog has disabled the main form.
        If Waiting4Selection Then moves = 1
        If Not Waiting4Selection Then cast = 1
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            ' Numbers and the stage are concatenated into the statement, while the two free-text
            ' fields go in as parameters, so quotes in them need no escaping.
            ' CInt(MainFrm.Die.Tag) throws if the tag is not numeric; the handler catches this and
            ' the function returns False.
            Dim MySQL As String = "insert into SaveGames (ID, TIMESTAMP, GAMESTAGE,CURRENT_PLAYER,TXT_INFO,Die,DESCRIPTION,BTN_CAST_ENABLED,btn_moves_enabled) VALUES (" & ID & ",'" & NOW & "','" & GameStage & "'," & CurrentPlayer & ",@TXT_INFO," & CInt(MainFrm.Die.Tag) & ",@DESCRIPTION," & cast & "," & moves & ");"
            ' If(x, "") turns Nothing into an empty string before it is bound.
            SQLCmd.Parameters.AddWithValue("@TXT_INFO", If(MainFrm.txt_info.Text, ""))
            SQLCmd.Parameters.AddWithValue("@DESCRIPTION", If(Description, ""))
            If Debugrun Then WriteLog(MySQL)
            SQLCmd.CommandText = MySQL
            SQLCmd.ExecuteNonQuery()
            SQLCmd.Dispose()
            _Return = True
            Exit Function
        Catch ex As Exception
            MsgBox("[WriteToSaveGames] error: " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
        Finally
            WriteToSaveGames = _Return
        End Try
    End Function
    ''' <summary>
    ''' Returns the next save ID: one more than the largest NEXTVAL in GME_SEQ1, or 1 when the table
    ''' is empty or holds only NULL. The new value is recorded and every smaller one deleted. For
    ''' example, rows 5 and 7 give 8, and afterwards only 8 remains. Any error returns -1, so
    ''' callers must check for that before using the value as an ID.
    ''' </summary>
    Public Function GME_SEQ1_NEXTVAL() As Integer
        Dim MHN_MAX As Integer
        Dim MHN_NEXTVAL As Integer
        MHN_MAX = -1
        MHN_NEXTVAL = -1
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            'Dit is nodig omdat het tijdelijk opvragen van NEXTVAL op elkaar kan vooruit lopen. 
            'Door MHN_MAX op te halen is gegarandeerd dat de MHN_ID samenvalt met de uniekeeid van LogRecord en Pawns.
            SQLCmd.CommandText = "select max(NEXTVAL) from GME_SEQ1"
            Dim RDR As System.Data.SQLite.SQLiteDataReader = SQLCmd.ExecuteReader
            RDR.Read()
            If RDR.HasRows Then
                If Not IsDBNull(RDR.Item(0)) Then
                    MHN_MAX = CInt(RDR.Item(0))
                Else
                    MHN_MAX = 0
                End If
            Else
                MHN_MAX = 0
            End If

            'Gegarandeerd dat MHN_NEXTVAL de hoogste is, los van dubbele aanroepen van deze functie.
            MHN_NEXTVAL = MHN_MAX + 1
            RDR.Close()
            ' The reader is closed before the same command object is reused for the insert.
            SQLCmd.CommandText = "insert into GME_SEQ1 (NEXTVAL) values (" & MHN_NEXTVAL & ");"
            SQLCmd.ExecuteNonQuery()
            RDR.Dispose()
            ' Connect is closed and reopened between the insert and the delete, and closed again
            ' at the end. A caller that needs it open afterwards relies on its own open-if-closed
            ' check.
            Connect.Close()
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            'Alles recorden wordt te veel plek. alle reeds afgehandelde delete. In de huidige verwerking kunnen iig nooit hogere NEXTVAL's vanuit deze seq1 
            SQLCmd.CommandText = "delete from GME_SEQ1 where NEXTVAL < " & MHN_NEXTVAL & ";"
            SQLCmd.ExecuteNonQuery()
            SQLCmd.Dispose()
            If Connect.State = ConnectionState.Open Then Connect.Close()
        Catch ex As Exception
            MsgBox("[GME_SEQ1_NEXTVAL] error: " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
            MHN_NEXTVAL = -1
        End Try
        ' The result is always MHN_NEXTVAL, which the handler sets to -1 on any failure.
        GME_SEQ1_NEXTVAL = MHN_NEXTVAL
    End Function

    ''' <summary>
    ''' Runs a single statement without results on the current connection and returns True only if
    ''' it completed; errors are shown and yield False.
    ''' </summary>
    Public Function ExecuteSQL(ByVal SQLCmd As String) As Boolean
        Dim _Return As Boolean
        _Return = False
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim Command As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            Command.CommandText = SQLCmd
            Command.ExecuteNonQuery()
            Command.Dispose()
            _Return = True
            Exit Function
        Catch ex As Exception
            If Debugrun Then WriteLog("[ExecuteSQL] error: " & ex.Message)
            MsgBox("[ExecuteSQL] error: " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
        Finally
            ExecuteSQL = _Return
        End Try
    End Function
    ''' <summary>
    ''' Inserts one Pawns row per element of Pawns, with the array index as INX, so Get_Pawns puts
    ''' each pawn back in the same slot. Booleans become 1/0, and locations are stored by control
    ''' name, with a missing Destination stored as an empty string. A Nothing MyBaseLocation or
    ''' MyCurrentLocation throws on .Name; the function then returns False with the earlier pawns'
    ''' rows already inserted.
    ''' </summary>
    Public Function WritePawns(ByRef ID As Integer) As Boolean
        Dim _Return As Boolean
        Dim CanMove As Integer
        Dim Ousted As Integer
        Dim Destination As String = ""
        _Return = False
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            Dim _SQl As String = "insert into Pawns (INX , GME_ID ,MyBaseLocation, MyCurrentLocation ,MyColor, CanMove, Ousted, Destination ) VALUES ("
            Dim _SQLv As String
            Dim Sql As String
            For INX As Integer = 0 To Pawns.Length - 1
                If Pawns(INX).CanMove = True Then
                    CanMove = 1
                Else
                    CanMove = 0
                End If
                If Pawns(INX).Ousted = True Then
                    Ousted = 1
                Else
                    Ousted = 0
                End If
                If Pawns(INX).Destination IsNot Nothing Then
                    Destination = Pawns(INX).Destination.Name
                Else
                    Destination = ""
                End If

                _SQLv = INX & "," & ID & ",'" & Pawns(INX).MyBaseLocation.Name & "','" & Pawns(INX).MyCurrentLocation.Name & "','" & Pawns(INX).MyColor & "'," & CanMove & "," & Ousted & ",'" & Destination & "');"
                Sql = _SQl & _SQLv
                If Debugrun Then WriteLog(Sql)
                SQLCmd.CommandText = Sql
                SQLCmd.ExecuteNonQuery()
            Next
            SQLCmd.Dispose()
            _Return = True
            Exit Function
        Catch ex As Exception
            MsgBox("[WritePawns] error: " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
        Finally
            WritePawns = _Return
        End Try
    End Function
    ''' <summary>
    ''' Inserts one Player row per PlayerSequence entry, with INX the array index that Get_player
    ''' reads back. The alias is a parameter, cleared and re-added on each pass so the reused
    ''' command carries only the current value; type and colour are concatenated inside quotes.
    ''' </summary>
    Public Function WritePlayer(ByRef ID As Integer) As Boolean
        Dim _Return As Boolean
        _Return = False
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            Dim _SQl As String = "insert into Player (INX , GME_ID ,myAlias ,myTypeOfPlayer ,myColor)  VALUES ("
            Dim _SQLv As String
            Dim Sql As String
            For INX As Integer = 0 To PlayerSequence.Length - 1
                SQLCmd.Parameters.Clear()
                SQLCmd.Parameters.AddWithValue("@myAlias", If(PlayerSequence(INX).myAlias, ""))
                _SQLv = INX & "," & ID & ",@myAlias,'" & PlayerSequence(INX).MyTypeOfPlayer & "','" & PlayerSequence(INX).myColor & "');"
                Sql = _SQl & _SQLv
                SQLCmd.CommandText = Sql
                SQLCmd.ExecuteNonQuery()
            Next
            SQLCmd.Dispose()
            _Return = True
            Exit Function
        Catch ex As Exception
            MsgBox("[WritePlayer] error: " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
        Finally
            WritePlayer = _Return
        End Try
    End Function

    ''' <summary>
    ''' Stores the main form's log lines for ID as Logrecord rows numbered from 0 in REGELNR. At
    ''' most MaxLogrecords2Store lines are kept. When the list is longer, the lines past that limit
    ''' are dropped and one extra row, a notice giving the dropped count, is written last.
    ''' </summary>
    Public Sub WriteLogRecord(ByRef ID As Integer)
        Dim MAXLR As Integer
        Dim MyText As String
        MAXLR = MainFrm.lst_log.Items.Count - 1
        ' Example: 120 lines and a limit of 100 give CUTLR 20 and MAXLR 100, so rows 0 to 99 hold
        ' the first 100 lines and row 100 holds the notice. With exactly 100 lines, CUTLR is 0 and
        ' all lines are stored unchanged. With a positive limit, an empty list leaves MAXLR at -1
        ' and the loop writes nothing.
        Dim CUTLR As Integer = ((MAXLR + 1) - MaxLogrecords2Store)
        Dim CutText As String = ""
        If CUTLR >= 1 Then
            MAXLR = MaxLogrecords2Store
            CutText = "Too many lines in log, " & CUTLR & " line(s) not stored."
        End If
        Try
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            Dim _SQl As String = "insert into Logrecord (MHN_ID ,REGELNR ,TEXT ) VALUES ("
            Dim _SQLv As String
            Dim Sql As String
            For LOGINX As Integer = 0 To MAXLR
                ' The notice replaces only the final index, and only when lines were cut.
                If LOGINX <> MAXLR OrElse CUTLR < 1 Then
                    MyText = MainFrm.lst_log.Items(LOGINX).ToString
                Else
                    MyText = CutText
                End If

                ' Single quotes are doubled because the text sits inside a quoted SQL literal.
                _SQLv = ID & "," & LOGINX & ",'" & MyText.Replace("'", "''") & "');"
                Sql = _SQl & _SQLv
                If Debugrun Then WriteLog(Sql)
                SQLCmd.CommandText = Sql
                SQLCmd.ExecuteNonQuery()
            Next
            SQLCmd.Dispose()
        Catch ex As Exception
            MsgBox("[WriteLogRecord] error: " & ex.Message, vbExclamation + vbOKOnly, "Kerala says:")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as a string. It returns an empty string when there
    ''' is no row, the value is NULL or the query fails. Connect is closed before and after, so the
    ''' query runs on a fresh connection and leaves it closed on success.
    ''' </summary>
    Public Function Get_String(ByVal MySQL As String) As String
        Dim _Return As String = ""
        If Debugrun Then WriteLog("[Get_String] start")
        Try
            Connect.Close()
            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            SQLCmd.CommandText = MySQL
            Dim RDR As System.Data.SQLite.SQLiteDataReader = SQLCmd.ExecuteReader
            RDR.Read()
            If RDR.HasRows Then
                If Not IsDBNull(RDR.Item(0)) Then
                    _Return = CStr(RDR.Item(0))
                Else
                    _Return = ""
                End If
            Else
                _Return = ""
            End If
            SQLCmd.Dispose()
            RDR.Close()
            RDR.Dispose()
            RDR = Nothing
            Connect.Close()
        Catch ex As Exception
            MsgBox("[Get_String] error " & ex.Message, vbExclamation + vbOKOnly, "SQL says:")
            _Return = ""
        Finally
            If Debugrun Then WriteLog("[Get_String] einde")
        End Try
        Return _Return
    End Function

    ''' <summary>
    ''' Deletes the SaveGames row whose ID is in the save dialog's game ID box, after closing and
    ''' reopening Connect; rows for that ID in the other tables are not touched here.
    ''' </summary>
    Public Sub doRollBack()
        Dim GameID As Integer
        ' The text is converted to Integer before the Try, so a non-numeric ID raises to the
        ' caller instead of reaching the message box.
        GameID = SaveGame.txt_game_id.Text
        Try
            If Connect.State = ConnectionState.Open Then Connect.Close()

            If Connect.State = ConnectionState.Closed Then Connect.Open()
            Dim SQLCmd As System.Data.SQLite.SQLiteCommand = Connect.CreateCommand
            Dim Sql = "delete from SaveGames where ID =" & GameID
            SQLCmd.CommandText = Sql
            SQLCmd.ExecuteNonQuery()
            SQLCmd.Dispose()
        Catch ex As Exception
            MsgBox("[doRollBack] error " & ex.Message, vbExclamation + vbOKOnly, "The Game says:")
        End Try
    End Sub
End Module
