CREATE TABLE IF NOT EXISTS PrivilegedAccounts (
    PrivilegedAccountID INTEGER PRIMARY KEY,
    UserName TEXT NOT NULL,
    Password TEXT NOT NULL
);
CREATE TABLE IF NOT EXISTS ADDomains (
    ADDomainID INTEGER PRIMARY KEY,
    FQDN TEXT NOT NULL,
    PrivilegedAccountID INTEGER NOT NULL REFERENCES PrivilegedAccounts (PrivilegedAccountID)
);
CREATE TABLE IF NOT EXISTS DebugInfo (
    DebugInfoID INTEGER PRIMARY KEY,
    DateTime TEXT NOT NULL,
    Section TEXT NOT NULL,
    Details TEXT NOT NULL,
    Level TEXT NOT NULL
);
