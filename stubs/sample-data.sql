-- Sample data (stand-in for what other parts of the hospital system enter): loaded by start.sh
-- into a new database. Booking dates are relative to the day the database is created.
INSERT INTO HOSPITAL VALUES ('H1', 'General Hospital', 3, 2);

INSERT INTO APP_USER VALUES ('H1', 'U1', 'Dietician'), ('H1', 'U2', 'Nurse');
INSERT INTO USER_MENU VALUES ('H1', 'U1', 'DT', 'S', 'ENABLEAPPROVED');

INSERT INTO NURSING_STATION VALUES ('NS1', 'Ward A'), ('NS2', 'Ward B');

INSERT INTO PATIENT VALUES ('P001', 'Anil Kumar'), ('P002', 'Beena Thomas'), ('P003', 'Chandra Das'),
    ('P004', 'Deepa Menon'), ('P005', 'Farid Khan');
INSERT INTO IP_ADMISSION VALUES ('IP001', 'P001', 5000, 1200, 0), ('IP002', 'P002', 3000, 500, 250),
    ('IP003', 'P003', 2000, 0, 0), ('IP004', 'P004', 1000, 1000, 0), ('IP005', 'P005', 4000, 0, 500);

INSERT INTO DIET_BOOKING (DB_SLNO, IP_NO, NS_CODE, DBD_DATE, BDC_NO, DBC_DIETTYPE, DBN_TOTALCALORY, DBC_REMARKS, DBC_APPROVAL) VALUES
    (1, 'IP001', 'NS1', date('now', 'localtime', '-2 days'), 'A-101', 'V', 1800, 'Low salt', ''),
    (2, 'IP002', 'NS2', date('now', 'localtime', '-1 day'), 'B-201', 'N', 2200, 'Diabetic', ''),
    (3, 'IP003', 'NS1', date('now', 'localtime'), 'A-102', 'N', 2000, '', ''),
    (4, 'IP004', 'NS2', date('now', 'localtime'), 'B-202', 'V', 1600, 'Soft diet', 'Y'),
    (5, 'IP005', 'NS1', date('now', 'localtime', '-3 days'), 'A-103', 'V', 1900, 'Outside the default days', ''),
    (6, 'IP005', 'NS1', date('now', 'localtime', '+1 day'), 'A-103', 'N', 2100, 'Tomorrow', '');

INSERT INTO DIET_BOOKING_ITEM (DB_SLNO, DGC_DESC, CSC_DESC, DT_CODE, DTC_DESC, FIC_DESC, EXTRA_ITEM, DBC_STOP, DCN_QTY) VALUES
    (1, 'Renal', 'Breakfast', 'SD', 'Soft Diet', 'Idli', 'N', 'N', 2),
    (1, 'Renal', 'Lunch', 'ND', 'Normal Diet', 'Rice and Dal', 'N', 'N', 1),
    (1, 'Cardiac', 'Evening', 'ND', 'Normal Diet', 'Fruit Salad', 'Y', 'N', 1),
    (2, 'Diabetic', 'Breakfast', 'DD', 'Diabetic Diet', 'Oats', 'N', 'N', 1),
    (2, 'Diabetic', 'Dinner', 'DD', 'Diabetic Diet', 'Chicken Soup', 'N', 'Y', 1),
    (3, NULL, 'Lunch', 'ND', 'Normal Diet', 'Fish Curry Meal', 'N', 'N', 1),
    (4, 'Soft', 'Breakfast', 'SD', 'Soft Diet', 'Porridge', 'N', 'N', 1),
    (5, NULL, 'Lunch', 'ND', 'Normal Diet', 'Vegetable Meal', 'N', 'N', 1),
    (6, NULL, 'Dinner', 'ND', 'Normal Diet', 'Egg Curry', 'N', 'N', 1);
