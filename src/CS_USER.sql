-- Users of the application, checked by the login window
CREATE TABLE CS_USER (
    ID NVARCHAR(20) NOT NULL PRIMARY KEY,
    PASSWORD NVARCHAR(50) NOT NULL,
    NAME NVARCHAR(100)
);
