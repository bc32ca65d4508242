-- Schema of the Sample Receipt / Reject screen, with the master data the page needs to open.
-- Collected samples come from the sample collection screen, outside this repository.
DROP SCHEMA IF EXISTS public CASCADE;
CREATE SCHEMA public;

CREATE TABLE multihospital (
    mh_code varchar(10) PRIMARY KEY,
    mhc_desc varchar(100) NOT NULL,
    mhc_alias varchar(20),
    mhc_active char(1) NOT NULL DEFAULT 'Y',
    mhc_central char(1) NOT NULL DEFAULT 'N',
    mhc_sampleacceptauth char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE lab (
    lb_code varchar(10) PRIMARY KEY,
    lb_hocode varchar(10) NOT NULL REFERENCES multihospital,
    lbc_desc varchar(100) NOT NULL
);

CREATE TABLE labparameter (
    lp_hocode varchar(10) NOT NULL REFERENCES multihospital,
    lp_lbcode varchar(10) NOT NULL REFERENCES lab,
    lpc_screquired char(1) NOT NULL DEFAULT 'Y',
    lpc_worklistrequired char(1) NOT NULL DEFAULT 'Y',
    lpc_barcodeqtyfromprogroup char(1) NOT NULL DEFAULT 'N',
    lpc_showcancelreason char(1) NOT NULL DEFAULT 'N',
    lpc_enablesrvcenosearch char(1) NOT NULL DEFAULT 'Y',
    lpc_groupwiseview char(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (lp_hocode, lp_lbcode)
);

CREATE TABLE users (
    us_code varchar(10) PRIMARY KEY,
    usc_name varchar(50) NOT NULL UNIQUE,
    usc_password varchar(100) NOT NULL,
    usc_active char(1) NOT NULL DEFAULT 'Y',
    us_hocode varchar(10) NOT NULL REFERENCES multihospital,
    us_lbcode varchar(10) NOT NULL REFERENCES lab,
    us_outletcode varchar(10) NOT NULL
);

-- The rights (menu unique ids) a user holds in a module of a hospital.
CREATE TABLE cmenu_rights (
    cmenu_hocode varchar(10) NOT NULL,
    cmenu_uscode varchar(10) NOT NULL REFERENCES users,
    cmenu_module varchar(10) NOT NULL,
    cmenu_uniqueid varchar(50) NOT NULL,
    PRIMARY KEY (cmenu_hocode, cmenu_uscode, cmenu_module, cmenu_uniqueid)
);

CREATE TABLE procgroup (
    pg_code varchar(10) PRIMARY KEY,
    pgc_desc varchar(100) NOT NULL,
    pgc_alias varchar(20) NOT NULL,
    pgn_defabarcodeqty integer NOT NULL DEFAULT 1
);

CREATE TABLE sampletype (
    sm_code varchar(10) PRIMARY KEY,
    smc_desc varchar(100) NOT NULL
);

CREATE TABLE procedure (
    pd_code varchar(10) PRIMARY KEY,
    pdc_desc varchar(100) NOT NULL,
    pdc_alias varchar(20) NOT NULL,
    pg_code varchar(10) NOT NULL REFERENCES procgroup,
    sm_code varchar(10) REFERENCES sampletype,
    pdc_barcodechar varchar(5)
);

CREATE TABLE workgroup (
    wg_code varchar(10) PRIMARY KEY,
    wgc_desc varchar(100) NOT NULL,
    wgc_startchar varchar(5) NOT NULL,
    wgn_lastno integer NOT NULL DEFAULT 0,
    wg_lbcode varchar(10) NOT NULL REFERENCES lab
);

CREATE TABLE workgroupproc (
    wg_code varchar(10) NOT NULL REFERENCES workgroup,
    pd_code varchar(10) NOT NULL REFERENCES procedure,
    PRIMARY KEY (wg_code, pd_code)
);

CREATE TABLE reason (
    rs_code varchar(10) PRIMARY KEY,
    rsc_desc varchar(100) NOT NULL
);

CREATE TABLE patient (
    pt_no varchar(15) PRIMARY KEY,
    ptc_prefix varchar(10),
    ptc_name varchar(100) NOT NULL,
    ptc_sex char(1),
    ptn_yearage integer NOT NULL DEFAULT 0,
    ptn_monthage integer NOT NULL DEFAULT 0,
    ptn_dayage integer NOT NULL DEFAULT 0,
    ptc_servno varchar(20)
);

CREATE TABLE bill (
    bmc_slno varchar(15) PRIMARY KEY,
    bm_no varchar(10) NOT NULL,
    bmd_date timestamp NOT NULL DEFAULT now(),
    pt_no varchar(15) NOT NULL REFERENCES patient,
    bmc_ipop char(1) NOT NULL DEFAULT 'O',
    bmc_cacr char(1) NOT NULL DEFAULT 'C',
    bmc_docname varchar(100)
);

-- One row a test of a bill line (bmc_cnt): its main procedure, the sub test, its collected sample and what the lab did with it.
CREATE TABLE samplecollection (
    bmc_slno varchar(15) NOT NULL REFERENCES bill,
    bmc_cnt integer NOT NULL,
    pd_code varchar(10) NOT NULL REFERENCES procedure,
    smc_tscpdcode varchar(10) NOT NULL REFERENCES procedure,
    tsc_frmhcode varchar(10) NOT NULL REFERENCES multihospital,
    tsc_lbcode varchar(10) NOT NULL REFERENCES lab,
    smc_slno varchar(20),
    smc_date timestamp,
    smc_marked char(1) NOT NULL DEFAULT 'Y',
    smc_accepted char(1) NOT NULL DEFAULT 'N',
    smc_acceptedby varchar(10),
    smc_accepteddate timestamp,
    tsc_wgcode varchar(10) REFERENCES workgroup,
    tsc_worklistno varchar(20),
    tsc_entered char(1) NOT NULL DEFAULT 'N',
    smc_rejected char(1) NOT NULL DEFAULT 'N',
    smc_rejreason varchar(250),
    smc_informedto varchar(100),
    smc_actionrequired varchar(250),
    smc_rejectedby varchar(10),
    smc_rejecteddate timestamp,
    PRIMARY KEY (bmc_slno, bmc_cnt, smc_tscpdcode)
);

CREATE TABLE samplecancellog (
    scl_id serial PRIMARY KEY,
    scl_bmcslno varchar(15) NOT NULL,
    scl_bmccnt integer NOT NULL,
    scl_pdcode varchar(10) NOT NULL,
    scl_pdcodesub varchar(10) NOT NULL,
    scl_smcslno varchar(20) NOT NULL,
    scl_sampledate timestamp,
    scl_samplename varchar(100),
    scl_ptno varchar(15),
    scl_ptname varchar(100),
    scl_remarks varchar(250),
    scl_uscode varchar(10),
    scl_username varchar(100),
    scl_userdomain varchar(100),
    scl_machine varchar(100),
    scl_appname varchar(100),
    scl_hocode varchar(10),
    scl_date timestamp NOT NULL DEFAULT now()
);

CREATE SEQUENCE dosprintno;
CREATE TABLE dosprintdetail (
    dpn_printno integer NOT NULL,
    dpn_bmcslno varchar(15) NOT NULL,
    dpc_smcslno varchar(20) NOT NULL,
    pd_code varchar(10) NOT NULL,
    tsc_pdcodesub varchar(10) NOT NULL
);

INSERT INTO multihospital VALUES ('H01', 'Main Hospital', 'MAIN', 'Y', 'Y', 'N'), ('H02', 'City Clinic', 'CITY', 'Y', 'N', 'N');
INSERT INTO lab VALUES ('L01', 'H01', 'Central Laboratory');
INSERT INTO labparameter (lp_hocode, lp_lbcode) VALUES ('H01', 'L01');
INSERT INTO users VALUES ('U01', 'LABUSER', 'lab123', 'Y', 'H01', 'L01', 'L01');
INSERT INTO cmenu_rights SELECT 'H01', 'U01', 'LR', r FROM unnest(ARRAY['SHOW_ACCEPTED_SAMPLES', 'ALLOW_GEN_WORKNO_SAMRECRE', 'ALLOW_SAMP_ACCEPT_SAMRECR', 'ALLOW_SAMP_REJECT_SAMRECR', 'SAMPLEACCEPTFROM_SAMPCOLL']) r;
INSERT INTO procgroup VALUES ('BIO', 'BIOCHEMISTRY', 'BC', 1), ('HEM', 'HAEMATOLOGY', 'HM', 2);
INSERT INTO sampletype VALUES ('SR', 'Serum'), ('WB', 'Whole Blood');
INSERT INTO procedure VALUES
    ('LFT', 'Liver Function Test', 'LFT', 'BIO', 'SR', NULL), ('SGOT', 'SGOT', 'SGOT', 'BIO', 'SR', NULL), ('SGPT', 'SGPT', 'SGPT', 'BIO', 'SR', NULL),
    ('GLU', 'Blood Glucose', 'GLU', 'BIO', 'SR', 'F'), ('CBC', 'Complete Blood Count', 'CBC', 'HEM', 'WB', NULL), ('HB', 'Haemoglobin', 'HB', 'HEM', 'WB', NULL);
INSERT INTO workgroup VALUES ('WBIO', 'Biochemistry Bench', 'B', 0, 'L01'), ('WHEM', 'Haematology Bench', 'H', 0, 'L01');
INSERT INTO workgroupproc VALUES ('WBIO', 'LFT'), ('WBIO', 'SGOT'), ('WBIO', 'SGPT'), ('WBIO', 'GLU'), ('WHEM', 'CBC'), ('WHEM', 'HB');
INSERT INTO reason VALUES ('R1', 'Haemolysed sample'), ('R2', 'Insufficient quantity'), ('R3', 'Clotted sample'), ('R4', 'Wrong container');
