-- Sample data for trying the program: one customer with two earlier orders and order 3 open.
INSERT INTO customers VALUES ('C100', 'Riverside Hardware');
INSERT INTO items (itemnum, item, whse, um1, um2, u1ss, u2ss, qm1, qm2, upc1, upc2, rtlpak, stdsell, ssuqoh, catnum, brand, price, retail) VALUES
    ('A100', 'Hammer 16 oz', '01', 'EA', 'CS', 'Y', 'Y', 1, 12, '012345678905', '112345678902', 1, 1, 25, 'TOOLS', 'Acme', 8.50, 12.99),
    ('B200', 'Wood Screws #8 x 1in', '01', 'BX', 'CS', 'Y', 'Y', 1, 24, '023456789011', '123456789018', 1, 1, 4, 'FAST', 'Acme', 3.25, 5.49),
    ('C300', 'Tape Measure 25 ft', '01', 'EA', NULL, 'Y', 'N', 1, NULL, '034567890126', NULL, 1, 1, -2, 'TOOLS', 'Stanley', 11.00, 16.99);
INSERT INTO orders (custnum, orderdate) VALUES ('C100', '2026-10-01'), ('C100', '2026-11-15'), ('C100', current_date);
INSERT INTO order_lines VALUES (1, 'A100', 6, 1), (1, 'B200', 10, 1), (2, 'C300', 2, 1), (2, 'A100', 4, 1), (3, 'B200', 3, 1);
