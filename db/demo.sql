-- Demo data: the accounts the sales are posted to, one item control, a few items and their
-- opening stock.
insert into glaccts (acctcode, acctdesc) values
    ('0302020001', 'CASH IN HAND'),
    ('0302050002', 'CREDIT CARD COLLECTIONS'),
    ('0401010001', 'SALES DISCOUNT'),
    ('0501010001', 'COUNTER SALES');

insert into icitemctrl (ctrlcode, salecode, iscancel) values ('01', '0501010001', 0);

insert into icitems (itemcodefmt, itemcode, itemdesc, pkngunit, packsize, saleprice, stockpos, costrate, ctrlcode, ctrldetl, inactive, iscancel) values
    ('000101', 101, 'BALL POINT PEN BLUE', 'PCS', '1', 25, 200, 18, '01', 2, 0, 0),
    ('000102', 102, 'NOTE BOOK 100 PAGES', 'PCS', '1', 120, 80, 90, '01', 2, 0, 0),
    ('000103', 103, 'PENCIL HB BOX', 'BOX', '12', 250, 40, 190, '01', 2, 0, 0),
    ('000104', 104, 'A4 PAPER REAM', 'REAM', '500', 1450, 25, 1200, '01', 2, 0, 0);

insert into ictran (vochtype, vochno, vochdate, tranno, itemcode, itemcodefmt, qty, rate, amount, netamnt, drcrtype, drcrsign, stcktran, iscancel) values
    ('OP', '00000001', '2026-01-01', 1, 101, '000101', 200, 18, 3600, 3600, 'D', 1, 1, 0),
    ('OP', '00000001', '2026-01-01', 2, 102, '000102', 80, 90, 7200, 7200, 'D', 1, 1, 0),
    ('OP', '00000001', '2026-01-01', 3, 103, '000103', 40, 190, 7600, 7600, 'D', 1, 1, 0),
    ('OP', '00000001', '2026-01-01', 4, 104, '000104', 25, 1200, 30000, 30000, 'D', 1, 1, 0);
