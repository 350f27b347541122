-- A small hospital, HO1: dates are relative to the time the seed is loaded.
INSERT INTO ip_param VALUES ('HO1', 'Y', 'Y', 24);

INSERT INTO nursing_station VALUES
    ('NS1', 'First Floor Station', 'HO1'),
    ('NS2', 'Second Floor Station', 'HO1'),
    ('NS3', 'ICU Station', 'HO1');

INSERT INTO room_category VALUES
    ('RC1', 'General Ward', 'HO1'),
    ('RC2', 'Semi Private', 'HO1'),
    ('RC3', 'Private Room', 'HO1');

INSERT INTO room_type VALUES
    ('RT1', 'General', 'RC1', 'HO1'),
    ('RT2', 'General AC', 'RC1', 'HO1'),
    ('RT3', 'Semi Private', 'RC2', 'HO1'),
    ('RT4', 'Twin Sharing', 'RC2', 'HO1'),
    ('RT5', 'Private', 'RC3', 'HO1'),
    ('RT6', 'Private Deluxe', 'RC3', 'HO1');

INSERT INTO bed VALUES
    ('B01', 'GW-01', 'RC1', 'NS1', 'N', 'HO1'),
    ('B02', 'GW-02', 'RC1', 'NS1', 'N', 'HO1'),
    ('B03', 'GW-03', 'RC1', 'NS1', 'N', 'HO1'),
    ('B04', 'SP-01', 'RC2', 'NS2', 'Y', 'HO1'),
    ('B05', 'SP-02', 'RC2', 'NS2', 'Y', 'HO1'),
    ('B06', 'PR-01', 'RC3', 'NS2', 'N', 'HO1'),
    ('B07', 'PR-02', 'RC3', 'NS2', 'N', 'HO1'),
    ('B08', 'ICU-01', 'RC3', 'NS3', 'N', 'HO1'),
    ('B09', 'SP-03', 'RC2', 'NS3', 'Y', 'HO1');

INSERT INTO patient VALUES
    ('PT00000123', 'Mr.', 'JOHN MATHEW', 'M', current_date - interval '45 years 3 months'),
    ('PT00000124', 'Mrs', 'ANNA GEORGE', 'F', current_date - interval '38 years'),
    ('PT00000125', 'Mr.', 'RAVI KUMAR', 'M', current_date - interval '60 years 1 month 5 days'),
    ('PT00000126', 'Ms.', 'LEENA JOSEPH', 'F', current_date - interval '29 years');

INSERT INTO admission VALUES
    ('IP2026000001', 'PT00000123', localtimestamp - interval '3 days', 'Dr. Suresh Nair', NULL, 'HO1'),
    ('IP2026000002', 'PT00000124', localtimestamp - interval '10 days', 'Dr. Meera Pillai', NULL, 'HO1'),
    ('IP2026000003', 'PT00000125', localtimestamp - interval '1 day', 'Dr. Suresh Nair', NULL, 'HO1'),
    ('IP2025000099', 'PT00000126', localtimestamp - interval '90 days', 'Dr. Meera Pillai', localtimestamp - interval '80 days', 'HO1'),
    ('IP2026000004', 'PT00000126', localtimestamp - interval '5 days', 'Dr. Meera Pillai', NULL, 'HO1');

INSERT INTO room_allocation (ip_no, pt_no, bd_code, rt_code, rc_code, nursing_station, rmc_occupby,
        rmd_occupdate, rmd_releasedate, user_code, ho_code) VALUES
    ('IP2026000001', 'PT00000123', 'B01', 'RT1', 'RC1', 'First Floor Station', 'P', localtimestamp - interval '3 days', NULL, 'U1', 'HO1'),
    ('IP2026000001', 'PT00000123', 'B03', 'RT1', 'RC1', 'First Floor Station', 'B', localtimestamp - interval '3 days', NULL, 'U1', 'HO1'),
    ('IP2026000002', 'PT00000124', 'B02', 'RT1', 'RC1', 'First Floor Station', 'P', localtimestamp - interval '10 days', localtimestamp - interval '2 days', 'U1', 'HO1'),
    ('IP2026000002', 'PT00000124', 'B04', 'RT3', 'RC2', 'Second Floor Station', 'P', localtimestamp - interval '2 days', NULL, 'U1', 'HO1'),
    ('IP2026000003', 'PT00000125', 'B06', 'RT5', 'RC3', 'Second Floor Station', 'P', localtimestamp - interval '1 day', NULL, 'U1', 'HO1'),
    ('IP2026000004', 'PT00000126', 'B09', 'RT4', 'RC2', 'ICU Station', 'P', localtimestamp - interval '5 days', NULL, 'U1', 'HO1');
