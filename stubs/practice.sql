-- Practice database for the OLE DB stand-in (stubs/OleDb.vb): the reporting views the queries read, as SQLite tables.
-- Dates are stored as 'yyyy-MM-dd HH:mm:ss.000' text, so text comparisons such as
-- dateIssued >= '2024-10-31 00:00:00.00' order them as SQL Server orders datetimes.
-- Sections: generic tables and clinicians, Alcohol BI, then one section per further service.

CREATE TABLE xv_patientsplusdeducted (PatientKey TEXT PRIMARY KEY, CHINumber NUMERIC, Surname TEXT, Forename TEXT, DateOfBirth DATETIME,
    SeenByClinicianCode TEXT, RegDate DATETIME, RegisteredClinicianCode TEXT, Sex TEXT, IsPrivate INTEGER, IsDeducted INTEGER,
    DeductionDate DATETIME, PostCode TEXT);
CREATE VIEW xv_patients AS SELECT * FROM xv_patientsplusdeducted WHERE IsDeducted = 0;
CREATE TABLE xv_readcodeevent (PatientKey TEXT, EncounterKey TEXT, ReadCode TEXT, StartDate DATETIME, DateRecorded DATETIME,
    ReadCodeMeaningExtension TEXT);
CREATE TABLE xv_repeatdates (PrescriptionKey TEXT, DateIssued DATETIME);
CREATE TABLE xv_prescribeddrug (PrescriptionKey TEXT, PatientKey TEXT, BNFCode TEXT, DrugName TEXT);
CREATE TABLE DataPumpRunLog (LogID INTEGER PRIMARY KEY, EventDate DATETIME, ClinicalSystem TEXT, Result TEXT);
CREATE TABLE xv_clinicians (ClinicianCode TEXT PRIMARY KEY, Name TEXT);

-- The data pump's runs: the highest LogID is the newest.
INSERT INTO DataPumpRunLog (LogID, EventDate, ClinicalSystem, Result) VALUES
    (1, '2026-10-26 01:30:00.000', 'PracticeSys 2.0 ', 'Success'),
    (3, '2026-11-02 01:30:00.000', 'PracticeSys 2.1 ', 'Success'),
    (2, '2026-10-29 01:30:00.000', 'PracticeSys 2.0 ', 'Failed');

INSERT INTO xv_clinicians (ClinicianCode, Name) VALUES
    ('G1', 'Dr A Jones'),
    ('G2', 'Dr B Patel'),
    ('N1', 'Nurse C Reid');

-- ============================================================================================
-- Alcohol BI (contract from 2008-04-01). Read codes: screening 38D4. and 388u. (the tool is in
-- ReadCodeMeaningExtension: "FAST", "5 shot", else another tool), 9O... screening by another
-- agency; BI 9k1A.; BI by another agency 9k1B.; follow-up 9k1C.; consent to follow-up 9k1D.
-- Audits in mind: October 2026 (2026-10-01..2026-10-31) and the year 2025-04-01..2026-03-31.
-- ALC01 passing BI in Oct 2026, FAST screening and consent the same day
-- ALC02 BI 2025-12-10 (passes in the year) and BI 2026-10-12 (fails: BI within 12 months), consent on another day
-- ALC03 FAST screening only (and one event with no dates, which the queries skip)
-- ALC04 5 shot screening only        ALC05 other tool, then screening by another agency (9O...)
-- ALC06 BI 2026-03-02, follow-up in Oct 2026     ALC07 BI before contract start, BI by another agency
-- ALC08 deducted 2025-02-28 (before both audits)  ALC09 deducted 2026-10-20 (after Oct's start)
-- ALC10 CHINumber 99999999, consent on the BI day   ALC11 9-digit CHI, BI with only DateRecorded
-- ALC12 all-capitals name   ALC13 private patient   ALC14 BI after the October audit's end
-- ============================================================================================
INSERT INTO xv_patientsplusdeducted (PatientKey, CHINumber, Surname, Forename, DateOfBirth, SeenByClinicianCode, RegDate,
    RegisteredClinicianCode, Sex, IsPrivate, IsDeducted, DeductionDate, PostCode) VALUES
    ('ALC01', 1403801234, 'Brown', 'Anna', '1980-03-14 00:00:00.000', 'G1', '2015-06-01 00:00:00.000', 'G1', 'F', 0, 0, NULL, 'ZZ1 1AA'),
    ('ALC02', 2207751235, 'Wilson', 'James', '1975-07-22 00:00:00.000', 'G2', '2010-01-10 00:00:00.000', 'G2', 'M', 0, 0, NULL, 'ZZ1 1AB'),
    ('ALC03', 211901236, 'Reid', 'Fiona', '1990-11-02 00:00:00.000', 'N1', '2018-09-03 00:00:00.000', 'G1', 'F', 0, 0, NULL, 'ZZ1 2AA'),
    ('ALC04', 3001681237, 'Grant', 'Peter', '1968-01-30 00:00:00.000', 'N1', '1999-04-12 00:00:00.000', 'G2', 'M', 0, 0, NULL, 'ZZ2 1AA'),
    ('ALC05', 505851238, 'Kerr', 'Laura', '1985-05-05 00:00:00.000', 'G1', '2005-02-14 00:00:00.000', 'G1', 'F', 0, 0, NULL, 'ZZ2 3BB'),
    ('ALC06', 909591239, 'Ross', 'David', '1959-09-09 00:00:00.000', 'G2', '1990-07-01 00:00:00.000', 'G2', 'M', 0, 0, NULL, 'ZZ3 1CC'),
    ('ALC07', 2412501230, 'Muir', 'Helen', '1950-12-24 00:00:00.000', 'G1', '1985-03-20 00:00:00.000', 'G1', 'F', 0, 0, NULL, 'ZZ3 2CC'),
    ('ALC08', 1804721231, 'Shaw', 'Gary', '1972-04-18 00:00:00.000', 'G2', '2001-11-11 00:00:00.000', 'G2', 'M', 0, 1, '2025-02-28 00:00:00.000', 'ZZ4 1DD'),
    ('ALC09', 808881232, 'Moss', 'Ruth', '1988-08-08 00:00:00.000', 'G1', '2012-05-05 00:00:00.000', 'G1', 'F', 0, 1, '2026-10-20 00:00:00.000', 'ZZ4 2DD'),
    ('ALC10', 99999999, 'Todd', 'Colin', '1964-02-29 00:00:00.000', 'G2', '2003-08-18 00:00:00.000', 'G2', 'M', 0, 0, NULL, 'ZZ5 1EE'),
    ('ALC11', 123456789, 'Lang', 'Emma', '1999-06-15 00:00:00.000', 'N1', '2020-01-06 00:00:00.000', 'G1', 'F', 0, 0, NULL, 'ZZ5 2EE'),
    ('ALC12', 1010451233, 'MCLEAN', 'MARY ANN', '1945-10-10 00:00:00.000', 'G1', '1970-10-10 00:00:00.000', 'G1', 'F', 0, 0, NULL, 'ZZ6 1FF'),
    ('ALC13', 303701234, 'Price', 'Tom', '1970-03-03 00:00:00.000', 'G2', '2016-04-04 00:00:00.000', 'G2', 'M', 1, 0, NULL, 'ZZ6 2FF'),
    ('ALC14', 101811235, 'Hay', 'Alan', '1981-01-01 00:00:00.000', 'G1', '2009-09-09 00:00:00.000', 'G1', 'M', 0, 0, NULL, 'ZZ7 1GG');

INSERT INTO xv_readcodeevent (PatientKey, EncounterKey, ReadCode, StartDate, DateRecorded, ReadCodeMeaningExtension) VALUES
    ('ALC01', 'E0101', '38D4.', '2026-10-05 00:00:00.000', '2026-10-05 00:00:00.000', 'FAST score 5'),
    ('ALC01', 'E0101', '9k1A.', '2026-10-05 00:00:00.000', '2026-10-05 00:00:00.000', NULL),
    ('ALC01', 'E0101', '9k1D.', '2026-10-05 00:00:00.000', '2026-10-05 00:00:00.000', NULL),
    ('ALC01', 'E0101', '246..', '2026-10-05 00:00:00.000', '2026-10-05 00:00:00.000', '130/80'),
    ('ALC02', 'E0201', '9k1A.', '2025-12-10 00:00:00.000', '2025-12-10 00:00:00.000', NULL),
    ('ALC02', 'E0202', '9k1A.', '2026-10-12 00:00:00.000', '2026-10-12 00:00:00.000', NULL),
    ('ALC02', 'E0203', '9k1D.', '2026-10-13 00:00:00.000', '2026-10-13 00:00:00.000', NULL),
    ('ALC03', 'E0301', '38D4.', '2026-10-07 00:00:00.000', '2026-10-07 00:00:00.000', 'FAST score 2  '),
    ('ALC03', 'E0302', '38D4.', NULL, NULL, 'FAST score 9'),
    ('ALC04', 'E0401', '388u.', '2026-10-08 00:00:00.000', '2026-10-08 00:00:00.000', '5 shot questionnaire score 1'),
    ('ALC05', 'E0501', '38D4.', '2026-10-09 00:00:00.000', '2026-10-09 00:00:00.000', 'AUDIT-C score 7'),
    ('ALC05', 'E0502', '9O...', '2026-10-20 00:00:00.000', '2026-10-20 00:00:00.000', NULL),
    ('ALC06', 'E0601', '9k1A.', '2026-03-02 00:00:00.000', '2026-03-02 00:00:00.000', NULL),
    ('ALC06', 'E0602', '9k1C.', '2026-10-15 00:00:00.000', '2026-10-16 00:00:00.000', NULL),
    ('ALC07', 'E0701', '9k1A.', '2008-03-15 00:00:00.000', '2008-03-15 00:00:00.000', NULL),
    ('ALC07', 'E0702', '9k1B.', '2026-10-21 00:00:00.000', '2026-10-21 00:00:00.000', NULL),
    ('ALC08', 'E0801', '9k1A.', '2025-01-20 00:00:00.000', '2025-01-20 00:00:00.000', NULL),
    ('ALC09', 'E0901', '9k1A.', '2026-10-03 00:00:00.000', '2026-10-03 00:00:00.000', NULL),
    ('ALC10', 'E1001', '9k1A.', '2026-10-22 00:00:00.000', '2026-10-22 00:00:00.000', NULL),
    ('ALC10', 'E1001', '9k1D.', '2026-10-22 00:00:00.000', '2026-10-22 00:00:00.000', NULL),
    ('ALC11', 'E1101', '9k1A.', NULL, '2026-10-28 00:00:00.000', NULL),
    ('ALC12', 'E1201', '38D4.', '2026-10-16 00:00:00.000', '2026-10-16 00:00:00.000', 'FAST score 3'),
    ('ALC13', 'E1301', '9k1A.', '2026-10-06 00:00:00.000', '2026-10-06 00:00:00.000', NULL),
    ('ALC14', 'E1401', '9k1A.', '2026-11-03 00:00:00.000', '2026-11-03 00:00:00.000', NULL);

-- Scripts. For an audit ending 2026-10-31 the 24-month window is 2024-10-31 00:00 .. 2026-10-31 23:59:59.
-- RX01 coded warfarin, two issues inside; RX02 uncoded methotrexate on the window's first day (inside);
-- RX03 '' code, warfarin on the window's last day (inside); RX04 uncoded methadone the day after (outside);
-- RX05 uncoded diazepam (no BNF rule); RX06 coded buprenorphine the day before the window (outside);
-- RX07 coded metformin (not a drug the tests ask for); RX99 a repeat with no prescribed drug row.
INSERT INTO xv_prescribeddrug (PrescriptionKey, PatientKey, BNFCode, DrugName) VALUES
    ('RX01', 'ALC01', '0208020V0', 'Warfarin 3mg tablets'),
    ('RX02', 'ALC02', NULL, 'Methotrexate 2.5mg tablets'),
    ('RX03', 'ALC03', '', 'Warfarin 1mg'),
    ('RX04', 'ALC04', NULL, 'Methadone 1mg/ml oral solution'),
    ('RX05', 'ALC06', NULL, 'Diazepam 5mg tablets'),
    ('RX06', 'ALC05', '0410030A0', 'Buprenorphine 8mg sublingual tablets'),
    ('RX07', 'ALC07', '0601022B0', 'Metformin 500mg tablets');
INSERT INTO xv_repeatdates (PrescriptionKey, DateIssued) VALUES
    ('RX01', '2025-06-01 10:15:00.000'),
    ('RX01', '2025-07-01 09:40:00.000'),
    ('RX02', '2024-10-31 00:00:00.000'),
    ('RX03', '2026-10-31 15:30:00.000'),
    ('RX04', '2026-11-01 00:00:00.000'),
    ('RX05', '2026-02-14 11:00:00.000'),
    ('RX06', '2024-10-30 09:00:00.000'),
    ('RX07', '2026-05-05 12:00:00.000'),
    ('RX99', '2026-01-01 08:00:00.000');

-- ============================================================================================
-- Drug misuse
-- ============================================================================================
-- Register 9k5.., removed 9k5Z., review 9k5R., management plan 9k5M., SMR 9k5S., BBV review 9k5V.,
-- toxicology 4Q1.., injecting status 1T10. to 1T13., BBV discussion 67I8., BBV referral 8H7V.,
-- hep B doses 65F1./65F2./65F3./65F5., hep C antibody 43X2./43X3., PCR 4J3R., chronic hep C A7080,
-- HIV test 43C3., Christo score 38QA.; scripts methadone 0410030C0, dihydrocodeine 0407020G0,
-- diazepam 0401020K0, other 0410% (buprenorphine 0410030A0). Audit in mind: October 2026.
-- DRG01 passes by a review on the period's first day, toxicology that day, methadone 1mg/ml then 5mg (latest)
-- DRG02 passes by a management plan on the last day (toxicology too); review and a diazepam script the day
--       before the period, SMR the day after; dihydrocodeine 30mg and diazepam 5mg on the last day (14:00)
-- DRG03 fails: review and toxicology the day before the period, plan the day after; SMR on the last day; buprenorphine
-- DRG04 review in October but removed from the register 2026-10-20 (included, fails)
-- DRG05 removed from the register before October (not included)    DRG06 deducted 2026-08-31 (dropped)
-- DRG07 chronic hepatitis C: review, BBV review, referral, HIV test and Christo score in October (passes)
-- DRG08 removed 2025-08-01 and back on the register 2026-01-15; management plan in October (passes)
INSERT INTO xv_patientsplusdeducted (PatientKey, CHINumber, Surname, Forename, DateOfBirth, SeenByClinicianCode, RegDate,
    RegisteredClinicianCode, Sex, IsPrivate, IsDeducted, DeductionDate, PostCode) VALUES
    ('DRG01', 1203851111, 'Young', 'Kevin', '1985-03-12 00:00:00.000', 'G1', '2010-02-01 00:00:00.000', 'G1', 'M', 0, 0, NULL, 'ZZ8 1AA'),
    ('DRG02', 2506901112, 'Baird', 'Lisa', '1990-06-25 00:00:00.000', 'G2', '2012-03-01 00:00:00.000', 'G2', 'F', 0, 0, NULL, 'ZZ8 1AB'),
    ('DRG03', 411821113, 'Nairn', 'Scott', '1982-11-04 00:00:00.000', 'N1', '2008-04-01 00:00:00.000', 'G1', 'M', 0, 0, NULL, 'ZZ8 2AA'),
    ('DRG04', 1707881114, 'Dunn', 'Karen', '1988-07-17 00:00:00.000', 'G1', '2014-05-01 00:00:00.000', 'G1', 'F', 0, 0, NULL, 'ZZ8 2AB'),
    ('DRG05', 902791115, 'Fleming', 'Ian', '1979-02-09 00:00:00.000', 'G2', '2001-06-01 00:00:00.000', 'G2', 'M', 0, 0, NULL, 'ZZ8 3AA'),
    ('DRG06', 2112931116, 'Hunter', 'Claire', '1993-12-21 00:00:00.000', 'G1', '2016-07-01 00:00:00.000', 'G1', 'F', 0, 1, '2026-08-31 00:00:00.000', 'ZZ8 3AB'),
    ('DRG07', 3110851117, 'Wallace', 'Mark', '1985-10-31 00:00:00.000', 'G2', '2005-08-01 00:00:00.000', 'G2', 'M', 0, 0, NULL, 'ZZ8 4AA'),
    ('DRG08', 1405871118, 'Craig', 'Nicola', '1987-05-14 00:00:00.000', 'N1', '2011-09-01 00:00:00.000', 'G2', 'F', 0, 0, NULL, 'ZZ8 4AB');

INSERT INTO xv_readcodeevent (PatientKey, EncounterKey, ReadCode, StartDate, DateRecorded, ReadCodeMeaningExtension) VALUES
    ('DRG01', 'ED0101', '9k5..', '2025-03-10 00:00:00.000', '2025-03-10 00:00:00.000', NULL),
    ('DRG01', 'ED0101', '1T10.', '2025-03-10 00:00:00.000', '2025-03-10 00:00:00.000', NULL),
    ('DRG01', 'ED0102', '9k5R.', '2026-10-01 00:00:00.000', '2026-10-01 00:00:00.000', NULL),
    ('DRG01', 'ED0102', '4Q1..', '2026-10-01 00:00:00.000', '2026-10-01 00:00:00.000', 'opiates positive'),
    ('DRG01', 'ED0102', '1T12.', '2026-10-01 00:00:00.000', '2026-10-01 00:00:00.000', NULL),
    ('DRG01', 'ED0103', '67I8.', '2026-10-08 00:00:00.000', '2026-10-08 00:00:00.000', NULL),
    ('DRG01', 'ED0103', '43X3.', '2026-10-08 00:00:00.000', '2026-10-08 00:00:00.000', NULL),
    ('DRG01', 'ED0103', '65F1.', '2026-10-08 00:00:00.000', '2026-10-08 00:00:00.000', NULL),
    ('DRG02', 'ED0201', '9k5..', '2025-06-01 00:00:00.000', '2025-06-01 00:00:00.000', NULL),
    ('DRG02', 'ED0202', '9k5R.', '2026-09-30 00:00:00.000', '2026-09-30 00:00:00.000', NULL),
    ('DRG02', 'ED0203', '9k5M.', '2026-10-31 00:00:00.000', '2026-10-31 00:00:00.000', NULL),
    ('DRG02', 'ED0203', '4Q1..', '2026-10-31 00:00:00.000', '2026-10-31 00:00:00.000', NULL),
    ('DRG02', 'ED0204', '9k5S.', '2026-11-01 00:00:00.000', '2026-11-01 00:00:00.000', NULL),
    ('DRG03', 'ED0301', '9k5..', '2025-07-01 00:00:00.000', '2025-07-01 00:00:00.000', NULL),
    ('DRG03', 'ED0302', '9k5R.', '2026-09-30 00:00:00.000', '2026-09-30 00:00:00.000', NULL),
    ('DRG03', 'ED0302', '4Q1..', '2026-09-30 00:00:00.000', '2026-09-30 00:00:00.000', NULL),
    ('DRG03', 'ED0303', '9k5S.', '2026-10-31 00:00:00.000', '2026-10-31 00:00:00.000', NULL),
    ('DRG03', 'ED0304', '9k5M.', '2026-11-01 00:00:00.000', '2026-11-01 00:00:00.000', NULL),
    ('DRG04', 'ED0401', '9k5..', '2025-05-01 00:00:00.000', '2025-05-01 00:00:00.000', NULL),
    ('DRG04', 'ED0402', '9k5R.', '2026-10-10 00:00:00.000', '2026-10-10 00:00:00.000', NULL),
    ('DRG04', 'ED0403', '9k5Z.', '2026-10-20 00:00:00.000', '2026-10-20 00:00:00.000', NULL),
    ('DRG05', 'ED0501', '9k5..', '2025-02-01 00:00:00.000', '2025-02-01 00:00:00.000', NULL),
    ('DRG05', 'ED0502', '9k5Z.', '2026-06-01 00:00:00.000', '2026-06-01 00:00:00.000', NULL),
    ('DRG05', 'ED0503', '9k5R.', '2026-10-05 00:00:00.000', '2026-10-05 00:00:00.000', NULL),
    ('DRG06', 'ED0601', '9k5..', '2025-04-01 00:00:00.000', '2025-04-01 00:00:00.000', NULL),
    ('DRG06', 'ED0602', '9k5R.', '2026-10-02 00:00:00.000', '2026-10-02 00:00:00.000', NULL),
    ('DRG07', 'ED0701', '9k5..', '2025-01-15 00:00:00.000', '2025-01-15 00:00:00.000', NULL),
    ('DRG07', 'ED0702', '43X2.', '2025-10-01 00:00:00.000', '2025-10-01 00:00:00.000', NULL),
    ('DRG07', 'ED0703', '4J3R.', '2025-11-05 00:00:00.000', '2025-11-05 00:00:00.000', 'viral load 850000 IU/ml'),
    ('DRG07', 'ED0704', 'A7080', '2025-11-20 00:00:00.000', '2025-11-20 00:00:00.000', NULL),
    ('DRG07', 'ED0705', '9k5R.', '2026-10-15 00:00:00.000', '2026-10-15 00:00:00.000', NULL),
    ('DRG07', 'ED0705', '9k5V.', '2026-10-15 00:00:00.000', '2026-10-15 00:00:00.000', NULL),
    ('DRG07', 'ED0705', '8H7V.', '2026-10-15 00:00:00.000', '2026-10-15 00:00:00.000', 'Hepatology clinic'),
    ('DRG07', 'ED0705', '43C3.', '2026-10-15 00:00:00.000', '2026-10-15 00:00:00.000', NULL),
    ('DRG07', 'ED0705', '38QA.', '2026-10-15 00:00:00.000', '2026-10-15 00:00:00.000', 'Christo score 12'),
    ('DRG08', 'ED0801', '9k5..', '2024-06-01 00:00:00.000', '2024-06-01 00:00:00.000', NULL),
    ('DRG08', 'ED0802', '9k5Z.', '2025-08-01 00:00:00.000', '2025-08-01 00:00:00.000', NULL),
    ('DRG08', 'ED0803', '9k5..', '2026-01-15 00:00:00.000', '2026-01-15 00:00:00.000', NULL),
    ('DRG08', 'ED0804', '9k5M.', '2026-10-20 00:00:00.000', '2026-10-20 00:00:00.000', NULL);

INSERT INTO xv_prescribeddrug (PrescriptionKey, PatientKey, BNFCode, DrugName) VALUES
    ('RXD01', 'DRG01', '0410030C0AAAAAA', 'Methadone 1mg/ml oral solution'),
    ('RXD02', 'DRG01', '0410030C0AAADAD', 'Methadone 5mg tablets'),
    ('RXD03', 'DRG02', '0407020G0AAAAAA', 'Dihydrocodeine 30mg tablets'),
    ('RXD04', 'DRG02', '0401020K0AAAHAH', 'Diazepam 2mg tablets'),
    ('RXD05', 'DRG02', '0401020K0AAAIAI', 'Diazepam 5mg tablets'),
    ('RXD06', 'DRG03', '0410030A0AAAAAA', 'Buprenorphine 8mg sublingual tablets');
INSERT INTO xv_repeatdates (PrescriptionKey, DateIssued) VALUES
    ('RXD01', '2026-08-01 10:00:00.000'),
    ('RXD02', '2026-10-01 09:00:00.000'),
    ('RXD02', '2026-10-15 09:00:00.000'),
    ('RXD03', '2026-10-05 10:00:00.000'),
    ('RXD04', '2026-09-30 10:00:00.000'),
    ('RXD05', '2026-10-31 14:00:00.000'),
    ('RXD06', '2026-10-12 10:00:00.000');


-- ============================================================================================
-- Blood-borne virus
-- ============================================================================================
-- RunBBVaudit reads every non-private patient with the register code 9k5.. and their latest hep B
-- (65F1./65F2./65F3./65F5., post-immunisation test 43hN.), hep C (43X2./43X3./4J3R./4J3S./43jC.) and HIV
-- (43C3./43C4.) entries up to the audit end; DRG07 above has hep C with a value and an HIV test.
-- BBV01 hep B doses, then the post-immunisation test (latest); HIV test after the audit end (left out)
-- BBV02 private patient on the register (left out)
INSERT INTO xv_patientsplusdeducted (PatientKey, CHINumber, Surname, Forename, DateOfBirth, SeenByClinicianCode, RegDate,
    RegisteredClinicianCode, Sex, IsPrivate, IsDeducted, DeductionDate, PostCode) VALUES
    ('BBV01', 101911119, 'Stewart', 'Paul', '1991-01-01 00:00:00.000', 'G1', '2015-01-01 00:00:00.000', 'G1', 'M', 0, 0, NULL, 'ZZ9 1AA'),
    ('BBV02', 2208841110, 'Murray', 'Jane', '1984-08-22 00:00:00.000', 'G2', '2015-01-01 00:00:00.000', 'G2', 'F', 1, 0, NULL, 'ZZ9 1AB');

INSERT INTO xv_readcodeevent (PatientKey, EncounterKey, ReadCode, StartDate, DateRecorded, ReadCodeMeaningExtension) VALUES
    ('BBV01', 'EB0101', '9k5..', '2025-04-01 00:00:00.000', '2025-04-01 00:00:00.000', NULL),
    ('BBV01', 'EB0102', '65F1.', '2025-05-01 00:00:00.000', '2025-05-01 00:00:00.000', NULL),
    ('BBV01', 'EB0103', '65F2.', '2025-06-01 00:00:00.000', '2025-06-01 00:00:00.000', NULL),
    ('BBV01', 'EB0104', '43hN.', '2025-09-01 00:00:00.000', '2025-09-01 00:00:00.000', 'anti-HBs 150 mIU/ml'),
    ('BBV01', 'EB0105', '43C4.', '2026-11-05 00:00:00.000', '2026-11-05 00:00:00.000', NULL),
    ('BBV02', 'EB0201', '9k5..', '2025-04-01 00:00:00.000', '2025-04-01 00:00:00.000', NULL),
    ('BBV02', 'EB0202', '43C3.', '2026-10-10 00:00:00.000', '2026-10-10 00:00:00.000', NULL);
