-- The tables that the Care Desk master page and the login read.

CREATE TABLE hospital (
    ho_code varchar(10) PRIMARY KEY,
    ho_name varchar(100) NOT NULL,
    ho_add1 varchar(100) NOT NULL DEFAULT '',
    ho_add2 varchar(100) NOT NULL DEFAULT '',
    ho_add3 varchar(100) NOT NULL DEFAULT '',
    ho_add4 varchar(100) NOT NULL DEFAULT '',
    login_validity_interval integer NOT NULL DEFAULT 0,
    central_hospital boolean NOT NULL DEFAULT false
);

-- The hospitals of a group.
CREATE TABLE multi_hospital (
    mh_code varchar(10) PRIMARY KEY,
    mh_name varchar(100) NOT NULL,
    mh_add1 varchar(100),
    mh_add2 varchar(100),
    mh_add3 varchar(100),
    mh_add4 varchar(100)
);

CREATE TABLE speciality (
    sp_code varchar(10) PRIMARY KEY,
    sp_name varchar(100) NOT NULL
);

CREATE TABLE doctor (
    docode varchar(10) PRIMARY KEY,
    doc_name varchar(100) NOT NULL,
    doc_qualification varchar(100) NOT NULL DEFAULT '',
    doc_mobile varchar(20) NOT NULL DEFAULT '',
    sp_code varchar(10) REFERENCES speciality
);

CREATE TABLE users (
    user_code varchar(20) PRIMARY KEY,
    password varchar(50) NOT NULL,
    user_name varchar(50) NOT NULL,
    real_name varchar(100) NOT NULL DEFAULT '',
    designation varchar(50) NOT NULL DEFAULT '',
    ho_code varchar(10) NOT NULL REFERENCES multi_hospital,
    docode varchar(10) REFERENCES doctor
);

-- The hospitals a user works in.
CREATE TABLE user_hospital (
    user_code varchar(20) REFERENCES users,
    mh_code varchar(10) REFERENCES multi_hospital,
    PRIMARY KEY (user_code, mh_code)
);

-- The doctors a user marked in a hospital, by mark type.
CREATE TABLE marked_doctor (
    user_code varchar(20) REFERENCES users,
    ho_code varchar(10) REFERENCES multi_hospital,
    mark_type varchar(1),
    docode varchar(10) REFERENCES doctor,
    PRIMARY KEY (user_code, ho_code, mark_type, docode)
);

CREATE TABLE module (
    modl_code varchar(10) PRIMARY KEY,
    modl_name varchar(100) NOT NULL
);

CREATE TABLE menu_group (
    group_id integer PRIMARY KEY,
    group_name varchar(100) NOT NULL,
    modl_code varchar(10) NOT NULL REFERENCES module
);

-- menu_type R: report menu; menu_area MM: the left main menu; tool_button Y: also in the toolbar.
CREATE TABLE menu (
    menu_id integer PRIMARY KEY,
    group_id integer NOT NULL REFERENCES menu_group,
    menu_name varchar(100) NOT NULL,
    menu_url varchar(500) NOT NULL,
    report_code integer NOT NULL DEFAULT 0,
    menu_type varchar(1) NOT NULL DEFAULT 'R',
    menu_area varchar(5) NOT NULL DEFAULT '',
    tool_button varchar(1)
);

-- The menus a user has rights to in a hospital.
CREATE TABLE menu_right (
    user_code varchar(20) REFERENCES users,
    ho_code varchar(10) REFERENCES multi_hospital,
    menu_id integer REFERENCES menu,
    PRIMARY KEY (user_code, ho_code, menu_id)
);
