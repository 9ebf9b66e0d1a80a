-- Stand-in rows for what the hospital's other modules would have written (admission, pharmacy
-- billing, drug chart, user administration): a hospital, a nurse station using its default
-- pharmacy (NS1) and one with none (NS2), two pharmacies, an admitted patient with bills and lines,
-- an out-patient's visit, and two users, NURSE1 with the print right and NURSE2 without. Loaded by
-- start.sh; loading again adds nothing.
INSERT OR IGNORE INTO HOSPITAL VALUES ('HO1', 2, 2);
INSERT OR IGNORE INTO PHARMACY VALUES ('PH1', 'OUPH1', 'Main Pharmacy'), ('PH2', 'OUPH2', 'Ward Pharmacy');
INSERT OR IGNORE INTO NURSESTATION VALUES ('NS1', 'Ward 3 Nurse Station', 'OUPH1', 1, 0), ('NS2', 'Ward 5 Nurse Station', '', 0, 0);
INSERT OR IGNORE INTO DOCTOR VALUES ('DR1', 'Asha Menon');
INSERT OR IGNORE INTO PATIENT VALUES ('PT1001', 'Ravi Kumar', 'M', '1980-03-15 00:00:00'), ('PT1002', 'Leela Das', 'F', '1992-07-01 00:00:00');
INSERT OR IGNORE INTO INPATIENT VALUES ('IP2026001', 'PT1001', 'DR1', '2026-12-10 09:30:00', 'NS1', 'Semi Private', 'Room 304', 'B304A', '304-A', '');
INSERT OR IGNORE INTO ITEM VALUES ('IT01', 'Paracetamol 500mg Tab', 'PCM500'), ('IT02', 'Amoxicillin 250mg Cap', 'AMX250'), ('IT03', 'Ondansetron 4mg Inj', 'OND4');
INSERT OR IGNORE INTO BILL VALUES (1, 'PB/0101', '2026-12-10 11:00:00', 'I', 'IP2026001', 'PT1001', 'OUPH1'),
  (2, 'PB/0117', '2026-12-11 15:20:00', 'I', 'IP2026001', 'PT1001', 'OUPH2'),
  (3, 'PB/0142', '2026-12-14 10:05:00', 'C', '', 'PT1002', 'OUPH1');
INSERT OR IGNORE INTO BILLDETAIL (BMC_SLNO, ITC_SLNO, IT_CODE, ITC_BATCHNO, ITD_EXPDATE, ITN_MRP, ITC_MRPTYPE, ITN_STRIP, ITN_PACK, ITN_PRATE, ITC_PURTYPE, TX_CODE, TXN_SALPER, ITC_DOCNO, ITC_DOCTYPE, ITD_DOCDT, BDN_QTY, BDN_LOOSE) VALUES
  (1, '1', 'IT01', 'B2401', '2028-06-30 00:00:00', 25.50, 'I', 10, 1, 18.00, 'P', 'GST12', 12, 'GRN55', 'GRN', '2026-11-02 10:00:00', 3, 0),
  (1, '2', 'IT02', 'A7731', '2027-09-30 00:00:00', 84.00, 'I', 10, 1, 60.00, 'P', 'GST12', 12, 'GRN56', 'GRN', '2026-11-05 10:00:00', 2, 4),
  (2, '1', 'IT03', 'O1120', '2027-12-31 00:00:00', 32.75, 'I', 1, 1, 22.00, 'P', 'GST12', 12, 'GRN60', 'GRN', '2026-11-20 10:00:00', 5, 0),
  (2, '2', 'IT01', 'B2402', '2028-08-31 00:00:00', 25.50, 'I', 10, 1, 18.00, 'P', 'GST12', 12, 'GRN61', 'GRN', '2026-11-21 10:00:00', 2, 0),
  (3, '1', 'IT02', 'A7731', '2027-09-30 00:00:00', 84.00, 'I', 10, 1, 60.00, 'P', 'GST12', 12, 'GRN56', 'GRN', '2026-11-05 10:00:00', 1, 0);
INSERT OR IGNORE INTO MEDSCHEDULE VALUES ('IP2026001', 'IT03', '2026-12-11 20:00:00', 1), ('IP2026001', 'IT03', '2026-12-12 08:00:00', 0);
INSERT OR IGNORE INTO USERS VALUES ('NURSE1', 'Mary Joseph'), ('NURSE2', 'Anil Varma');
INSERT OR IGNORE INTO USERMENU VALUES ('HO1', 'NURSE1', 'NS', 'S', 'MEDICINEREFUNDPRINT');
