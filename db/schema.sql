-- The tables the Doctor Leave page reads and writes (PostgreSQL).
CREATE TABLE consulting_session (
    cs_code  varchar(10) PRIMARY KEY,
    csc_desc varchar(50) NOT NULL
);

CREATE TABLE doctor (
    do_code            varchar(10) PRIMARY KEY,
    doc_name           varchar(100) NOT NULL,
    doc_mhcode         varchar(10) NOT NULL,
    doc_active         char(1) NOT NULL DEFAULT 'Y',
    doc_notinappoiment char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE doctor_leave (
    do_code     varchar(10) NOT NULL REFERENCES doctor,
    cs_code     varchar(10) NOT NULL REFERENCES consulting_session,
    doc_mhcode  varchar(10) NOT NULL,
    do_date     date NOT NULL,
    doc_remarks varchar(100),
    us_code     varchar(20),
    PRIMARY KEY (do_code, cs_code, doc_mhcode, do_date)
);

CREATE TABLE hospital_settings (
    hs_centralhospital char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE appointment_booking (
    apbk_doccode     varchar(10) NOT NULL REFERENCES doctor,
    apbk_sessioncode varchar(10) NOT NULL REFERENCES consulting_session,
    apbk_mhcode      varchar(10) NOT NULL,
    apbk_appdate     date NOT NULL,
    apptype          char(1) NOT NULL,
    apbk_appcancel   char(1) NOT NULL DEFAULT 'N'
);
