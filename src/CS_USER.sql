-- Users of the application, checked by the login window
-- PASSWORD holds salt:hash, hash in hex of PBKDF2-SHA256 (100000 iterations, 32 bytes) of the password with the salt
CREATE TABLE CS_USER (
    ID NVARCHAR(20) NOT NULL PRIMARY KEY,
    PASSWORD NVARCHAR(100) NOT NULL,
    NAME NVARCHAR(100)
);
