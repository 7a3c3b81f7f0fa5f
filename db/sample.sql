-- Sample data: one hospital of a group of two, two users, three doctors, module CR and its menus.

INSERT INTO hospital VALUES ('H1', 'City General Hospital', '12 Main Road', '', 'Springfield', 'PIN 600001', 20, false);

INSERT INTO multi_hospital VALUES
    ('H1', 'City General Hospital Main Campus', '12 Main Road', NULL, 'Springfield', NULL),
    ('H2', 'City North Clinic', '4 North Street', 'Springfield', NULL, NULL);

INSERT INTO speciality VALUES ('S1', 'cardiology'), ('S2', 'general medicine');

INSERT INTO doctor VALUES
    ('D1', 'john carter', 'MBBS, MD', '9000000001', 'S1'),
    ('D2', 'mary watson', 'MBBS', '9000000002', 'S2'),
    ('D3', 'alan grant', 'MBBS, DM', '9000000003', 'S1');

-- nurse works in H1 only; admin in both hospitals and has no menu rights.
INSERT INTO users VALUES
    ('nurse', 'nurse123', 'nurse', 'aNNA sMITH', 'staff nurse', 'H1', 'D1'),
    ('admin', 'admin123', 'admin', ' ', 'administrator', 'H1', NULL);

INSERT INTO user_hospital VALUES ('nurse', 'H1'), ('admin', 'H1'), ('admin', 'H2');

INSERT INTO marked_doctor VALUES ('nurse', 'H1', 'O', 'D2'), ('nurse', 'H1', 'O', 'D1');

INSERT INTO module VALUES ('CR', 'Care Register');

INSERT INTO menu_group VALUES (1, 'Patients', 'CR'), (2, 'Reports', 'CR');

INSERT INTO menu VALUES
    (11, 1, 'Admitted Patients', '../Reports/Admitted.aspx', 0, 'R', 'MM', 'Y'),
    (12, 1, 'Lab Portal', '../Reports/LabPortal.aspx?ExtUrl=1', 0, 'R', 'MM', 'N'),
    (21, 2, 'Discharge Summary', '../Reports/Report.aspx', 5, 'R', 'MM', 'N'),
    (22, 2, 'Census', '../Reports/Census.aspx', 7, 'R', '', 'N');

INSERT INTO menu_right VALUES ('nurse', 'H1', 11), ('nurse', 'H1', 12), ('nurse', 'H1', 21), ('nurse', 'H1', 22);
