-- Sample data for a first start: one hospital, a few patients and outlets, the settings row.

INSERT INTO hospital (ho_code, hoc_name, hoc_path, hon_fmonth) VALUES ('1', 'General Hospital', '/photos', 4);

INSERT INTO salutation (sa_code, sac_alias) VALUES ('1', 'Mr.'), ('2', 'Mrs.'), ('3', 'Ms.'), ('4', 'Baby');

INSERT INTO patient (pt_no, ho_code, sa_code, ptc_ptname, ptc_sex, ptd_dob, ptn_yearage, ptn_monthage, ptn_dayage,
                     ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_mobile, ptc_lopin, ptc_photo) VALUES
    ('P1001', '1', '1', 'JOHN MATHEW', 'M', '1980-03-14', 46, 9, 1, '12 Park Street', 'Near Bus Stand', 'Kochi', 'Kerala', '9800000001', '682001', 'P1001.jpg'),
    ('P1002', '1', '2', 'MARY JOSEPH', 'F', '1975-07-02', 51, 5, 13, '4 Lake Road', 'Ward 3', 'Kochi', 'Kerala', '9800000002', '682002', 'P1002.jpg'),
    ('P1003', '1', '4', 'ANNA THOMAS', 'F', '2026-09-20', 0, 2, 25, '7 Hill View', NULL, 'Aluva', 'Kerala', '9800000003', '683101', NULL);

INSERT INTO outlet (ou_code, ho_code, ouc_desc) VALUES
    ('OPD', '1', 'Out Patient Department'),
    ('CAS', '1', 'Casualty'),
    ('W1', '1', 'General Ward');

INSERT INTO mrd_settings (direct_chart_issue_only) VALUES (false);
