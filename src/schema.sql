-- The tables mainForm reads, for the SQLite files that stand in for its Jet .mdb files.
-- AcqDateTime holds "yyyy-MM-dd HH:mm:ss" text, which Between compares and strftime reads;
-- the flags hold 1 for TRUE and 0 for FALSE. Rows are read in the order they were added.
CREATE TABLE ExpTable (PatID TEXT, OpName TEXT, AcqDateTime DATETIME, RejectImg BOOLEAN,
    DeleteImg BOOLEAN, DSend BOOLEAN, DPrint BOOLEAN, RejectCom TEXT);
CREATE TABLE OpTable (Operator TEXT);
CREATE TABLE ReTable (ReContent TEXT);
