CREATE TABLE IF NOT EXISTS UserTab (
    UserName VARCHAR(50) PRIMARY KEY,
    [Password] VARCHAR(50),
    [Image] VARCHAR(50)
);
