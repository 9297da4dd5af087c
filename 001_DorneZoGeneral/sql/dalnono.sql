-- The DALNONO database for SQLite: every table and column the programs read or write, and the
-- rows a fresh database needs. Make a database with: sqlite3 dalnono.db < dalnono.sql

-- The major version that frmConnection compares with the program's version.
CREATE TABLE TBL_VERIFY (verify TEXT);
INSERT INTO TBL_VERIFY (verify) VALUES ('4');

-- Settings by name: Attachment (the attachment folder), History Automation, Task Automation, SMTP.
CREATE TABLE TBL_GLOBALS (AttributeName TEXT, AttributeValue TEXT);
INSERT INTO TBL_GLOBALS (AttributeName, AttributeValue) VALUES ('Attachment', '.');

-- Standing data. The 'Default' project supplies every list a project does not define itself.
CREATE TABLE TBL_PROJECT (Project TEXT PRIMARY KEY, Active BOOLEAN);
INSERT INTO TBL_PROJECT (Project, Active) VALUES ('Default', 1);
CREATE TABLE TBL_COMPONENT (Project TEXT, Component TEXT, Active BOOLEAN, PRIMARY KEY (Project, Component));
CREATE TABLE TBL_SEVERITY (Project TEXT, Severity TEXT, Active BOOLEAN, PRIMARY KEY (Project, Severity));
CREATE TABLE TBL_PHASE (Project TEXT, Phase TEXT, Active BOOLEAN, PRIMARY KEY (Project, Phase));
CREATE TABLE TBL_PLATFORM (Project TEXT, Platform TEXT, Active BOOLEAN, PRIMARY KEY (Project, Platform));
CREATE TABLE TBL_CHANGE_TYPE (Project TEXT, Type TEXT, Active BOOLEAN, PRIMARY KEY (Project, Type));
CREATE TABLE TBL_RELEASE (Project TEXT, Release TEXT, Title TEXT, Active BOOLEAN, PRIMARY KEY (Project, Release));
-- Id is the login name; Role is 'Administrator' or 'User'.
CREATE TABLE TBL_STAFF (Project TEXT, Id TEXT, Name TEXT, Role TEXT, EMail TEXT, Active BOOLEAN, PRIMARY KEY (Project, Id));
-- The workflow of each project and request type: states in Sequence order from 1.
CREATE TABLE TBL_STATUS (Project TEXT, Type TEXT, Status TEXT, Sequence INTEGER, Assignee TEXT, Prompt TEXT, PRIMARY KEY (Project, Type, Status));

-- Requests and their audit trail.
CREATE TABLE TBL_CHANGE (ID INTEGER PRIMARY KEY AUTOINCREMENT, Assignee TEXT, Attachment INTEGER, ClosedDate DATETIME,
    Component TEXT, Description TEXT, Initiator TEXT, Phase TEXT, Platform TEXT, Project TEXT, RaisedDate DATETIME,
    Severity TEXT, Status TEXT, TargetRelease TEXT, Title TEXT, Type TEXT);
CREATE TABLE TBL_AUDIT (ID INTEGER, Action TEXT, UserName TEXT, ModifyDate DATETIME, Audit TEXT);

-- The library index of the SourceSafe files, their version history and their checkouts.
CREATE TABLE TBL_INDEX (Spec TEXT, User TEXT, Date DATETIME, Comment TEXT);
CREATE TABLE TBL_LOG (Spec TEXT, Version INTEGER, User TEXT, Date DATETIME, Label TEXT, Comment TEXT);
CREATE TABLE TBL_LOCK (Spec TEXT, Version INTEGER, User TEXT, Date DATETIME, Label TEXT, Comment TEXT);
