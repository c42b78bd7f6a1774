-- Sample rows standing in for the rest of the hospital program, which records requisitions.
INSERT INTO patient VALUES ('0000001234', 'Asha Menon'), ('0000005678', 'Ravi Kumar');

INSERT INTO outlet VALUES ('OT1', 'Main Theatre', true), ('OT2', 'Cardiac Theatre', true), ('PH1', 'Ward Pharmacy', false);

INSERT INTO doctor VALUES ('D01', 'Dr. Nair'), ('D02', 'Dr. Thomas');

INSERT INTO item VALUES ('M01', 'Paracetamol 500mg', 1.50), ('M02', 'Ceftriaxone 1g', 45.00),
    ('M03', 'Ondansetron 4mg', 12.00), ('M04', 'Normal Saline 500ml', 30.00);

-- Their dr_slno: 1 to 4, in this order.
INSERT INTO drug_request (pt_no, drd_date, ouc_code, doc_code, drc_priority, stat, billed) VALUES
    ('0000001234', '2026-11-02 09:15', 'OT1', 'D01', 'H', 'IP', 'Y'),
    ('0000001234', '2026-11-03 14:40', 'PH1', 'D02', 'L', 'IP', 'N'),
    ('0000001234', '2026-11-04 08:05', 'OT2', 'D02', 'L', 'IP', 'N'),
    ('0000005678', '2026-11-05 11:30', 'OT1', 'D01', 'L', 'OP', 'N');

INSERT INTO drug_request_line (dr_slno, itc_code, drn_qty) VALUES
    (1, 'M01', 10), (1, 'M02', 2),
    (2, 'M04', 3), (2, 'M01', 6),
    (3, 'M03', 4), (3, 'M04', 2), (3, 'M02', 1),
    (4, 'M01', 8), (4, 'M03', 2);
