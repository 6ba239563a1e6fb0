-- DEW2018 schema: customers, items, orders with their lines, label sheets and versions.
CREATE TABLE customers (
    custnum  varchar(20) PRIMARY KEY,
    customer varchar(100) NOT NULL
);

CREATE TABLE items (
    itemnum  varchar(20) PRIMARY KEY,
    item     varchar(100) NOT NULL,
    whse     varchar(10),
    um1 varchar(10), um2 varchar(10), um3 varchar(10), um4 varchar(10),
    u1ss varchar(1) DEFAULT 'N', u2ss varchar(1) DEFAULT 'N', u3ss varchar(1) DEFAULT 'N', u4ss varchar(1) DEFAULT 'N',
    qm1 integer, qm2 integer, qm3 integer, qm4 integer,
    upc1 varchar(20), upc2 varchar(20), upc3 varchar(20), upc4 varchar(20),
    rtlpak   integer,
    gureturn varchar(1),
    subitem  varchar(20),
    status   varchar(1),
    stdsell  integer NOT NULL DEFAULT 1,
    ssuqoh   numeric(12,2) NOT NULL DEFAULT 0,
    catnum varchar(20), scnum varchar(20), pcnum varchar(20), brand varchar(40), phnum varchar(20),
    price    numeric(10,2) NOT NULL DEFAULT 0,
    retail   numeric(10,2) NOT NULL DEFAULT 0
);

CREATE TABLE orders (
    orderid   serial PRIMARY KEY,
    custnum   varchar(20) NOT NULL REFERENCES customers,
    orderdate date NOT NULL DEFAULT current_date
);

CREATE TABLE order_lines (
    orderid integer NOT NULL REFERENCES orders ON DELETE CASCADE,
    itemnum varchar(20) NOT NULL REFERENCES items,
    qty     integer NOT NULL,
    unit    integer NOT NULL,
    PRIMARY KEY (orderid, itemnum)
);

-- Sizes in points (1/72 inch).
CREATE TABLE label_sheets (
    sheetid      serial PRIMARY KEY,
    description  varchar(100) NOT NULL,
    columns      integer NOT NULL,
    rows         integer NOT NULL,
    labelwidth   numeric(8,2) NOT NULL,
    labelheight  numeric(8,2) NOT NULL,
    marginleft   numeric(8,2) NOT NULL,
    margintop    numeric(8,2) NOT NULL,
    columngap    numeric(8,2) NOT NULL DEFAULT 0,
    rowgap       numeric(8,2) NOT NULL DEFAULT 0
);

CREATE TABLE label_versions (
    versionid serial PRIMARY KEY,
    name      varchar(100) NOT NULL,
    sheetid   integer REFERENCES label_sheets
);
