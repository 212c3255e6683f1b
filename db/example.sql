-- Example data for the README's sign-in address: head office HO1, user U1 with full editing rights,
-- outlets OUT1 (Main Store) and PH1 (Pharmacy).
INSERT INTO HO_PARAM VALUES ('HO1', 2, 'Y');
INSERT INTO USER_MENU VALUES ('HO1', 'U1', 'IT', 'ALLOW_ALL_EDITING');
INSERT INTO MED_CATEGORY VALUES ('C1', 'Tablets'), ('C2', 'Syrups');
INSERT INTO MED_GROUP VALUES ('G1', 'Analgesics'), ('G2', 'Antibiotics');
INSERT INTO ITEM VALUES ('IT001', 'Paracetamol 500mg', 'PCM500', 'C1', 'G1', 20),
                        ('IT002', 'Amoxicillin 250mg', 'AMX250', 'C1', 'G2', 15),
                        ('IT003', 'Cough Syrup 100ml', 'CSY100', 'C2', 'G1', 0);
INSERT INTO TAX VALUES ('T0', 'GST 0%'), ('T5', 'GST 5%'), ('T12', 'GST 12%');
INSERT INTO OUTLET_STOCK (OUTLET_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITC_BATCHNO, ITD_EXPDATE, ITN_QTY, ITN_LOOSE,
                          ITN_STRIP, ITN_PACK, ITN_MARGIN, ITC_PURTYPE, ITC_MRPTYPE, ITN_PRATE, ITN_MRP, ITN_ORIGINALMRP, TX_CODE)
VALUES ('OUT1', 'IT001', 'GRN001', 'GRN', 1, 'B1001', '2027-06-30', 10, 5, 10, 1, 20, 'P', 'P', 10, 12, 13, 'T5'),
       ('OUT1', 'IT001', 'GRN002', 'GRN', 1, 'B1002', '2027-12-31', 4, 0, 10, 1, 20, 'P', 'P', 11, 0, 14, 'T5'),
       ('OUT1', 'IT002', 'GRN001', 'GRN', 2, 'A2001', '2027-03-31', 20, 0, 10, 1, 15, 'B', 'B', 50, 60, 65, 'T12'),
       ('PH1', 'IT003', 'GRN003', 'GRN', 1, 'S3001', '2027-09-30', 8, 0, 1, 1, 0, 'N', 'N', 40, 55, 60, 'T12');
