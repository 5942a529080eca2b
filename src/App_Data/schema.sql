-- Tables of the death entry page. Running it again leaves existing tables and rows as they are.

-- Tables kept by other parts of the hospital program (sample rows: stubs/sample-data.sql).
CREATE TABLE IF NOT EXISTS salutation (
    sa_code varchar(10) PRIMARY KEY,
    sac_alias varchar(20) NOT NULL
);
CREATE TABLE IF NOT EXISTS patient (
    pt_no varchar(20) PRIMARY KEY,
    sa_code varchar(10) REFERENCES salutation,
    ptc_ptname varchar(100) NOT NULL,
    ptc_loadd1 varchar(100),
    ptc_loadd2 varchar(100),
    ptc_loadd3 varchar(100),
    ptc_loadd4 varchar(100),
    ptc_sex char(1),
    ptn_yearage integer,
    ptn_monthage integer,
    ptn_dayage integer
);
CREATE TABLE IF NOT EXISTS doctor (
    do_code varchar(10) PRIMARY KEY,
    doc_name varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS nursing_station (
    ns_code varchar(10) PRIMARY KEY,
    nsc_desc varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS bed (
    bd_code varchar(10) PRIMARY KEY,
    bdc_no varchar(20) NOT NULL,
    ns_code varchar(10) REFERENCES nursing_station
);
-- An admission is open until ipd_discharge is set.
CREATE TABLE IF NOT EXISTS ip_admission (
    ip_no varchar(20) PRIMARY KEY,
    pt_no varchar(20) NOT NULL REFERENCES patient,
    ipd_date timestamp NOT NULL,
    ipd_discharge timestamp,
    bd_code varchar(10) REFERENCES bed,
    do_code varchar(10) REFERENCES doctor
);
CREATE TABLE IF NOT EXISTS visit (
    vsc_slno varchar(20) PRIMARY KEY,
    pt_no varchar(20) NOT NULL REFERENCES patient,
    vsd_date timestamp NOT NULL
);
CREATE TABLE IF NOT EXISTS icd_code (
    ic_code varchar(20) PRIMARY KEY,
    icc_desc varchar(200) NOT NULL,
    icc_version varchar(10) NOT NULL
);
-- A row with a description blocks the patient's entries.
CREATE TABLE IF NOT EXISTS patient_message (
    pt_no varchar(20) NOT NULL REFERENCES patient,
    descr varchar(200)
);
CREATE TABLE IF NOT EXISTS user_menu (
    mh_code varchar(10) NOT NULL,
    us_code varchar(20) NOT NULL,
    module varchar(10) NOT NULL,
    cmenu_uniqueid varchar(50) NOT NULL,
    PRIMARY KEY (mh_code, us_code, module, cmenu_uniqueid)
);

-- The page's own tables and settings.
CREATE TABLE IF NOT EXISTS relation (
    re_code varchar(10) PRIMARY KEY,
    rec_desc varchar(50) NOT NULL
);
-- Y or N: whether the field must be filled.
CREATE TABLE IF NOT EXISTS mandatory_field (
    mf_field varchar(50) PRIMARY KEY,
    mf_mandatory char(1) NOT NULL
);
-- One row a death entry. dr_no is the hospital's register number, drc_regno the one typed in.
CREATE TABLE IF NOT EXISTS death_register (
    dr_slno serial PRIMARY KEY,
    dr_no integer NOT NULL,
    drc_mhcode varchar(10),
    pt_no varchar(20) NOT NULL,
    sa_code varchar(10),
    ptc_ptname varchar(100),
    ptc_loadd1 varchar(100),
    ptc_loadd2 varchar(100),
    ptc_loadd3 varchar(100),
    ptc_loadd4 varchar(100),
    drc_sex char(1),
    ptn_yearage varchar(5),
    ptn_monthage varchar(5),
    ptn_dayage varchar(5),
    drd_date date NOT NULL,
    drd_admn timestamp,
    drd_death timestamp NOT NULL,
    drd_reportdt date,
    re_code varchar(10),
    drc_relative varchar(100),
    bd_code varchar(10),
    drc_addocode varchar(10),
    drc_decdocode varchar(10),
    drc_type varchar(200),
    drc_braughtdead char(1),
    drc_mlc char(1),
    ipop char(1),
    ip_no varchar(20),
    vsc_slno varchar(20),
    us_code varchar(20),
    drc_regno varchar(25)
);
-- The causes of a death entry in their listed order.
CREATE TABLE IF NOT EXISTS death_reason (
    dr_slno integer NOT NULL REFERENCES death_register ON DELETE CASCADE,
    drr_order integer NOT NULL,
    ic_code varchar(20),
    old_ic_code varchar(20),
    drr_level varchar(2),
    drr_type varchar(2),
    icc_version varchar(10),
    PRIMARY KEY (dr_slno, drr_order)
);

INSERT INTO relation (re_code, rec_desc) VALUES
    ('1', 'Father'), ('2', 'Mother'), ('3', 'Husband'), ('4', 'Wife'), ('5', 'Son'), ('6', 'Daughter'),
    ('7', 'Brother'), ('8', 'Sister'), ('9', 'Other')
ON CONFLICT DO NOTHING;
INSERT INTO mandatory_field (mf_field, mf_mandatory) VALUES ('drd_reportdt', 'Y') ON CONFLICT DO NOTHING;
