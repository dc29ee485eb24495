-- The tables and columns that the PO approval page's queries need. Loading this file empties the database.
DROP TABLE IF EXISTS purchase_receipt, po_detail, po, item, tax, user_menu, users, supplier, store, hospital CASCADE;

CREATE TABLE hospital (
    ho_code varchar(10) PRIMARY KEY,
    hon_decimal integer NOT NULL,            -- decimals of amounts and quantities
    hon_inventorydecimal integer NOT NULL    -- decimals of rates
);

CREATE TABLE store (
    st_code varchar(10) PRIMARY KEY,
    ho_code varchar(10) NOT NULL REFERENCES hospital,
    psc_desc varchar(100) NOT NULL,          -- upper case
    psc_central char(1) NOT NULL             -- Y: a central store
);

CREATE TABLE supplier (
    su_code varchar(10) PRIMARY KEY,
    suc_name varchar(100) NOT NULL
);

CREATE TABLE users (
    usc_code varchar(20) PRIMARY KEY,
    usc_name varchar(100) NOT NULL
);

-- The rights granted to a user in a hospital and module.
CREATE TABLE user_menu (
    ho_code varchar(10) NOT NULL REFERENCES hospital,
    usc_code varchar(20) NOT NULL REFERENCES users,
    cmenu_module varchar(10) NOT NULL,
    cmenu_type char(1) NOT NULL,
    cmenu_parent varchar(50) NOT NULL DEFAULT '',
    cmenu_uniqueid varchar(100) NOT NULL
);

CREATE TABLE tax (
    tx_code varchar(10) PRIMARY KEY,
    txc_desc varchar(50) NOT NULL
);

CREATE TABLE item (
    it_code varchar(20) PRIMARY KEY,
    itc_desc varchar(100) NOT NULL,
    itc_alias varchar(20),
    itc_purtype varchar(10),                 -- unit of purchase
    itc_fretype varchar(10)                  -- unit of the free quantity
);

CREATE TABLE po (
    poc_slno integer PRIMARY KEY,
    ho_code varchar(10) NOT NULL REFERENCES hospital,
    po_no varchar(20) NOT NULL,
    pod_date date NOT NULL,
    st_code varchar(10) NOT NULL REFERENCES store,
    su_code varchar(10) NOT NULL REFERENCES supplier,
    usc_code varchar(20) NOT NULL REFERENCES users,  -- entered by
    poc_ordertype varchar(30) NOT NULL,
    poc_repname varchar(100),
    poc_delivery varchar(50),
    pod_validupto date,
    poc_remark varchar(250),
    pon_amount numeric(14, 4) NOT NULL,
    poc_status char(1) NOT NULL,             -- B: awaiting approval, A: approved
    po_appr_usr varchar(20) REFERENCES users,
    poc_appremark varchar(250),
    pod_apprdate timestamp
);

CREATE TABLE po_detail (
    poc_slno integer NOT NULL REFERENCES po,
    sl integer NOT NULL,
    it_code varchar(20) NOT NULL REFERENCES item,
    pdn_qty numeric(14, 4) NOT NULL,
    pdn_free numeric(14, 4) NOT NULL,
    pdn_rate numeric(14, 4) NOT NULL,
    pdn_mrp numeric(14, 4) NOT NULL,
    pdn_disper numeric(6, 2) NOT NULL,
    pdn_disamt numeric(14, 4) NOT NULL,
    tx_code varchar(10) REFERENCES tax,
    pdn_taxamt numeric(14, 4) NOT NULL,
    pdn_value numeric(14, 4) NOT NULL,
    PRIMARY KEY (poc_slno, sl)
);

-- Purchase receipts, one row per item and batch received.
CREATE TABLE purchase_receipt (
    doc_no varchar(20) NOT NULL,
    bill_no varchar(20),
    receipt_date date NOT NULL,
    su_code varchar(10) REFERENCES supplier,
    it_code varchar(20) NOT NULL REFERENCES item,
    itc_batchno varchar(20),
    rate numeric(14, 4),
    qty numeric(14, 4),
    free numeric(14, 4)
);
