-- The Care Desk database: the tables the Pending Procedure page reads and writes, and a small sample.
CREATE TABLE department (dp_code varchar(10) PRIMARY KEY, dp_name varchar(60) NOT NULL);
CREATE TABLE app_user (us_code varchar(20) PRIMARY KEY, us_name varchar(60) NOT NULL, dp_code varchar(10) REFERENCES department);
CREATE TABLE doctor (do_code varchar(10) PRIMARY KEY, doc_name varchar(60) NOT NULL);
CREATE TABLE patient (pt_no varchar(10) PRIMARY KEY, ptc_ptname varchar(60), ptc_sex char(1),
    ptn_yearage int NOT NULL DEFAULT 0, ptn_monthage int NOT NULL DEFAULT 0, ptn_dayage int NOT NULL DEFAULT 0);
CREATE TABLE procedure_master (pd_code varchar(10) PRIMARY KEY, pdc_desc varchar(100) NOT NULL, dp_code varchar(10) NOT NULL REFERENCES department);
-- A bill of a patient's visit (bmc_module OP or IP) and the procedures billed on it.
CREATE TABLE bill (bmc_slno int PRIMARY KEY, bmc_date timestamp NOT NULL, pt_no varchar(10) NOT NULL REFERENCES patient,
    do_code varchar(10) NOT NULL REFERENCES doctor, bmc_module varchar(2) NOT NULL);
-- bmc_nursmarked: when the nurse marked the procedure done (NULL while it is pending), with her remark and user code.
CREATE TABLE bill_procedure (bmc_slno int NOT NULL REFERENCES bill, pd_code varchar(10) NOT NULL REFERENCES procedure_master,
    remarks varchar(1000), bmc_nursmarked timestamp, bmc_nursremark varchar(1000), bmc_nursuser varchar(20), PRIMARY KEY (bmc_slno, pd_code));

INSERT INTO department VALUES ('DRS', 'Dressing Room'), ('PRC', 'Procedure Room');
INSERT INTO app_user VALUES ('NURSE1', 'Asha Thomas', 'DRS'), ('NURSE2', 'Beena Joseph', 'PRC');
INSERT INTO doctor VALUES ('D001', 'Meera Nair'), ('D002', 'Arun Rao'), ('D003', 'Suresh Menon');
INSERT INTO patient VALUES ('OP00000012', 'ANITA SHARMA', 'F', 30, 2, 0), ('OP00000015', 'RAVI KUMAR', 'M', 45, 0, 0),
    ('IP00000003', 'JOSEPH MATHEW', 'M', 60, 0, 12), ('OP00000020', 'BABY LATHA', 'F', 0, 8, 3);
INSERT INTO procedure_master VALUES ('P001', 'Wound Dressing', 'DRS'), ('P002', 'Suture Removal', 'DRS'), ('P003', 'IM Injection', 'DRS'),
    ('P101', 'ECG', 'PRC'), ('P102', 'Nebulization', 'PRC'), ('P103', 'Urinary Catheterization', 'PRC');
INSERT INTO bill VALUES (1, '2026-12-01 09:15:00', 'OP00000012', 'D001', 'OP'), (2, '2026-12-03 14:30:00', 'OP00000015', 'D002', 'OP'),
    (3, '2026-12-05 10:00:00', 'IP00000003', 'D003', 'IP'), (4, '2026-12-02 11:00:00', 'OP00000015', 'D001', 'OP'),
    (5, '2026-12-06 08:45:00', 'IP00000003', 'D002', 'IP'), (6, '2026-12-04 16:20:00', 'OP00000020', 'D003', 'OP');
INSERT INTO bill_procedure VALUES
    (1, 'P001', 'Daily dressing, left foot', NULL, NULL, NULL), (1, 'P002', 'Remove if wound <2 cm & dry', NULL, NULL, NULL),
    (2, 'P003', 'Inj. Diclofenac 75 mg', '2026-12-03 15:00:05', 'Given, right gluteal', 'NURSE1'), (2, 'P001', NULL, NULL, NULL, NULL),
    (3, 'P002', 'Remove alternate sutures', NULL, NULL, NULL),
    (4, 'P101', NULL, NULL, NULL, NULL), (4, 'P102', 'Salbutamol', '2026-12-02 11:30:00', 'Done', 'NURSE2'),
    (5, 'P103', NULL, NULL, NULL, NULL),
    (6, 'P003', 'Inj. TT', '2026-12-04 16:45:10', 'Given', 'NURSE1');
