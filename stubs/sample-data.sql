-- STAND-IN for the masters and stock that the rest of the hospital system enters: hospital and store
-- settings, medicine categories, taxes, suppliers, items and their batches, for the start command.
INSERT INTO HOSPITAL (HO_CODE, HOC_NAME, HON_INVENTORYDECIMAL) VALUES ('H01', 'City Hospital', 2);
INSERT INTO STORE (ST_CODE, STC_NAME, PSN_GRNQTYDECIMAL, PSC_SUPP_ITEM) VALUES
    ('S01', 'Main Pharmacy Store', 2, 'N'), ('S02', 'Ward Store', 0, 'N');
INSERT INTO MEDICINE_CATEGORY (MC_CODE, MCC_ALIAS, MCC_BATCHRQD) VALUES
    ('TAB', 'Tablets', 'Y'), ('SYR', 'Syrups', 'Y'), ('SUR', 'Surgicals', 'N');
INSERT INTO TAX (TX_CODE, TXC_DESC, TXC_ALIAS, TXN_SALPER, TXN_PURPER) VALUES
    ('T0', 'Exempt', 'GST 0%', 0, 0), ('T5', 'Goods and services tax 5%', 'GST 5%', 5, 5), ('T12', 'Goods and services tax 12%', 'GST 12%', 12, 12);
INSERT INTO SUPPLIER (SU_CODE, SUC_NAME) VALUES ('SU1', 'Medline Distributors'), ('SU2', 'Apex Pharma Traders');
INSERT INTO ITEM (IT_CODE, ITC_DESC, ITC_ALIAS, MC_CODE, ITC_MRPTYPE, ITN_MRP, ITN_LPRATE, ITC_PURTYPE, TX_CODE) VALUES
    ('IT001', 'Paracetamol 500mg Tablet', 'PCM500', 'TAB', 'N', 2.50, 1.80, 'N', 'T5'),
    ('IT002', 'Amoxicillin 250mg Syrup', 'AMX250', 'SYR', 'B', 85.00, 60.00, 'B', 'T12'),
    ('IT003', 'Cotton Roll 500g', 'COT500', 'SUR', 'N', 120.00, 90.00, 'N', 'T0');
INSERT INTO STOCK (ST_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO, ITD_DOCDT, ITC_BATCHNO, ITD_EXPDATE, ITC_MRPTYPE, ITN_MRP,
                   ITN_ORIGINALMRP, ITN_PRATE, ITC_PURTYPE, SU_CODE, TX_CODE, ITN_QTY, ITN_STRIP, ITN_PACK, PDN_BARCODE) VALUES
    ('S01', 'IT001', 'GRN0001', 'G', '001', CURDATE() - INTERVAL 90 DAY, 'PB2301', CURDATE() + INTERVAL 400 DAY, 'N', 2.50, 2.63, 1.80, 'N', 'SU1', 'T5', 500, 10, 1, NULL),
    ('S01', 'IT001', 'GRN0001', 'G', '002', CURDATE() - INTERVAL 90 DAY, 'PB2302', CURDATE() + INTERVAL 500 DAY, 'N', 2.50, 2.63, 1.75, 'N', 'SU1', 'T5', 240, 10, 1, NULL),
    ('S01', 'IT001', 'GRN0007', 'G', '001', CURDATE() - INTERVAL 200 DAY, 'PB2207', CURDATE() + INTERVAL 60 DAY, 'N', 2.40, 2.52, 1.70, 'N', 'SU2', 'T5', 0, 10, 1, NULL),
    ('S01', 'IT002', 'GRN0003', 'G', '001', CURDATE() - INTERVAL 30 DAY, 'AX1001', CURDATE() + INTERVAL 300 DAY, 'B', 85.00, 95.20, 60.00, 'B', 'SU2', 'T12', 36, 1, 1, NULL),
    ('S01', 'IT003', 'GRN0004', 'G', '001', CURDATE() - INTERVAL 15 DAY, 'BIT003', CURDATE() + INTERVAL 3650 DAY, 'N', 120.00, 120.00, 90.00, 'N', 'SU1', 'T0', 75, 1, 1, NULL),
    ('S02', 'IT001', 'GRN0101', 'G', '001', CURDATE() - INTERVAL 20 DAY, 'PB2305', CURDATE() + INTERVAL 450 DAY, 'N', 2.50, 2.63, 1.80, 'N', 'SU1', 'T5', 60, 10, 1, NULL);
