INSERT INTO Sites (SiteID, SiteLocation) VALUES (1, 'Berlin'), (2, 'Austin');

INSERT INTO Hosts (HostID, HostName, HostType, OperatingSystem, SiteID, Tag, RemoteConnectionPortNumber, SQLServer, MySQLServer, OracleServer, DailyPollSchedule, HeartbeatSuccess, HeartbeatStatus) VALUES
    (1, 'alpha-db', 'Server', 'Debian 12', 1, 'prod', 22, 1, 0, 0, '2026-01-01 14:05:00', '2026-12-01 08:00:00', 1),
    (2, 'alpha-web', 'Server', 'Ubuntu 22.04', 2, 'prod', 22, 0, 1, 0, NULL, NULL, 0),
    (3, 'beta-mail', 'Server', 'Debian 12', 2, 'mail', 25, 0, 0, 1, NULL, NULL, NULL),
    (4, 'desk-01', 'Workstation', 'Windows 11', 1, 'office', 3389, 0, 0, 0, NULL, NULL, NULL),
    (5, 'desk-02', 'Workstation', 'Windows 10', 2, 'office', 3389, 1, 1, 0, NULL, NULL, NULL);

-- Nine more workstations, so that a search for workstations fills more than one page of ten.
INSERT INTO Hosts (HostID, HostName, HostType, OperatingSystem, SiteID, Tag, RemoteConnectionPortNumber)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 9)
    SELECT 5 + i, 'node-0' || i, 'Workstation', 'Windows 11', 1, 'lab', 3389 FROM n;
