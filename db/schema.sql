-- Tables of the insurance desk's surgery request page (PostgreSQL).
CREATE TABLE users (
    usc_code  varchar(20) PRIMARY KEY,
    usc_name  varchar(100) NOT NULL
);

CREATE TABLE patient (
    pt_no        varchar(20) PRIMARY KEY,
    saldesc      varchar(10),
    patientname  varchar(100) NOT NULL
);

CREATE TABLE doctor (
    do_code   varchar(20) PRIMARY KEY,
    doc_name  varchar(100) NOT NULL
);

CREATE TABLE nursing_station (
    nsc_code  varchar(20) PRIMARY KEY,
    nsc_desc  varchar(100) NOT NULL
);

CREATE TABLE surgery (
    src_code  varchar(20) PRIMARY KEY,
    src_desc  varchar(200) NOT NULL
);

-- Insurers (type I) and TPAs (type T).
CREATE TABLE insurance (
    ins_code  varchar(20) PRIMARY KEY,
    type      char(1) NOT NULL CHECK (type IN ('I', 'T')),
    name      varchar(200) NOT NULL,
    add1      varchar(200) NOT NULL DEFAULT '',
    add2      varchar(200) NOT NULL DEFAULT '',
    phno      varchar(50) NOT NULL DEFAULT '',
    emailid   varchar(200) NOT NULL DEFAULT '',
    emailreq  char(1) NOT NULL DEFAULT 'Y'
);

-- Surgery requests of both kinds: S, and T (request type R).
CREATE TABLE surgery_request (
    req_table  char(1) NOT NULL CHECK (req_table IN ('S', 'T')),
    slno       integer NOT NULL,
    pt_no      varchar(20) NOT NULL REFERENCES patient,
    ip_no      varchar(20) NOT NULL DEFAULT '',
    do_code    varchar(20) NOT NULL REFERENCES doctor,
    nsc_code   varchar(20) NOT NULL REFERENCES nursing_station,
    src_code   varchar(20) NOT NULL REFERENCES surgery,
    tbd_date   date NOT NULL,
    bkd_date   date NOT NULL,
    inc_code   varchar(20) REFERENCES insurance,
    tpa_code   varchar(20) REFERENCES insurance,
    status     char(1) NOT NULL DEFAULT 'P',
    sent_date  timestamp,
    remarks    varchar(500),
    sent_by    varchar(20) REFERENCES users,
    sfilepath  varchar(300),
    afilepath  varchar(300),
    PRIMARY KEY (req_table, slno)
);

-- Queries asked (ASK) and replied (REP) on a request.
CREATE TABLE query_log (
    id          serial PRIMARY KEY,
    req_table   char(1) NOT NULL,
    slno        integer NOT NULL,
    type        varchar(10) NOT NULL,
    query_type  char(1) NOT NULL DEFAULT 'I',
    ask_to      char(1) NOT NULL DEFAULT 'I',
    query       varchar(500) NOT NULL,
    filepath    varchar(300),
    user_code   varchar(20) REFERENCES users,
    qdatetime   timestamp NOT NULL DEFAULT now(),
    do_code     varchar(20),
    pt_no       varchar(20),
    claim_file  varchar(300),
    ip_type     varchar(5),
    ip_no       varchar(20),
    module      varchar(20),
    FOREIGN KEY (req_table, slno) REFERENCES surgery_request
);

CREATE TABLE hospital (
    hospital_name     varchar(200) NOT NULL,
    address1          varchar(200) NOT NULL DEFAULT '',
    address2          varchar(200) NOT NULL DEFAULT '',
    address3          varchar(200) NOT NULL DEFAULT '',
    address4          varchar(200) NOT NULL DEFAULT '',
    mail_server_ip    varchar(100) NOT NULL DEFAULT '',
    flash_mail        varchar(200) NOT NULL DEFAULT '',
    mail_id_pwd       varchar(100) NOT NULL DEFAULT '',
    ssl_enable        varchar(1) NOT NULL DEFAULT '0',
    smtp_port         integer NOT NULL DEFAULT 25,
    web_image_path    varchar(300),
    ftp_user_name     varchar(100),
    ftp_password      varchar(100),
    ftp_image_path    varchar(300)
);

CREATE TABLE phy_file_category (
    slno    integer PRIMARY KEY,
    name    varchar(100) NOT NULL,
    active  char(1) NOT NULL DEFAULT 'Y'
);
