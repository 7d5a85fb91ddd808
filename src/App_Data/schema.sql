CREATE TABLE Users (
    pId TEXT PRIMARY KEY,
    Username TEXT,
    ApplicationName TEXT,
    Email TEXT,
    Comment TEXT,
    Password TEXT,
    PasswordQuestion TEXT,
    PasswordAnswer TEXT,
    IsApproved BOOLEAN,
    LastActivityDate DATETIME,
    LastLoginDate DATETIME,
    LastPasswordChangedDate DATETIME,
    CreationDate DATETIME,
    IsOnLine BOOLEAN,
    IsLockedOut BOOLEAN,
    LastLockedOutDate DATETIME,
    FailedPasswordAttemptCount INTEGER,
    FailedPasswordAttemptWindowStart DATETIME,
    FailedPasswordAnswerAttemptCount INTEGER,
    FailedPasswordAnswerAttemptWindowStart DATETIME,
    UNIQUE (Username, ApplicationName)
);

CREATE TABLE Profiles (
    Username TEXT,
    ApplicationName TEXT,
    Name TEXT,
    Value TEXT,
    PRIMARY KEY (Username, ApplicationName, Name)
);
