-- Daily-report database: one table per parameter, named by its DBNr.
CREATE TABLE [101] (ID INTEGER PRIMARY KEY AUTOINCREMENT, [DBNr] TEXT, [DatumWert] TEXT, [DatumZeit] TEXT, [Wert] TEXT, [dblDatumUhrzeit] TEXT);
CREATE TABLE [102] (ID INTEGER PRIMARY KEY AUTOINCREMENT, [DBNr] TEXT, [DatumWert] TEXT, [DatumZeit] TEXT, [Wert] TEXT, [dblDatumUhrzeit] TEXT);
