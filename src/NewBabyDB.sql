-- The two tables that the program reads from NewBabyDB.mdb. No rows ship: the program runs as a
-- trial until Properties holds a Temp of "1".
CREATE TABLE Babies (
    ID INTEGER PRIMARY KEY,
    Room TEXT,
    FullName TEXT,
    TimeBorn TEXT,
    BabyDoctor TEXT,
    LockedByADUser TEXT,
    Completed TEXT
);
CREATE TABLE Properties (
    ID INTEGER PRIMARY KEY,
    Temp TEXT
);
