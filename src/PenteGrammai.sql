-- The saved games of Pente Grammai (SQL.vb, Restoregame.vb, RemoveSaveGames.vb).
-- A game's log, players and pieces belong to its SaveGames row and go with it.
CREATE TABLE SaveGames (
    ID INTEGER PRIMARY KEY,
    TIMESTAMP TEXT,
    GAMESTAGE TEXT,
    CURRENT_PLAYER INTEGER,
    TXT_INFO TEXT,
    Die INTEGER,
    DESCRIPTION TEXT,
    BTN_CAST_ENABLED BOOLEAN,
    btn_moves_enabled BOOLEAN
);
CREATE TABLE Logrecord (
    MHN_ID INTEGER REFERENCES SaveGames (ID) ON DELETE CASCADE,
    REGELNR INTEGER,
    TEXT TEXT
);
CREATE TABLE Player (
    INX INTEGER,
    GME_ID INTEGER REFERENCES SaveGames (ID) ON DELETE CASCADE,
    myAlias TEXT,
    myTypeOfPlayer TEXT,
    myColor TEXT
);
CREATE TABLE Pawns (
    INX INTEGER,
    GME_ID INTEGER REFERENCES SaveGames (ID) ON DELETE CASCADE,
    MyBaseLocation TEXT,
    MyCurrentLocation TEXT,
    MyColor TEXT,
    CanMove BOOLEAN,
    Ousted BOOLEAN,
    Destination TEXT
);
CREATE TABLE GME_SEQ1 (
    NEXTVAL INTEGER
);
