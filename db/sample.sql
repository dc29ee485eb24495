-- Sample data for the start and the tests; dates count back from today.
INSERT INTO hospital VALUES ('H1', 2, 3);

INSERT INTO store VALUES
    ('ST01', 'H1', 'CENTRAL MEDICAL STORE', 'Y'),
    ('ST02', 'H1', 'CENTRAL SURGICAL STORE', 'Y'),
    ('ST03', 'H1', 'WARD PHARMACY', 'N');

INSERT INTO supplier VALUES ('SU01', 'MEDILINE DISTRIBUTORS'), ('SU02', 'CARE PHARMA AGENCIES');

INSERT INTO users VALUES ('U01', 'Anil Kumar'), ('U02', 'Beena Thomas');

-- U01 may pick the store on the PO approval screen; U02 has another right only.
INSERT INTO user_menu VALUES
    ('H1', 'U01', 'PS', 'S', '', 'ALLOW_STORE_SELECTION_POAPPROVAL'),
    ('H1', 'U02', 'PS', 'S', '', 'PO_APPROVAL');

INSERT INTO tax VALUES ('T05', 'GST 5%'), ('T12', 'GST 12%');

INSERT INTO item VALUES
    ('IT01', 'PARACETAMOL 500MG TAB', 'PCM500', 'STRIP', 'STRIP'),
    ('IT02', 'AMOXICILLIN 250MG CAP', 'AMX250', 'STRIP', 'STRIP'),
    ('IT03', 'SURGICAL GLOVES 7.5', 'GLV75', 'PAIR', 'PAIR');

INSERT INTO po (poc_slno, ho_code, po_no, pod_date, st_code, su_code, usc_code, poc_ordertype, poc_repname, poc_delivery, pod_validupto, poc_remark, pon_amount, poc_status, po_appr_usr, poc_appremark, pod_apprdate) VALUES
    (1, 'H1', 'PO/24/001', current_date - 2, 'ST01', 'SU01', 'U02', 'Regular', 'Rajesh', 'Immediate', current_date + 28, NULL, 1234.5678, 'B', NULL, NULL, NULL),
    (2, 'H1', 'PO/24/002', current_date - 5, 'ST02', 'SU02', 'U02', 'Urgent', 'Suresh', 'Within 3 days', current_date + 25, 'Deliver before the month end', 655.2000, 'B', NULL, NULL, NULL),
    (3, 'H1', 'PO/24/003', current_date - 10, 'ST01', 'SU02', 'U01', 'Regular', 'Suresh', 'Within 7 days', current_date + 20, NULL, 420.0000, 'B', NULL, NULL, NULL),
    (4, 'H1', 'PO/24/004', current_date - 3, 'ST01', 'SU01', 'U02', 'Regular', 'Rajesh', 'Immediate', current_date + 27, NULL, 99.0000, 'A', 'U01', 'Approved by phone', current_date - 2),
    (5, 'H1', 'PO/24/005', current_date - 45, 'ST02', 'SU01', 'U02', 'Regular', 'Rajesh', 'Immediate', current_date - 15, NULL, 310.0000, 'B', NULL, NULL, NULL);

INSERT INTO po_detail VALUES
    (1, 1, 'IT01', 100, 10, 8.4567, 12.5, 5, 42.2835, 'T05', 40.1693, 843.5529),
    (1, 2, 'IT02', 50, 0, 7.5, 10, 0, 0, 'T12', 45, 391.0149),
    (2, 1, 'IT03', 120, 0, 5.2, 8, 0, 0, 'T12', 74.88, 655.2),
    (3, 1, 'IT01', 50, 5, 8, 12.5, 0, 0, 'T05', 20, 420),
    (4, 1, 'IT02', 12, 0, 7.5, 10, 0, 0, 'T12', 9, 99),
    (5, 1, 'IT03', 60, 0, 5.1667, 8, 0, 0, 'T12', 0, 310);

INSERT INTO purchase_receipt VALUES
    ('GRN/101', 'B-5501', current_date - 90, 'SU01', 'IT01', 'PB1001', 8.1, 200, 20),
    ('GRN/102', 'B-5522', current_date - 60, 'SU02', 'IT01', 'PB1002', 8.25, 150, 0),
    ('GRN/103', 'B-5563', current_date - 30, 'SU01', 'IT01', 'PB1003', 8.3333, 100, 10),
    ('GRN/104', 'B-5590', current_date - 7, 'SU01', 'IT01', 'PB1004', 8.4567, 120, 12),
    ('GRN/105', 'B-5591', current_date - 7, 'SU02', 'IT02', 'AX2001', 7.5, 60, 0);
