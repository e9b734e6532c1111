CREATE TABLE Sites (
    SiteID INTEGER PRIMARY KEY,
    SiteLocation TEXT NOT NULL
);

CREATE TABLE Hosts (
    HostID INTEGER PRIMARY KEY,
    HostName TEXT NOT NULL,
    HostType TEXT,
    OperatingSystem TEXT,
    SiteID INTEGER REFERENCES Sites (SiteID),
    Tag TEXT,
    RemoteConnectionPortNumber INTEGER,
    Unmanaged BOOLEAN NOT NULL DEFAULT 0,
    SQLServer BOOLEAN NOT NULL DEFAULT 0,
    MySQLServer BOOLEAN NOT NULL DEFAULT 0,
    OracleServer BOOLEAN NOT NULL DEFAULT 0,
    DailyPollSchedule DATETIME,
    HeartbeatSuccess DATETIME,
    HeartbeatStatus BOOLEAN
);

CREATE TABLE FolderHosts (
    FolderID INTEGER NOT NULL,
    HostID INTEGER NOT NULL REFERENCES Hosts (HostID),
    PRIMARY KEY (FolderID, HostID)
);

CREATE TABLE GridLayouts (
    UserName TEXT PRIMARY KEY,
    PageSize INTEGER NOT NULL,
    SortExpression TEXT NOT NULL,
    FilterExpression TEXT NOT NULL,
    ColumnFilters TEXT NOT NULL
);
