-- Demo data for the SQL Server stand-in: stands in for the plant's master data and one EPI
-- manufacturing order with WIP, so the control can be tried without the plant's database.
-- Runs after src/Database/schema.sql on a fresh SQLite database.
--
-- Portal user: demo (Demo User), line group LG01.
-- Doc types (module 2003): EMI1 D1 EPI Move In (requisition type SR01), EMI2 D1 without a
--   requisition, EMT1 D2 EPI Transfer, EMO1 D3 EPI Move Out. M/O type (module 2001): MO01.
-- M/O MO01-202401150001, product EPW-100, lots EA240001 (4 wafers) and EA240002 (3 wafers),
--   steps 0010 EP-CLN, 0020 EP-GRW, 0030 EP-INS; all WIP at 0010 (20 per wafer).
-- A D1 requisition needs the MO Doc field (TextBox43) to read MO01-202401150001.
-- Eng data is recorded for EA240001's wafers at 0010 only, so a D2/D3 of EA240002 from
--   0010 is refused with 10005/10006.

INSERT INTO DOCTYPE_M (DOCTYPE, DOCNAME, TYPECODE, FLAG) VALUES
    ('EMI1', 'EPI Move In',  'D1', 'SR01'),
    ('EMI2', 'EPI Move In (no requisition)', 'D1', ''),
    ('EMT1', 'EPI Transfer', 'D2', ''),
    ('EMO1', 'EPI Move Out', 'D3', ''),
    ('MO01', 'EPI M/O',      NULL, NULL);

INSERT INTO DOCTYPE_D (DOCTYPE, APPID, SYSID, MODULEID, USERID) VALUES
    ('EMI1', 'MES', 'MSEP', '2003', 'ALL'),
    ('EMI2', 'MES', 'MSEP', '2003', 'ALL'),
    ('EMT1', 'MES', 'MSEP', '2003', 'ALL'),
    ('EMO1', 'MES', 'MSEP', '2003', 'demo'),
    ('MO01', 'MES', 'MSEP', '2001', 'ALL');

INSERT INTO SHIFT_B (SHIFT_ID, SHIFT_NAME) VALUES
    ('D', 'Day'),
    ('N', 'Night');

INSERT INTO PROCESS_M (PROCESS_ID, PROCESS_NAME, PROCESS_GROUP, LINEGROUPID) VALUES
    ('EP-CLN', 'Pre-clean',  'EP', 'LG01'),
    ('EP-GRW', 'Epi growth', 'EP', 'LG01'),
    ('EP-INS', 'Inspection', 'EP', 'LG01'),
    ('PK-PCK', 'Packing',    'PK', 'LG02');

INSERT INTO FAILMODE_M (FM_ID, FM_NAME) VALUES
    ('F01', 'Particle'),
    ('F02', 'Scratch'),
    ('F03', 'Haze');

INSERT INTO WORKER_B (USERID, LINEGROUPID) VALUES
    ('demo', 'LG01'),
    ('E001', 'LG01');

INSERT INTO EMPLY_B (EMP_ID, EMP_NAME, SHIFT_ID) VALUES
    ('demo', 'Demo User',    'D'),
    ('E001', 'Operator One', 'D'),
    ('E002', 'Operator Two', 'N');

INSERT INTO DAILYCLOSEDATE (CAT, C_DATE) VALUES
    ('EPI_WIP', '20240131');

INSERT INTO PRODUCT (PRODUCTID, PRODUCTNAME) VALUES
    ('EPW-100', 'EPI wafer 100'),
    ('SUB-200', 'Substrate 200');

INSERT INTO EPI_MO_M (DOCTYPE, DOCNO, PRODUCTID, FACTORYID, MOVEIN_DOCNO) VALUES
    ('MO01', '202401150001', 'EPW-100', 'F1', NULL);

INSERT INTO MO_MATERIAL (DOCTYPE, DOCNO, M_LOT, WAREHOUSEID, PRODUCTID, QTY) VALUES
    ('MO01', '202401150001', 'SUB2401A', 'WH01', 'SUB-200', 4),
    ('MO01', '202401150001', 'SUB2401B', 'WH01', 'SUB-200', 3);

INSERT INTO SR_WH_S (M_LOTNO, WAREHOUSEID, PRODUCTID, OUTQTY, OUTDOC, WIP) VALUES
    ('SUB2401A', 'WH01', 'SUB-200', 0, '', 25),
    ('SUB2401B', 'WH01', 'SUB-200', 0, '', 25);

INSERT INTO WAFER (MO_DOCTYPE, MO_DOCNO, RUNNO, WAFERID, SNO, EPI_CHECK, MATERIALID, CM2) VALUES
    ('MO01', '202401150001', 'EA240001', 'EA240001W01', '01', 'Y', 'SUB-200', 20),
    ('MO01', '202401150001', 'EA240001', 'EA240001W02', '02', 'Y', 'SUB-200', 20),
    ('MO01', '202401150001', 'EA240001', 'EA240001W03', '03', 'Y', 'SUB-200', 20),
    ('MO01', '202401150001', 'EA240001', 'EA240001W04', '04', 'Y', 'SUB-200', 20),
    ('MO01', '202401150001', 'EA240002', 'EA240002W01', '01', 'Y', 'SUB-200', 20),
    ('MO01', '202401150001', 'EA240002', 'EA240002W02', '02', 'Y', 'SUB-200', 20),
    ('MO01', '202401150001', 'EA240002', 'EA240002W03', '03', 'Y', 'SUB-200', 20);

-- Lot WIP: everything at the first step (WIP = INQTY - OUTQTY - NG).
INSERT INTO EPI_WIP_RUNNO_S (MO_DOCTYPE, MO_DOCNO, RUNNO, PROCESS_NO, PROCESS_ID, PROCESS_NAME, INQTY, OUTQTY, NG, WIP) VALUES
    ('MO01', '202401150001', 'EA240001', '0010', 'EP-CLN', 'Pre-clean',  80, 0, 0, 80),
    ('MO01', '202401150001', 'EA240001', '0020', 'EP-GRW', 'Epi growth',  0, 0, 0,  0),
    ('MO01', '202401150001', 'EA240001', '0030', 'EP-INS', 'Inspection',  0, 0, 0,  0),
    ('MO01', '202401150001', 'EA240002', '0010', 'EP-CLN', 'Pre-clean',  60, 0, 0, 60),
    ('MO01', '202401150001', 'EA240002', '0020', 'EP-GRW', 'Epi growth',  0, 0, 0,  0),
    ('MO01', '202401150001', 'EA240002', '0030', 'EP-INS', 'Inspection',  0, 0, 0,  0);

-- Wafer WIP: one row per wafer and step, 20 at 0010.
INSERT INTO EPI_WIP_WAFERID_S (MO_DOCTYPE, MO_DOCNO, RUNNO, WAFERID, PROCESS_NO, INQTY, OUTQTY, NG, WIP)
SELECT w.MO_DOCTYPE, w.MO_DOCNO, w.RUNNO, w.WAFERID, s.PROCESS_NO,
       CASE WHEN s.PROCESS_NO = '0010' THEN 20 ELSE 0 END, 0, 0,
       CASE WHEN s.PROCESS_NO = '0010' THEN 20 ELSE 0 END
  FROM WAFER w
  JOIN EPI_WIP_RUNNO_S s ON s.MO_DOCTYPE = w.MO_DOCTYPE AND s.MO_DOCNO = w.MO_DOCNO AND s.RUNNO = w.RUNNO;

INSERT INTO ENGDATA (MO_DOCTYPE, MO_DOCNO, RUNNO, WAFERID, PROCESS_NO, ENGDATA_ID, ENGCONFIRM_DATE) VALUES
    ('MO01', '202401150001', 'EA240001', 'EA240001W01', '0010', 'ED0001', '20240116'),
    ('MO01', '202401150001', 'EA240001', 'EA240001W02', '0010', 'ED0002', '20240116'),
    ('MO01', '202401150001', 'EA240001', 'EA240001W03', '0010', 'ED0003', '20240116'),
    ('MO01', '202401150001', 'EA240001', 'EA240001W04', '0010', 'ED0004', '20240116');
