-- Tables of the Rate Editing page (IndentBLL.vb). Safe to run again.
CREATE TABLE IF NOT EXISTS ho_param (
    hon_inventorydecimal integer NOT NULL
);
CREATE TABLE IF NOT EXISTS store (
    st_code varchar(20) PRIMARY KEY,
    stc_desc varchar(100) NOT NULL,
    ho_code varchar(20) NOT NULL,
    -- The page lists the stores of status '1'.
    stc_status varchar(1) NOT NULL DEFAULT '1'
);
CREATE TABLE IF NOT EXISTS med_category (
    mc_code varchar(20) PRIMARY KEY,
    mcc_desc varchar(100) NOT NULL,
    mcc_alias varchar(50)
);
CREATE TABLE IF NOT EXISTS tax (
    tx_code varchar(20) PRIMARY KEY,
    txc_desc varchar(100) NOT NULL,
    txn_salper numeric(8,2) NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS item (
    it_code varchar(20) PRIMARY KEY,
    itc_desc varchar(200) NOT NULL,
    itc_alias varchar(50),
    mc_code varchar(20) REFERENCES med_category,
    tx_code varchar(20) REFERENCES tax,
    -- N: a batch's sale rate may not go below its cost rate.
    itc_mrpless_stockval varchar(1) NOT NULL DEFAULT 'Y'
);
-- One row a stock batch, keyed by the document that brought it in.
CREATE TABLE IF NOT EXISTS item_stock (
    it_code varchar(20) NOT NULL REFERENCES item,
    itc_doctype varchar(10) NOT NULL,
    itc_docno varchar(20) NOT NULL,
    itc_slno integer NOT NULL,
    st_code varchar(20) NOT NULL REFERENCES store,
    itd_docdt date,
    batch varchar(50),
    mrp numeric(18,4),
    cost_rate numeric(18,4),
    sale_rate numeric(18,4),
    tx_code varchar(20) REFERENCES tax,
    PRIMARY KEY (it_code, itc_doctype, itc_docno, itc_slno)
);
-- The before/after record of each revised batch.
CREATE TABLE IF NOT EXISTS rate_edit_log (
    id serial PRIMARY KEY,
    it_code varchar(20) NOT NULL,
    itc_docno varchar(20) NOT NULL,
    itc_doctype varchar(10) NOT NULL,
    itc_slno integer NOT NULL,
    -- The batch's sale rate before the change.
    original_mrp numeric(18,4),
    prev_value text,
    curr_value text,
    edited_on timestamp NOT NULL DEFAULT now()
);
