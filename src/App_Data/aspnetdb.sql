-- The members' table of Mono's SQLite membership provider (aspnetdb.sqlite), which creates no
-- tables itself. The start script runs this once, when the database is missing.
PRAGMA journal_mode = WAL;

CREATE TABLE Users (pId GUID NOT NULL PRIMARY KEY, Username VARCHAR(255) NOT NULL, Password VARCHAR(255) NOT NULL,
    Email VARCHAR(128), PasswordQuestion VARCHAR(255), PasswordAnswer VARCHAR(255), Comment VARCHAR(255),
    IsApproved BOOLEAN, IsLockedOut BOOLEAN, CreationDate DATETIME, LastLoginDate DATETIME, LastActivityDate DATETIME,
    LastPasswordChangedDate DATETIME, LastLockedOutDate DATETIME, ApplicationName VARCHAR(255) NOT NULL,
    FailedPasswordAttemptCount INTEGER, FailedPasswordAttemptWindowStart DATETIME,
    FailedPasswordAnswerAttemptCount INTEGER, FailedPasswordAnswerAttemptWindowStart DATETIME);
