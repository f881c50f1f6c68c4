-- Seed data for a fresh database; the addresses point at the stand-ins the start command runs.
INSERT INTO users VALUES ('U1', 'Desk User');

INSERT INTO patient VALUES
    ('P1', 'Mr.', 'Arun Kumar'),
    ('P2', 'Mrs.', 'Beena Thomas'),
    ('P3', 'Mr.', 'Chandran Pillai'),
    ('P4', 'Ms.', 'Divya Menon');

INSERT INTO doctor VALUES ('D1', 'Dr. Rajesh Nair'), ('D2', 'Dr. Sheela Varghese');
INSERT INTO nursing_station VALUES ('NS1', 'Surgical Ward A'), ('NS2', 'Surgical Ward B');
INSERT INTO surgery VALUES ('SR1', 'Appendectomy'), ('SR2', 'Knee Replacement'), ('SR3', 'Cataract Surgery');

INSERT INTO insurance (ins_code, type, name, add1, add2, phno, emailid, emailreq) VALUES
    ('I1', 'I', 'Star Health Insurance', '12 Mount Road', 'Chennai', '044-1111111', 'claims@insurer.test', 'Y'),
    ('T1', 'T', 'Medi Assist TPA', '45 MG Road', 'Bengaluru', '080-2222222', 'desk@tpa.test', 'Y'),
    ('T2', 'T', 'Quiet TPA', '7 Lake View', '', '', 'noreply@quiet.test', 'N');

INSERT INTO surgery_request (req_table, slno, pt_no, ip_no, do_code, nsc_code, src_code, tbd_date, bkd_date, inc_code, tpa_code) VALUES
    ('S', 1, 'P1', 'IP1001', 'D1', 'NS1', 'SR1', '2026-12-20', '2026-12-10', 'I1', 'T1'),
    ('S', 2, 'P2', 'IP1002', 'D2', 'NS2', 'SR2', '2026-12-21', '2026-12-11', 'I1', NULL),
    ('S', 3, 'P3', 'IP1003', 'D1', 'NS1', 'SR3', '2026-12-22', '2026-12-12', 'I1', 'T2'),
    ('T', 1, 'P4', 'IP1004', 'D2', 'NS2', 'SR1', '2026-12-23', '2026-12-13', 'I1', 'T1');

INSERT INTO hospital (hospital_name, address1, address2, address3, address4, mail_server_ip, flash_mail, mail_id_pwd,
                      ssl_enable, smtp_port, web_image_path, ftp_user_name, ftp_password, ftp_image_path) VALUES
    ('City General Hospital', '1 Hospital Road', 'Kochi', '', 'Kerala', '127.0.0.1', 'insurance@hospital.test', '',
     '0', 2525, 'http://127.0.0.1:8080/PatientFiles', 'docs', 'docs-pass', 'ftp://127.0.0.1:2121');

INSERT INTO phy_file_category VALUES (1, 'SurgeryRequest', 'Y'), (2, 'ClaimForm', 'Y');
