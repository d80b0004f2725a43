-- Store Return Marking: the tables that the business layer reads and writes.
CREATE TABLE store_counter (
    psc_code varchar(20) PRIMARY KEY,
    psc_name varchar(100) NOT NULL,
    psn_grnqtydecimal integer NOT NULL DEFAULT 2
);

CREATE TABLE hospital_settings (
    hon_inventorydecimal integer NOT NULL DEFAULT 2,
    central_store boolean NOT NULL DEFAULT false
);
INSERT INTO hospital_settings DEFAULT VALUES;

CREATE TABLE store_return (
    smc_slno varchar(16) PRIMARY KEY,
    psc_code varchar(20) NOT NULL REFERENCES store_counter,
    sm_no varchar(30) NOT NULL,
    smd_date date NOT NULL,
    smc_returby varchar(100),
    smc_recvdby varchar(100),
    mhc_desc varchar(100) NOT NULL,
    ouc_desc varchar(100) NOT NULL,
    smc_entremarks varchar(500)
);

CREATE TABLE store_return_line (
    smc_slno varchar(16) NOT NULL REFERENCES store_return,
    it_code varchar(30) NOT NULL,
    itc_desc varchar(200) NOT NULL,
    mcc_alias varchar(50),
    mcc_batchrqd varchar(1) NOT NULL DEFAULT 'Y',
    itc_batchno varchar(30),
    suc_name varchar(100),
    itd_expdate date,
    sdn_qty numeric(12,3),
    itn_mrp numeric(12,2) NOT NULL,
    itc_docno varchar(30) NOT NULL,
    itd_docdt timestamp(0) NOT NULL,
    itc_doctype varchar(10) NOT NULL,
    marked boolean NOT NULL DEFAULT false
);
