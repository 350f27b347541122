-- The Bed Shift page's database (PostgreSQL).
CREATE TABLE ip_param (
    ho_code varchar(10) PRIMARY KEY,
    ipc_fullrent_firstoccuppt char(1) NOT NULL DEFAULT 'N',
    ipc_roomallotslip char(1) NOT NULL DEFAULT 'N',
    ipn_gracehours integer NOT NULL DEFAULT 24
);

CREATE TABLE nursing_station (
    ns_code varchar(10) PRIMARY KEY,
    ns_name varchar(60) NOT NULL,
    ho_code varchar(10) NOT NULL REFERENCES ip_param
);

CREATE TABLE room_category (
    rc_code varchar(10) PRIMARY KEY,
    rmc_desc varchar(60) NOT NULL,
    ho_code varchar(10) NOT NULL REFERENCES ip_param
);

CREATE TABLE room_type (
    rt_code varchar(10) PRIMARY KEY,
    rt_desc varchar(60) NOT NULL,
    rc_code varchar(10) NOT NULL REFERENCES room_category,
    ho_code varchar(10) NOT NULL REFERENCES ip_param
);

CREATE TABLE bed (
    bd_code varchar(10) PRIMARY KEY,
    bed_no varchar(20) NOT NULL,
    rc_code varchar(10) NOT NULL REFERENCES room_category,
    ns_code varchar(10) NOT NULL REFERENCES nursing_station,
    bdc_sharedbed char(1) NOT NULL DEFAULT 'N',
    ho_code varchar(10) NOT NULL REFERENCES ip_param
);

CREATE TABLE patient (
    pt_no varchar(10) PRIMARY KEY,
    ptc_title varchar(10) NOT NULL,
    ptc_ptname varchar(100) NOT NULL,
    ptc_sex char(1) NOT NULL,
    ptd_dob date NOT NULL
);

CREATE TABLE admission (
    ip_no varchar(12) PRIMARY KEY,
    pt_no varchar(10) NOT NULL REFERENCES patient,
    admit_date timestamp NOT NULL,
    doctor_name varchar(100) NOT NULL,
    discharge_date timestamp,
    ho_code varchar(10) NOT NULL REFERENCES ip_param
);

-- One row per bed an admission holds, for the patient (P) or a bystander (B); held while
-- rmd_releasedate is empty.
CREATE TABLE room_allocation (
    rm_slno serial PRIMARY KEY,
    ip_no varchar(12) NOT NULL REFERENCES admission,
    pt_no varchar(10) NOT NULL REFERENCES patient,
    bd_code varchar(10) NOT NULL REFERENCES bed,
    rt_code varchar(10) NOT NULL REFERENCES room_type,
    rc_code varchar(10) NOT NULL REFERENCES room_category,
    nursing_station varchar(60),
    rmc_occupby char(1) NOT NULL CHECK (rmc_occupby IN ('P', 'B')),
    rmd_occupdate timestamp NOT NULL,
    rmd_releasedate timestamp,
    shared_from_bed varchar(10),
    rmc_sharerent char(1),
    sharedto_status char(1),
    sharedfrom_status char(1),
    fullrent_firstoccuppt char(1),
    pdc_slno varchar(20),
    page_from varchar(20),
    user_code varchar(20) NOT NULL,
    ho_code varchar(10) NOT NULL REFERENCES ip_param,
    ins_module varchar(20),
    upd_module varchar(20),
    upd_user varchar(20)
);
