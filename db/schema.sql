-- Birth Entry database: the tables and columns the library reads and writes, the settings rows
-- and a few master rows. Codes are text; dates are timestamp/date (no time zones).

-- Settings ---------------------------------------------------------------------------------
CREATE TABLE app_setting (name text PRIMARY KEY, value text NOT NULL);
INSERT INTO app_setting VALUES ('PatientNoWidth', '6');

-- Which birth entry fields are mandatory ("Y"); the page reads the first row.
CREATE TABLE birth_mandatory (brc_regno text, brd_reportdt text, brn_pregduration text, pr_code text,
                              gv_code text, brn_apgarscore text, dl_code text);
INSERT INTO birth_mandatory VALUES ('Y', 'Y', 'N', 'N', 'N', 'Y', 'N');

-- Newborn weight (kg) and Apgar norms; the page reads the first row.
CREATE TABLE newborn_vitalnorm (minweight double precision, maxweight double precision,
                                apgarmin double precision, apgarmax double precision);
INSERT INTO newborn_vitalnorm VALUES (1.0, 6.0, 0, 10);

-- In-patient parameters per hospital: outlet and newborn salutation.
CREATE TABLE ip_param (mh_code text PRIMARY KEY, ou_code text, ipc_newborn_sacode text);

-- Masters ----------------------------------------------------------------------------------
CREATE TABLE salutation (sa_code text PRIMARY KEY, sac_alias text);
CREATE TABLE id_type (id_code text PRIMARY KEY, idc_desc text);
CREATE TABLE doctor (do_code text PRIMARY KEY, doc_name text);
CREATE TABLE adm_type (adc_code text PRIMARY KEY, adc_description text);
-- Admission reasons; the children's type of attention uses the same codes.
CREATE TABLE adm_reason (rs_code text PRIMARY KEY, rsc_desc text);
CREATE TABLE room_type (rt_code text PRIMARY KEY, rtc_desc text, rtc_alias text);
-- bdc_status: V vacant, O occupied.
CREATE TABLE bed (bd_code text PRIMARY KEY, bdc_no text, rt_code text, rc_code text, bdc_status text NOT NULL DEFAULT 'V');
CREATE TABLE delivery (dl_code text PRIMARY KEY, dlc_desc text);
CREATE TABLE delivery_type (dt_code text PRIMARY KEY, dtc_desc text);
CREATE TABLE gravida (gv_code text PRIMARY KEY, gvc_desc text);
CREATE TABLE para (pr_code text PRIMARY KEY, prc_desc text);
CREATE TABLE icd (ic_code text PRIMARY KEY, icc_desc text, ig_code text, igc_desc text);

-- Patients and admissions ------------------------------------------------------------------
CREATE SEQUENCE patient_no_seq START 1000;
CREATE TABLE patient (
    pt_no text PRIMARY KEY, sa_code text, ptc_ptname text, ptc_sex text, ptd_dob date,
    ptc_loadd1 text, ptc_loadd2 text, ptc_loadd3 text, ptc_loadd4 text, ptc_mobile text,
    ptc_mothername text, ptc_guardian text, ptc_type text, ptc_ent text, ptc_nationality text,
    rl_code text, pt_code text, rg_code text, mh_code text, us_code text, ptd_regdate timestamp);

-- Medical-records message that stops work on a linked or blocked patient.
CREATE TABLE patient_message (pt_no text, descr text);

-- ipc_status: blank while admitted, D discharged. br_slno: the birth entry that admitted a child.
CREATE SEQUENCE ip_no_seq START 1000;
CREATE TABLE ipadmission (
    ip_no text PRIMARY KEY, pt_no text NOT NULL, mh_code text, ipd_date timestamp NOT NULL,
    ipd_dischargedate timestamp, ipc_status text NOT NULL DEFAULT '', do_code text, adc_code text,
    rs_code text, ipc_diagnosis text, bd_code text, rt_code text, rc_code text, id_code text,
    ipc_idnumber text, br_slno integer, us_code text);

CREATE TABLE bed_occupancy (bo_slno serial PRIMARY KEY, bd_code text, ip_no text, rmd_occupdate timestamp,
                            rmc_occuptype text, rmc_occupby text);

-- Birth entries ----------------------------------------------------------------------------
-- brc_cancel: N live, Y cancelled.
CREATE TABLE birth_entry (
    br_slno serial PRIMARY KEY, pt_no text NOT NULL, ip_no text, mh_code text, brd_date date,
    brc_regno text, brc_husband text, brc_informedby text, brn_total integer, brn_live integer,
    brn_pregduration double precision, brd_reportdt date, brn_age text, bd_code text, rl_code text,
    pt_code text, id_code text, ipc_idnumber text, rt_code text, us_code text,
    brc_cancel text NOT NULL DEFAULT 'N', brd_entrydate timestamp, brd_editdate timestamp, brd_canceldate timestamp);

CREATE TABLE birth_child (
    br_slno integer NOT NULL REFERENCES birth_entry, bc_slno integer NOT NULL, pt_no text NOT NULL,
    sa_code text, brc_name text, brc_sex text, brd_date timestamp, rs_code text, dl_code text,
    dt_code text, brn_weight double precision, brn_apgarscore double precision, gv_code text,
    pr_code text, brc_primdelivery text, PRIMARY KEY (br_slno, bc_slno));

CREATE TABLE birth_stillbirth (
    br_slno integer NOT NULL REFERENCES birth_entry, bs_slno integer NOT NULL, brd_date timestamp,
    brc_sex text, brc_cause text, ic_code text, do_code text, PRIMARY KEY (br_slno, bs_slno));

CREATE TABLE birth_doctor (
    br_slno integer NOT NULL REFERENCES birth_entry, bd_slno integer NOT NULL, do_code text,
    PRIMARY KEY (br_slno, bd_slno));

-- Master and settings rows -----------------------------------------------------------------
INSERT INTO salutation VALUES ('MRS', 'Mrs.'), ('MR', 'Mr.'), ('MS', 'Ms.'), ('BB', 'Baby');
INSERT INTO ip_param VALUES ('H1', 'OU1', 'BB');
INSERT INTO id_type VALUES ('PP', 'Passport'), ('NID', 'National ID');
INSERT INTO doctor VALUES ('D1', 'Dr. Asha Menon'), ('D2', 'Dr. Ravi Kumar');
INSERT INTO adm_type VALUES ('NB', 'Newborn'), ('GEN', 'General');
INSERT INTO adm_reason VALUES ('NC', 'Normal care'), ('OBS', 'Observation');
INSERT INTO room_type VALUES ('WARD', 'General Ward', 'Ward'), ('NICU', 'Neonatal ICU', 'NICU');
INSERT INTO bed VALUES ('B1', 'W-101', 'WARD', 'RC1', 'O'), ('B2', 'N-01', 'NICU', 'RC2', 'V'),
                       ('B3', 'N-02', 'NICU', 'RC2', 'V');
INSERT INTO delivery VALUES ('NOR', 'Normal'), ('CS', 'Caesarean');
INSERT INTO delivery_type VALUES ('SPN', 'Spontaneous'), ('IND', 'Induced');
INSERT INTO gravida VALUES ('G1', 'Gravida 1'), ('G2', 'Gravida 2');
INSERT INTO para VALUES ('P0', 'Para 0'), ('P1', 'Para 1');
INSERT INTO icd VALUES ('P95', 'Fetal death of unspecified cause', 'P90', 'Perinatal conditions');

-- A mother admitted since yesterday 08:00 in bed B1 (open admission), and a male patient.
INSERT INTO patient (pt_no, sa_code, ptc_ptname, ptc_sex, ptd_dob, ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4,
                     ptc_mobile, ptc_type, rl_code, pt_code, rg_code, mh_code, ptd_regdate)
VALUES ('000001', 'MRS', 'Lakshmi Nair', 'F', '1994-05-12', '12 Lake Road', 'Kadavanthra', 'Kochi', 'Kerala',
        '9800000001', 'G', 'R1', 'GEN', 'RG1', 'H1', current_date - 30),
       ('000002', 'MR', 'Arun Das', 'M', '1990-01-20', '4 Hill Street', 'Palarivattom', 'Kochi', 'Kerala',
        '9800000002', 'G', 'R1', 'GEN', 'RG1', 'H1', current_date - 30);
INSERT INTO ipadmission (ip_no, pt_no, mh_code, ipd_date, ipc_status, do_code, adc_code, rs_code, bd_code, rt_code, rc_code,
                         id_code, ipc_idnumber)
VALUES ('IP000001', '000001', 'H1', current_date - 1 + time '08:00', '', 'D1', 'GEN', 'OBS', 'B1', 'WARD', 'RC1', 'PP', 'P1234567');
INSERT INTO bed_occupancy (bd_code, ip_no, rmd_occupdate, rmc_occuptype, rmc_occupby)
VALUES ('B1', 'IP000001', current_date - 1 + time '08:00', 'I', 'P');
