CREATE TABLE patient (
    pt_no varchar(10) PRIMARY KEY,
    patientname varchar(100) NOT NULL
);

CREATE TABLE outlet (
    ouc_code varchar(10) PRIMARY KEY,
    ouc_desc varchar(100) NOT NULL,
    is_theatre boolean NOT NULL DEFAULT false
);

CREATE TABLE doctor (
    doc_code varchar(10) PRIMARY KEY,
    doc_name varchar(100) NOT NULL
);

CREATE TABLE item (
    itc_code varchar(10) PRIMARY KEY,
    itc_desc varchar(200) NOT NULL,
    itn_rate numeric(12, 2) NOT NULL
);

-- A medicine requisition: drc_priority 'H' high, else low; stat 'IP' or 'OP'; billed 'Y' once billed.
CREATE TABLE drug_request (
    dr_slno serial PRIMARY KEY,
    pt_no varchar(10) NOT NULL REFERENCES patient,
    drd_date timestamp NOT NULL,
    ouc_code varchar(10) NOT NULL REFERENCES outlet,
    doc_code varchar(10) NOT NULL REFERENCES doctor,
    drc_priority char(1) NOT NULL DEFAULT 'L',
    stat varchar(2) NOT NULL DEFAULT 'OP',
    billed char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE drug_request_line (
    drn_slno serial PRIMARY KEY,
    dr_slno integer NOT NULL REFERENCES drug_request,
    itc_code varchar(10) NOT NULL REFERENCES item,
    drn_qty integer NOT NULL
);
