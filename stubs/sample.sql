-- A small sample company for the PostgreSQL stand-in. Dates count back from today, so the
-- screen's default range of the last month holds every voucher.
insert into branmast values (1, 'Main'), (2, 'City');
insert into icloca values (1, 'Store A'), (2, 'Store B');
insert into icstocktype values (1, 'Good'), (2, 'Damaged');
insert into icitem values ('I001', 'Bolt'), ('I002', 'Nut'), ('I003', 'Washer');
insert into icbrand values ('B01', 'Acme'), ('B02', 'Zenith');
insert into glaccts values (1, 'C001', 'Customer One'), (1, 'C002', 'Customer Two'), (1, 'S001', 'Supplier One'),
    (2, 'C101', 'City Customer');
insert into glmast values
    (1, 'WMSOP', 1, current_date - 20, 'OP-1', null, null),
    (1, 'WMSINW', 1, current_date - 10, 'GRN-1', 'S001', null),
    (1, 'WMSINW', 2, current_date - 9, 'GRN-2', 'S001', null),
    (1, 'WMSOTW', 1, current_date - 5, 'SO-1', 'C001', null),
    (1, 'WMSREL', 1, current_date - 3, 'REL-1', 'C001', 1),
    (2, 'WMSOTW', 1, current_date - 4, 'SO-2', 'C101', null);
insert into wmstran values
    (1, 1, 'WMSOP', 1, current_date - 20, 1, 'I001', 'Bolt', 1, 100, 0, 0, 0),
    (1, 1, 'WMSINW', 1, current_date - 10, 1, 'I001', 'Bolt', 1, 50, 0, 0, 0),
    (1, 2, 'WMSINW', 1, current_date - 10, 2, 'I002', 'Nut', 2, 30, 0, 0, null),
    (1, 2, 'WMSINW', 2, current_date - 9, 1, 'I003', 'Washer', 1, 12, 0, 0, 0),
    (1, 2, 'WMSINW', 2, current_date - 9, 2, 'I003', 'Washer', 1, 7, 0, 0, 1),
    (1, 1, 'WMSOTW', 1, current_date - 5, 1, 'I001', 'Bolt', 1, 20, 10, 0, 0),
    (1, 1, 'WMSREL', 1, current_date - 3, 1, 'I001', 'Bolt', 1, 0, 0, 4, 0),
    (1, 1, 'WMSREL', 1, current_date - 3, 2, 'I001', 'Bolt', 1, 0, 0, 3, 1),
    (2, 2, 'WMSOTW', 1, current_date - 4, 1, 'I002', 'Nut', 2, 5, 0, 0, 0);
