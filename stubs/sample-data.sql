-- STAND-IN: sample rows for the tables that other parts of the hospital program keep (patients,
-- admissions, visits, beds, wards, doctors, ICD codes, patient messages, user rights). Not the
-- program's data: just enough to use the death entry page here. Loading it again changes nothing.
INSERT INTO salutation (sa_code, sac_alias) VALUES ('1', 'Mr.'), ('2', 'Mrs.'), ('3', 'Ms.') ON CONFLICT DO NOTHING;
INSERT INTO doctor (do_code, doc_name) VALUES ('D01', 'Dr. Anil Kumar'), ('D02', 'Dr. Meera Nair') ON CONFLICT DO NOTHING;
INSERT INTO nursing_station (ns_code, nsc_desc) VALUES ('NS1', 'General Ward'), ('NS2', 'ICU') ON CONFLICT DO NOTHING;
INSERT INTO bed (bd_code, bdc_no, ns_code) VALUES ('B101', '101', 'NS1'), ('B201', 'ICU-1', 'NS2') ON CONFLICT DO NOTHING;
INSERT INTO patient (pt_no, sa_code, ptc_ptname, ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_sex, ptn_yearage, ptn_monthage, ptn_dayage) VALUES
    ('P0001', '1', 'Ravi Menon', '12 Lake Road', 'Kadavanthra', 'Kochi', 'Kerala', 'M', 67, 4, 12),
    ('P0002', '2', 'Lakshmi Pillai', '4 Temple Street', 'Palarivattom', 'Kochi', 'Kerala', 'F', 72, 1, 3),
    ('P0003', '1', 'Joseph Thomas', '8 Market Lane', 'Edappally', 'Kochi', 'Kerala', 'M', 55, 0, 20),
    ('P0004', '3', 'Anita George', '21 Hill View', 'Kakkanad', 'Kochi', 'Kerala', 'F', 48, 7, 1)
ON CONFLICT DO NOTHING;
-- P0001 is still admitted; P0002's admission ended in discharge.
INSERT INTO ip_admission (ip_no, pt_no, ipd_date, ipd_discharge, bd_code, do_code) VALUES
    ('IP0001', 'P0001', '2026-12-01 10:30', NULL, 'B101', 'D01'),
    ('IP0002', 'P0002', '2026-10-01 09:00', '2026-10-10 12:00', 'B201', 'D02')
ON CONFLICT DO NOTHING;
INSERT INTO visit (vsc_slno, pt_no, vsd_date) VALUES
    ('V0001', 'P0004', '2026-11-20 09:15'), ('V0002', 'P0004', '2026-11-28 16:40'), ('V0003', 'P0002', '2026-11-25 11:00')
ON CONFLICT DO NOTHING;
INSERT INTO icd_code (ic_code, icc_desc, icc_version) VALUES
    ('I21.9', 'Acute myocardial infarction, unspecified', '10'),
    ('J18.9', 'Pneumonia, unspecified organism', '10'),
    ('R99', 'Ill-defined and unknown cause of mortality', '10')
ON CONFLICT DO NOTHING;
INSERT INTO patient_message (pt_no, descr)
    SELECT 'P0003', 'Patient record is blocked for MRD review' WHERE NOT EXISTS (SELECT 1 FROM patient_message WHERE pt_no = 'P0003');
INSERT INTO user_menu (mh_code, us_code, module, cmenu_uniqueid) VALUES ('MH01', 'ADMIN', 'MD', 'ENABLECERTIFICATE') ON CONFLICT DO NOTHING;
