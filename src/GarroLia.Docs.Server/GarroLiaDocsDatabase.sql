CREATE TABLE Container (ContainerID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Name nvarchar(250) NOT NULL, DirectoryPath nvarchar(500) NOT NULL);
CREATE TABLE Cabinets (CabinetID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Name nvarchar(250) NOT NULL, ContainerID int NOT NULL, DisplayIdx int NOT NULL DEFAULT 0);
CREATE TABLE Indices (IndexID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Name nvarchar(250) NOT NULL, CabinetID int NOT NULL, OrderID int NOT NULL DEFAULT 0, Type tinyint NOT NULL DEFAULT 0);
CREATE TABLE Tabs (TabID int IDENTITY(1,1) NOT NULL PRIMARY KEY, CabinetID int NOT NULL, Name nvarchar(250) NOT NULL);
CREATE TABLE Documents (DocumentID int IDENTITY(1,1) NOT NULL PRIMARY KEY, CabinetID int NOT NULL, FolderID int NOT NULL, AttachedToID int NOT NULL DEFAULT 0, Name nvarchar(250) NOT NULL, Extension nvarchar(50) NOT NULL DEFAULT '', FileSize float NOT NULL DEFAULT 0, Type tinyint NOT NULL DEFAULT 0, CreatedBy int NOT NULL DEFAULT 0, CreatedOn datetime NOT NULL DEFAULT getdate(), CheckedOut bit NOT NULL DEFAULT 0, CheckedOutBy int NOT NULL DEFAULT 0);
CREATE TABLE Accounts (UserID int IDENTITY(1,1) NOT NULL PRIMARY KEY, UserName nvarchar(100) NOT NULL, Password nvarchar(250) NOT NULL, IsDisabled bit NOT NULL DEFAULT 0);
CREATE TABLE Audit (AuditID int IDENTITY(1,1) NOT NULL PRIMARY KEY, CabinetID int NOT NULL, FolderID int NOT NULL, DocumentID int NOT NULL, ItemType tinyint NOT NULL, ActionType tinyint NOT NULL, UserID int NOT NULL, CreatedOn datetime NOT NULL DEFAULT getdate());
CREATE INDEX IX_DocumentsFolder ON Documents (CabinetID, FolderID);
