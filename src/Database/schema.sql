-- TELROVAN database schema (SQLite DDL).
-- Stands in for the plant's SQL Server tables and views that the control names. The SQL
-- Server stand-in runs this file as it is on a fresh database at first start.
-- Only the columns the control reads or writes are here, plus the keys the views join on.
-- Dates are 'yyyymmdd' TEXT and times 'hh:mm:ss' TEXT, as GetSystemDate / GetSystemTime
-- build them; quantities are INTEGER (the control does CInt(x), x = 0, Trim(x) on them).
-- The SYS_MESSAGE texts at the end ship with the control.

-- Messages. LoadMessage reads the rows with "select *" by position: column 0 is the code,
-- column 4 the text. MESSAGE_ID is TEXT because the control compares it with '10000'.
CREATE TABLE SYS_MESSAGE (
    MESSAGE_ID   TEXT NOT NULL,
    APPID        TEXT NOT NULL,
    SYSID        TEXT NOT NULL,
    MODULEID     TEXT NOT NULL,
    MESSAGE_TEXT TEXT,
    PRIMARY KEY (MESSAGE_ID, APPID, SYSID, MODULEID)
);

-- Document types. FLAG: null or any other value shows the type; 'NAD' keeps it out of the
-- Doc Type combo (query only); 'NAQ' hides it everywhere. For a D1 type a non-empty FLAG is
-- the SR_REQUISIT_M document type that Save writes the requisition under.
CREATE TABLE DOCTYPE_M (
    DOCTYPE  TEXT NOT NULL PRIMARY KEY,
    DOCNAME  TEXT,
    TYPECODE TEXT,
    FLAG     TEXT
);

-- Who may use a document type, per application, system and module ('ALL' = every user).
-- Not named by the control; V_GET_DOCTYPE_D_M reads it.
CREATE TABLE DOCTYPE_D (
    DOCTYPE  TEXT NOT NULL,
    APPID    TEXT NOT NULL,
    SYSID    TEXT NOT NULL,
    MODULEID TEXT NOT NULL,
    USERID   TEXT NOT NULL,
    PRIMARY KEY (DOCTYPE, APPID, SYSID, MODULEID, USERID)
);

CREATE TABLE SHIFT_B (
    SHIFT_ID   TEXT PRIMARY KEY,
    SHIFT_NAME TEXT
);

-- LINEGROUPID: the line group that runs the process (V_TELROVAN_07 filters on it).
CREATE TABLE PROCESS_M (
    PROCESS_ID    TEXT PRIMARY KEY,
    PROCESS_NAME  TEXT,
    PROCESS_GROUP TEXT,
    LINEGROUPID   TEXT
);

CREATE TABLE FAILMODE_M (
    FM_ID   TEXT PRIMARY KEY,
    FM_NAME TEXT
);

-- Portal users and their line group ('9999' = no line group filter in Auto Adjust).
CREATE TABLE WORKER_B (
    USERID      TEXT NOT NULL PRIMARY KEY,
    LINEGROUPID TEXT
);

CREATE TABLE EMPLY_B (
    EMP_ID   TEXT NOT NULL PRIMARY KEY,
    EMP_NAME TEXT,
    SHIFT_ID TEXT
);

-- Closing date per category; the control reads CAT = 'EPI_WIP'.
CREATE TABLE DAILYCLOSEDATE (
    CAT    TEXT NOT NULL PRIMARY KEY,
    C_DATE TEXT
);

-- Products and materials by id (names for the views). Not named by the control.
CREATE TABLE PRODUCT (
    PRODUCTID   TEXT NOT NULL PRIMARY KEY,
    PRODUCTNAME TEXT
);

-- EPI manufacturing orders (M/O).
CREATE TABLE EPI_MO_M (
    DOCTYPE      TEXT NOT NULL,
    DOCNO        TEXT NOT NULL,
    PRODUCTID    TEXT,
    FACTORYID    TEXT,
    MOVEIN_DOCNO TEXT,
    PRIMARY KEY (DOCTYPE, DOCNO)
);

-- Material lots an M/O takes from the warehouse. Not named by the control;
-- V_TELROVAN_14 reads it.
CREATE TABLE MO_MATERIAL (
    DOCTYPE     TEXT NOT NULL,
    DOCNO       TEXT NOT NULL,
    M_LOT       TEXT NOT NULL,
    WAREHOUSEID TEXT,
    PRODUCTID   TEXT,
    QTY         INTEGER,
    PRIMARY KEY (DOCTYPE, DOCNO, M_LOT)
);

-- Wafers of the M/O's lots. Not named by the control; V_TELROVAN_02 and 05 read it.
CREATE TABLE WAFER (
    MO_DOCTYPE TEXT NOT NULL,
    MO_DOCNO   TEXT NOT NULL,
    RUNNO      TEXT NOT NULL,
    WAFERID    TEXT NOT NULL,
    SNO        TEXT,
    EPI_CHECK  TEXT,
    MATERIALID TEXT,
    CM2        INTEGER,
    PRIMARY KEY (MO_DOCTYPE, MO_DOCNO, RUNNO, WAFERID)
);

-- Engineering data of a wafer at a process step. Not named by the control;
-- V_TELROVAN_12 reads it.
CREATE TABLE ENGDATA (
    MO_DOCTYPE      TEXT NOT NULL,
    MO_DOCNO        TEXT NOT NULL,
    RUNNO           TEXT NOT NULL,
    WAFERID         TEXT NOT NULL,
    PROCESS_NO      TEXT NOT NULL,
    ENGDATA_ID      TEXT,
    ENGCONFIRM_DATE TEXT,
    PRIMARY KEY (MO_DOCTYPE, MO_DOCNO, RUNNO, WAFERID, PROCESS_NO)
);

-- WIP of each lot at each process step of its M/O (PROCESS_NO '0010', '0020', ...).
CREATE TABLE EPI_WIP_RUNNO_S (
    MO_DOCTYPE     TEXT NOT NULL,
    MO_DOCNO       TEXT NOT NULL,
    RUNNO          TEXT NOT NULL,
    PROCESS_NO     TEXT NOT NULL,
    PROCESS_ID     TEXT,
    PROCESS_NAME   TEXT,
    INQTY          INTEGER NOT NULL DEFAULT 0,
    OUTQTY         INTEGER NOT NULL DEFAULT 0,
    NG             INTEGER NOT NULL DEFAULT 0,
    WIP            INTEGER NOT NULL DEFAULT 0,
    MOVEIN_DOC     TEXT,
    MOVEIN_DATE    TEXT,
    MOVEIN_TIME    TEXT,
    MOVEIN_USERID  TEXT,
    MOVEOUT_DOC    TEXT,
    MOVEOUT_DATE   TEXT,
    MOVEOUT_TIME   TEXT,
    MOVEOUT_USERID TEXT,
    PRIMARY KEY (MO_DOCTYPE, MO_DOCNO, RUNNO, PROCESS_NO)
);

-- WIP of each wafer at each process step.
CREATE TABLE EPI_WIP_WAFERID_S (
    MO_DOCTYPE     TEXT NOT NULL,
    MO_DOCNO       TEXT NOT NULL,
    RUNNO          TEXT NOT NULL,
    WAFERID        TEXT NOT NULL,
    PROCESS_NO     TEXT NOT NULL,
    INQTY          INTEGER NOT NULL DEFAULT 0,
    OUTQTY         INTEGER NOT NULL DEFAULT 0,
    NG             INTEGER NOT NULL DEFAULT 0,
    WIP            INTEGER NOT NULL DEFAULT 0,
    MOVEIN_DOC     TEXT,
    MOVEIN_DATE    TEXT,
    MOVEIN_TIME    TEXT,
    MOVEIN_USERID  TEXT,
    MOVEOUT_DOC    TEXT,
    MOVEOUT_DATE   TEXT,
    MOVEOUT_TIME   TEXT,
    MOVEOUT_USERID TEXT,
    PRIMARY KEY (MO_DOCTYPE, MO_DOCNO, RUNNO, WAFERID, PROCESS_NO)
);

-- Move-in / move-out documents: header, lot lines, wafer lines.
CREATE TABLE EPI_MOVEINOUT_M (
    DOCTYPE           TEXT NOT NULL,
    DOCNO             TEXT NOT NULL,
    UDATE             TEXT,
    UTIME             TEXT,
    USERID            TEXT,
    OPID              TEXT,
    SHIFTID           TEXT,
    OUT_WAREHOUSE_ID  TEXT,
    NG_WAREHOUSE_ID   TEXT,
    REQUISITE_DOC     TEXT,
    OUT_INVENTORY_DOC TEXT,
    NG_INVENTORY_DOC  TEXT,
    MEMO              TEXT,
    SR_REQUISITE_DOC  TEXT,
    PRIMARY KEY (DOCTYPE, DOCNO)
);

CREATE TABLE EPI_MOVEINOUT_RUNNO_D (
    DOCTYPE           TEXT NOT NULL,
    DOCNO             TEXT NOT NULL,
    SNO1              TEXT NOT NULL,
    RUNNO             TEXT,
    PRODUCTID         TEXT,
    PRODUCTNAME       TEXT,
    MOVEIN_PROCESSNO  TEXT,
    MOVEIN_PROCESSID  TEXT,
    MOVEOUT_PROCESSNO TEXT,
    MOVEOUT_PROCESSID TEXT,
    MO_DOCTYPE        TEXT,
    MO_DOCNO          TEXT,
    ORIGINAL_WIP      INTEGER,
    INQTY             INTEGER,
    OUTQTY            INTEGER,
    NG                INTEGER,
    BALANCE           INTEGER,
    PRIMARY KEY (DOCTYPE, DOCNO, SNO1)
);

CREATE TABLE EPI_MOVEINOUT_WAFERID_D (
    DOCTYPE           TEXT NOT NULL,
    DOCNO             TEXT NOT NULL,
    SNO1              TEXT NOT NULL,
    SNO2              TEXT NOT NULL,
    RUNNO             TEXT,
    WAFERID           TEXT,
    PRODUCTID         TEXT,
    PRODUCTNAME       TEXT,
    MOVEIN_PROCESSNO  TEXT,
    MOVEIN_PROCESSID  TEXT,
    MOVEOUT_PROCESSNO TEXT,
    MOVEOUT_PROCESSID TEXT,
    FMCODE            TEXT,
    ORIGINAL_WIP      INTEGER,
    INQTY             INTEGER,
    OUTQTY            INTEGER,
    NG                INTEGER,
    BALANCE           INTEGER,
    MO_DOCTYPE        TEXT,
    MO_DOCNO          TEXT,
    MATERIALID        TEXT,
    PRIMARY KEY (DOCTYPE, DOCNO, SNO1, SNO2)
);

-- EPI requisitions; Save (D1) stamps MOVEINDOC on the one named in the MO Doc field.
CREATE TABLE EPI_REQUISIT_M (
    DOCTYPE   TEXT NOT NULL,
    DOCNO     TEXT NOT NULL,
    MOVEINDOC TEXT,
    PRIMARY KEY (DOCTYPE, DOCNO)
);

-- Material requisitions that a D1 Save writes, and the warehouse stock it draws from.
CREATE TABLE SR_REQUISIT_M (
    DOCTYPE     TEXT NOT NULL,
    DOCNO       TEXT NOT NULL,
    MO_DOCTYPE  TEXT,
    MO_DOCNO    TEXT,
    UDATE       TEXT,
    UTIME       TEXT,
    USERID      TEXT,
    MOVEINDOC   TEXT,
    MEMO        TEXT,
    PRODUCTID   TEXT,
    PRODUCTNAME TEXT,
    FACTORYID   TEXT,
    PRIMARY KEY (DOCTYPE, DOCNO)
);

CREATE TABLE SR_REQUISIT_D (
    DOCTYPE     TEXT NOT NULL,
    DOCNO       TEXT NOT NULL,
    SNO         TEXT NOT NULL,
    M_LOTNO     TEXT,
    WAREHOUSEID TEXT,
    PRODUCTID   TEXT,
    LOT         TEXT,
    QTY         INTEGER,
    PRIMARY KEY (DOCTYPE, DOCNO, SNO)
);

CREATE TABLE SR_WH_S (
    M_LOTNO     TEXT NOT NULL,
    WAREHOUSEID TEXT NOT NULL,
    PRODUCTID   TEXT NOT NULL,
    OUTQTY      INTEGER NOT NULL DEFAULT 0,
    OUTDOC      TEXT,
    WIP         INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (M_LOTNO, WAREHOUSEID, PRODUCTID)
);

-- ---------------------------------------------------------------------------------------
-- Views

-- Document types a user may use in a module (UserControl1_Load).
CREATE VIEW V_GET_DOCTYPE_D_M AS
SELECT d.DOCTYPE  AS DOCTYPE,
       m.TYPECODE AS TYPECODE,
       d.APPID    AS APPID,
       d.SYSID    AS SYSID,
       d.MODULEID AS MODULEID,
       d.USERID   AS USERID
  FROM DOCTYPE_D d
  JOIN DOCTYPE_M m ON m.DOCTYPE = d.DOCTYPE;

-- Document header for Edit.
CREATE VIEW V_TELROVAN_01 AS
SELECT h.DOCTYPE           AS DOCTYPE,
       h.DOCNO             AS DOCNO,
       t.DOCNAME           AS DOCNAME,
       t.TYPECODE          AS TYPECODE,
       h.UDATE             AS UDATE,
       h.UTIME             AS UTIME,
       h.USERID            AS USERID,
       u.EMP_NAME          AS USERNAME,
       h.OPID              AS OPID,
       o.EMP_NAME          AS OPUSERNAME,
       h.SHIFTID           AS SHIFTID,
       h.MEMO              AS MEMO,
       h.REQUISITE_DOC     AS REQUISITE_DOC,
       h.NG_INVENTORY_DOC  AS NG_INVENTORY_DOC,
       h.OUT_INVENTORY_DOC AS OUT_INVENTORY_DOC,
       h.NG_WAREHOUSE_ID   AS NG_WAREHOUSE_ID,
       h.OUT_WAREHOUSE_ID  AS OUT_WAREHOUSE_ID,
       h.SR_REQUISITE_DOC  AS SR_REQUISITE_DOC
  FROM EPI_MOVEINOUT_M h
  LEFT JOIN DOCTYPE_M t ON t.DOCTYPE = h.DOCTYPE
  LEFT JOIN EMPLY_B u ON u.EMP_ID = h.USERID
  LEFT JOIN EMPLY_B o ON o.EMP_ID = h.OPID;

-- Wafers of a lot, for Deploy (DOCTYPE / DOCNO are the M/O's).
CREATE VIEW V_TELROVAN_02 AS
SELECT w.MO_DOCTYPE AS DOCTYPE,
       w.MO_DOCNO   AS DOCNO,
       w.RUNNO      AS RUNNO,
       w.SNO        AS SNO,
       w.WAFERID    AS WAFERID,
       w.EPI_CHECK  AS EPI_CHECK,
       w.MATERIALID AS MATERIALID,
       w.CM2        AS CM2
  FROM WAFER w;

-- Query grid: one row per wafer line of each document (header fields repeated); a
-- document without wafer lines shows one row with empty wafer fields.
CREATE VIEW V_TELROVAN_03 AS
SELECT h.DOCTYPE           AS DOCTYPE,
       h.DOCNO             AS DOCNO,
       h.UDATE             AS UDATE,
       h.UTIME             AS UTIME,
       h.OPID              AS OPID,
       h.SHIFTID           AS SHIFTID,
       w.MO_DOCTYPE        AS MO_DOCTYPE,
       w.MO_DOCNO          AS MO_DOCNO,
       w.RUNNO             AS RUNNO,
       w.WAFERID           AS WAFERID,
       w.PRODUCTID         AS PRODUCTID,
       w.MATERIALID        AS MATERIALID,
       w.ORIGINAL_WIP      AS Wafer_ORIGINAL_WIP,
       w.INQTY             AS Wafer_INQTY,
       w.OUTQTY            AS Wafer_OUTQTY,
       w.NG                AS Wafer_NG,
       w.BALANCE           AS Wafer_BALANCE,
       h.OUT_WAREHOUSE_ID  AS OUT_WAREHOUSE_ID,
       h.OUT_INVENTORY_DOC AS OUT_INVENTORY_DOC,
       h.NG_WAREHOUSE_ID   AS NG_WAREHOUSE_ID,
       h.NG_INVENTORY_DOC  AS NG_INVENTORY_DOC,
       h.REQUISITE_DOC     AS REQUISITE_DOC,
       h.MEMO              AS MEMO
  FROM EPI_MOVEINOUT_M h
  LEFT JOIN EPI_MOVEINOUT_WAFERID_D w ON w.DOCTYPE = h.DOCTYPE AND w.DOCNO = h.DOCNO;

-- Lot lines of a document, for Edit.
CREATE VIEW V_TELROVAN_04 AS
SELECT r.DOCTYPE           AS DOCTYPE,
       r.DOCNO             AS DOCNO,
       r.SNO1              AS SNO1,
       r.RUNNO             AS RUNNO,
       r.PRODUCTID         AS PRODUCTID,
       r.PRODUCTNAME       AS PRODUCTNAME,
       r.MOVEIN_PROCESSNO  AS MOVEIN_PROCESSNO,
       r.MOVEIN_PROCESSID  AS MOVEIN_PROCESSID,
       pi.PROCESS_NAME     AS MOVEIN_PROCESSNAME,
       r.MOVEOUT_PROCESSNO AS MOVEOUT_PROCESSNO,
       r.MOVEOUT_PROCESSID AS MOVEOUT_PROCESSID,
       po.PROCESS_NAME     AS MOVEOUT_PROCESSNAME,
       r.MO_DOCTYPE        AS MO_DOCTYPE,
       r.MO_DOCNO          AS MO_DOCNO,
       r.ORIGINAL_WIP      AS ORIGINAL_WIP,
       r.INQTY             AS INQTY,
       r.OUTQTY            AS OUTQTY,
       r.NG                AS NG,
       r.BALANCE           AS BALANCE
  FROM EPI_MOVEINOUT_RUNNO_D r
  LEFT JOIN PROCESS_M pi ON pi.PROCESS_ID = r.MOVEIN_PROCESSID
  LEFT JOIN PROCESS_M po ON po.PROCESS_ID = r.MOVEOUT_PROCESSID;

-- Wafer lines of a document, for Edit.
CREATE VIEW V_TELROVAN_05 AS
SELECT d.DOCTYPE           AS DOCTYPE,
       d.DOCNO             AS DOCNO,
       d.SNO1              AS SNO1,
       d.SNO2              AS SNO2,
       d.RUNNO             AS RUNNO,
       d.WAFERID           AS WAFERID,
       d.PRODUCTID         AS PRODUCTID,
       d.PRODUCTNAME       AS PRODUCTNAME,
       d.MOVEIN_PROCESSNO  AS MOVEIN_PROCESSNO,
       d.MOVEIN_PROCESSID  AS MOVEIN_PROCESSID,
       pi.PROCESS_NAME     AS MOVEIN_PROCESSNAME,
       d.MOVEOUT_PROCESSNO AS MOVEOUT_PROCESSNO,
       d.MOVEOUT_PROCESSID AS MOVEOUT_PROCESSID,
       po.PROCESS_NAME     AS MOVEOUT_PROCESSNAME,
       d.MO_DOCTYPE        AS MO_DOCTYPE,
       d.MO_DOCNO          AS MO_DOCNO,
       d.ORIGINAL_WIP      AS ORIGINAL_WIP,
       d.INQTY             AS INQTY,
       d.OUTQTY            AS OUTQTY,
       d.NG                AS NG,
       d.BALANCE           AS BALANCE,
       d.FMCODE            AS FMCODE,
       f.FM_NAME           AS FM_NAME,
       w.EPI_CHECK         AS EPI_CHECK,
       d.MATERIALID        AS MATERIALID
  FROM EPI_MOVEINOUT_WAFERID_D d
  LEFT JOIN PROCESS_M pi ON pi.PROCESS_ID = d.MOVEIN_PROCESSID
  LEFT JOIN PROCESS_M po ON po.PROCESS_ID = d.MOVEOUT_PROCESSID
  LEFT JOIN FAILMODE_M f ON f.FM_ID = d.FMCODE
  LEFT JOIN WAFER w ON w.MO_DOCTYPE = d.MO_DOCTYPE AND w.MO_DOCNO = d.MO_DOCNO
                   AND w.RUNNO = d.RUNNO AND w.WAFERID = d.WAFERID;

-- Lots holding WIP at a step, with the line group of the step (Auto Adjust).
CREATE VIEW V_TELROVAN_07 AS
SELECT s.RUNNO        AS RUNNO,
       m.PRODUCTID    AS PRODUCTID,
       p.PRODUCTNAME  AS PRODUCTNAME,
       s.PROCESS_NO   AS PROCESS_NO,
       s.PROCESS_ID   AS PROCESS_ID,
       s.PROCESS_NAME AS PROCESS_NAME,
       s.WIP          AS WIP,
       s.MO_DOCTYPE   AS MO_DOCTYPE,
       s.MO_DOCNO     AS MO_DOCNO,
       g.LINEGROUPID  AS LINEGROUPID
  FROM EPI_WIP_RUNNO_S s
  LEFT JOIN EPI_MO_M m ON m.DOCTYPE = s.MO_DOCTYPE AND m.DOCNO = s.MO_DOCNO
  LEFT JOIN PRODUCT p ON p.PRODUCTID = m.PRODUCTID
  LEFT JOIN PROCESS_M g ON g.PROCESS_ID = s.PROCESS_ID
 WHERE s.WIP <> 0;

-- Every process step of every lot, with its WIP (Run NO / process lookups).
CREATE VIEW V_TELROVAN_11 AS
SELECT s.RUNNO        AS RUNNO,
       m.PRODUCTID    AS PRODUCTID,
       p.PRODUCTNAME  AS PRODUCTNAME,
       s.PROCESS_NO   AS PROCESS_NO,
       s.PROCESS_ID   AS PROCESS_ID,
       s.PROCESS_NAME AS PROCESS_NAME,
       s.WIP          AS WIP,
       s.MO_DOCTYPE   AS MO_DOCTYPE,
       s.MO_DOCNO     AS MO_DOCNO
  FROM EPI_WIP_RUNNO_S s
  LEFT JOIN EPI_MO_M m ON m.DOCTYPE = s.MO_DOCTYPE AND m.DOCNO = s.MO_DOCNO
  LEFT JOIN PRODUCT p ON p.PRODUCTID = m.PRODUCTID;

-- Eng data of each wafer at each step; empty ENGDATA_ID and ENGCONFIRM_DATE mean none
-- recorded yet (Save refuses D2/D3 for such a wafer, message 10005/10006).
CREATE VIEW V_TELROVAN_12 AS
SELECT s.MO_DOCTYPE      AS MO_DOCTYPE,
       s.MO_DOCNO        AS MO_DOCNO,
       s.RUNNO           AS RUNNO,
       s.WAFERID         AS WAFERID,
       s.PROCESS_NO      AS PROCESS_NO,
       e.ENGDATA_ID      AS ENGDATA_ID,
       e.ENGCONFIRM_DATE AS ENGCONFIRM_DATE
  FROM EPI_WIP_WAFERID_S s
  LEFT JOIN ENGDATA e ON e.MO_DOCTYPE = s.MO_DOCTYPE AND e.MO_DOCNO = s.MO_DOCNO
                     AND e.RUNNO = s.RUNNO AND e.WAFERID = s.WAFERID
                     AND e.PROCESS_NO = s.PROCESS_NO;

-- Material lots of an M/O, for the D1 requisition (DOCTYPE / DOCNO are the M/O's;
-- PRODUCTID / PRODUCTNAME are the material's).
CREATE VIEW V_TELROVAN_14 AS
SELECT m.DOCTYPE     AS DOCTYPE,
       m.DOCNO       AS DOCNO,
       m.FACTORYID   AS FACTORYID,
       x.M_LOT       AS M_LOT,
       x.WAREHOUSEID AS WAREHOUSEID,
       x.PRODUCTID   AS PRODUCTID,
       p.PRODUCTNAME AS PRODUCTNAME,
       x.QTY         AS QTY
  FROM EPI_MO_M m
  JOIN MO_MATERIAL x ON x.DOCTYPE = m.DOCTYPE AND x.DOCNO = m.DOCNO
  LEFT JOIN PRODUCT p ON p.PRODUCTID = x.PRODUCTID;

-- ---------------------------------------------------------------------------------------
-- Message texts. getMessage returns the text as stored, spaces included: Save shows
-- 10005 & Run NO & 10006 & Wafer ID. Codes below 10000 are shared by every module.
INSERT INTO SYS_MESSAGE (MESSAGE_ID, APPID, SYSID, MODULEID, MESSAGE_TEXT) VALUES
    ('00002', 'MES', 'MSEP', '9999', 'Save failed; nothing was saved.'),
    ('00003', 'MES', 'MSEP', '9999', 'Saved.'),
    ('00004', 'MES', 'MSEP', '9999', 'Document not found; it may have been deleted.'),
    ('00005', 'MES', 'MSEP', '9999', 'Doc No must be 12 characters.'),
    ('00006', 'MES', 'MSEP', '9999', 'Choose a Doc Type first.'),
    ('00007', 'MES', 'MSEP', '9999', 'Doc Type is required.'),
    ('00008', 'MES', 'MSEP', '9999', 'Only available while adding a document.'),
    ('00009', 'MES', 'MSEP', '9999', 'The document date is on or before the closing date; it cannot be changed.'),
    ('00010', 'MES', 'MSEP', '9999', 'No closing date is set for EPI WIP.'),
    ('00011', 'MES', 'MSEP', '9999', 'Date is required.'),
    ('00012', 'MES', 'MSEP', '9999', 'Invalid date; use yyyymmdd.'),
    ('00013', 'MES', 'MSEP', '9999', 'Invalid time; use hh:mm:ss.'),
    ('10002', 'MES', 'MSEP', '2003', 'Operator ID is required.'),
    ('10003', 'MES', 'MSEP', '2003', 'You are not set up as a worker (no line group).'),
    ('10005', 'MES', 'MSEP', '2003', 'Eng data not confirmed: Run NO '),
    ('10006', 'MES', 'MSEP', '2003', ', Wafer ID '),
    ('10007', 'MES', 'MSEP', '2003', 'A ticked lot has no Move Out Process No.'),
    ('10009', 'MES', 'MSEP', '2003', 'A ticked wafer belongs to no ticked lot.'),
    ('10010', 'MES', 'MSEP', '2003', 'Tick the wafers of the ticked lots.'),
    ('10011', 'MES', 'MSEP', '2003', 'A ticked wafer has no EPI check result.'),
    ('10012', 'MES', 'MSEP', '2003', 'A wafer that failed the EPI check (N/Z) cannot move out, or Out Qty is not a number.'),
    ('10013', 'MES', 'MSEP', '2003', 'A ticked lot has no Move In Process No.');
