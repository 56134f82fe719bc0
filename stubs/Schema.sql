-- The schema of BeanCounter.mdb: the tables and columns that BeanCounter.exe and
-- DownloadTransactions.exe read and write. The OLE DB stand-in (OleDb.vb) makes a database file
-- that does not exist yet with it, in place of the empty BeanCounter.mdb that ships with them.
-- Text compares and sorts without regard to case, as in Access.
-- The register's amounts (cAmount) are REAL, so that their SUM keeps its cents as Jet's sum of a
-- money column does.
CREATE TABLE tblAccounts (
    cBankID INTEGER PRIMARY KEY AUTOINCREMENT,
    cAccountName TEXT COLLATE NOCASE,
    cOnlineBalance NUMERIC,
    cWebAddress TEXT COLLATE NOCASE,
    cType TEXT COLLATE NOCASE,
    cRemoveText TEXT COLLATE NOCASE,
    cBankName TEXT COLLATE NOCASE,
    cReverseMe TEXT COLLATE NOCASE,
    cAccountNumber TEXT COLLATE NOCASE,
    cBankFID TEXT COLLATE NOCASE
);

CREATE TABLE tblRegister (
    cPrimaryKey INTEGER PRIMARY KEY AUTOINCREMENT,
    cAccepted TEXT COLLATE NOCASE,
    cTransactionID TEXT COLLATE NOCASE,
    cMerchant TEXT COLLATE NOCASE,
    cDate DATETIME,
    cAmount REAL,
    cMemo TEXT COLLATE NOCASE,
    cBankID INTEGER,
    cTransactionType TEXT COLLATE NOCASE,
    cCheckNumber NUMERIC,
    cCategoryID INTEGER
);

CREATE TABLE tblTransactions (
    cTransactionID INTEGER,
    cCategoryID INTEGER,
    cAmount REAL,
    cMemo TEXT COLLATE NOCASE,
    cCheckNumber NUMERIC
);

CREATE TABLE tblCategories (
    cID INTEGER PRIMARY KEY AUTOINCREMENT,
    cCategoryName TEXT COLLATE NOCASE
);

CREATE TABLE tblLocalMerchants (
    cMerchantID INTEGER PRIMARY KEY AUTOINCREMENT,
    cMerchantName TEXT COLLATE NOCASE,
    cCategoryID INTEGER
);

CREATE TABLE tblNationalMerchants (
    cKeywordID INTEGER PRIMARY KEY AUTOINCREMENT,
    cKeyword TEXT COLLATE NOCASE,
    cCategoryID INTEGER
);

-- No window adds categories. cID 1 is the fallback that FindCategory gives when nothing matches;
-- CheckSpecials looks for the three names after it.
INSERT INTO tblCategories (cCategoryName) VALUES ('Uncategorized');
INSERT INTO tblCategories (cCategoryName) VALUES ('Auto: Fuel');
INSERT INTO tblCategories (cCategoryName) VALUES ('Food: Eating Out');
INSERT INTO tblCategories (cCategoryName) VALUES ('Food: Eating Out: Low');
INSERT INTO tblCategories (cCategoryName) VALUES ('Groceries');
INSERT INTO tblCategories (cCategoryName) VALUES ('Household');
INSERT INTO tblCategories (cCategoryName) VALUES ('Income');
INSERT INTO tblCategories (cCategoryName) VALUES ('Utilities');
