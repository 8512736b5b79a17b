-- The BelrirelMain database (SQLite). Context runs this when the database file does not exist yet.
CREATE TABLE People (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    FirstName TEXT NOT NULL,
    LastName TEXT NOT NULL,
    Gender TEXT NOT NULL,
    Dob DATETIME NOT NULL,
    Reference TEXT NULL,
    Class TEXT NOT NULL,
    Data TEXT NULL,
    Active BIT NOT NULL
);

CREATE TABLE Tests (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    PersonId INTEGER NOT NULL,
    Name TEXT NOT NULL,
    Data TEXT NULL,
    Date DATETIME NOT NULL,
    CompletionDate DATETIME NULL,
    CompletionState TEXT NULL,
    CONSTRAINT FK_People_Tests FOREIGN KEY (PersonId) REFERENCES People (Id)
);

CREATE TABLE Results (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    TestId INTEGER NOT NULL,
    Name TEXT NOT NULL,
    Data TEXT NULL,
    Date DATETIME NOT NULL,
    CONSTRAINT FK_Tests_Results FOREIGN KEY (TestId) REFERENCES Tests (Id)
);

CREATE TABLE Resources (
    Name TEXT NOT NULL,
    Value TEXT NOT NULL,
    Data TEXT NULL,
    PRIMARY KEY (Name, Value)
);
