-- Test rows: the posting accounts, one item control, three live items for sale, one cancelled
-- and one that is not a sale item, with opening stock bought at cost.
insert into glaccts (acctcode, acctdesc) values
    ('0302020001', 'CASH'), ('0302050002', 'CARD'), ('0401010001', 'DISCOUNT'), ('0501010001', 'SALES');
insert into icitemctrl (ctrlcode, salecode, iscancel) values ('01', '0501010001', 0);
insert into icitems (itemcodefmt, itemcode, itemdesc, pkngunit, saleprice, stockpos, ctrlcode, ctrldetl, inactive, iscancel) values
    ('000011', 11, 'APPLE JUICE', 'BTL', 250, 10, '01', 2, 0, 0),
    ('000012', 12, 'BREAD', 'PCS', 80, 20, '01', 2, 0, 0),
    ('000013', 13, 'CHEESE', 'KG', 1234.5, 5, '01', 2, 0, 0),
    ('000014', 14, 'DROPPED ITEM', 'PCS', 10, 0, '01', 2, 0, 1),
    ('000015', 15, 'EMPTY CRATE', 'PCS', 10, 0, '01', 1, 0, 0);
insert into ictran (vochtype, vochno, vochdate, tranno, itemcodefmt, qty, netamnt, drcrsign, stcktran, iscancel) values
    ('OP', '1', '2026-01-01', 1, '000011', 10, 2000, 1, 1, 0),
    ('OP', '1', '2026-01-01', 2, '000012', 20, 1200, 1, 1, 0),
    ('OP', '1', '2026-01-01', 3, '000013', 5, 5000, 1, 1, 0);
