-- Test data: user U1 of HoCode H1 may use groups G1 and G2 in module RAD; H1's radiology outlet
-- is O1. Dates are relative to today.
TRUNCATE patient, procedure_group, procedure, bill, bill_line, rad_result, rad_delivery, rad_ho_parameter,
    rad_outlet_parameter, user_procedure_group, user_menu RESTART IDENTITY CASCADE;
INSERT INTO procedure_group VALUES ('G1', 'CT SCAN'), ('G2', 'X RAY'), ('G3', 'MRI');
INSERT INTO procedure VALUES ('P1', 'CT Head', 'G1'), ('P2', 'Chest X-Ray', 'G2'), ('P3', 'MRI Brain', 'G3');
INSERT INTO patient VALUES ('PT1', 'Asha Rao', 'VI', 'N', 'asha@example.com'), ('PT2', 'Ravi Kumar', 'VV', 'Y', NULL);
INSERT INTO bill VALUES
    ('B1', current_date + time '09:00', 'PT1', 'H1', 'O1', NULL),
    ('B2', current_date - 1 + time '10:00', 'PT2', 'H1', 'O1', 'IP0001'),
    ('B3', current_date + time '11:00', 'PT1', 'H1', 'O1', NULL),
    ('B4', current_date + time '12:00', 'PT1', 'H1', 'O2', NULL),
    ('B5', current_date - 10 + time '08:00', 'PT2', 'H1', 'O1', NULL);
INSERT INTO bill_line VALUES
    ('S1', 1, 'B1', 'P1', 'N', 'OP', '9800000001'),
    ('S1', 2, 'B1', 'P2', 'N', 'OP', '9800000001'),
    ('S2', 1, 'B2', 'P2', 'Y', 'IP', '9800000002'),
    ('S3', 1, 'B3', 'P3', 'N', 'OP', NULL),
    ('S4', 1, 'B4', 'P1', 'N', 'OP', NULL),
    ('S5', 1, 'B5', 'P1', 'N', 'OP', NULL);
INSERT INTO rad_result (bmc_slno, bmc_cnt, tsc_pdcodesub, resulttest, src_radorderno, scan_entered, scan_checked, scan_printed, scan_entrydate) VALUES
    ('S1', 1, 'P1A', 'CT Head Plain', 'RO1', 'Y', 'Y', 'N', current_date + time '09:30'),
    ('S1', 2, 'P2A', 'Chest PA View', 'RO2', 'Y', 'P', 'N', current_date + time '09:40'),
    ('S2', 1, 'P2A', 'Chest AP View', 'RO3', 'Y', 'Y', 'N', current_date + time '08:00'),
    ('S3', 1, 'P3A', 'MRI Brain Plain', 'RO4', 'Y', 'Y', 'N', current_date),
    ('S4', 1, 'P1A', 'CT Head Other Outlet', 'RO5', 'Y', 'Y', 'N', current_date),
    ('S5', 1, 'P1A', 'CT Head Old', 'RO6', 'Y', 'Y', 'N', current_date);
INSERT INTO rad_ho_parameter VALUES ('H1', 3, 'O1');
INSERT INTO rad_outlet_parameter VALUES ('H1', 'O1', 'N', 'Y');
INSERT INTO user_procedure_group VALUES ('U1', 'RAD', 'G1'), ('U1', 'RAD', 'G2');
