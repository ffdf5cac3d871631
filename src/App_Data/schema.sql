-- The diets booked for admitted patients, with each booked diet's serving mark.
CREATE TABLE IF NOT EXISTS patient (
    pt_no        varchar(20) PRIMARY KEY,
    ptc_ptname   varchar(100) NOT NULL,
    ptc_sex      varchar(10),
    ptn_yearage  integer,
    ptn_monthage integer,
    ptn_dayage   integer
);

CREATE TABLE IF NOT EXISTS diet_booking (
    db_slno      integer NOT NULL,
    dbn_order    integer NOT NULL,
    pt_no        varchar(20) NOT NULL REFERENCES patient,
    ip_no        varchar(20) NOT NULL,
    dtc_desc     varchar(100) NOT NULL,
    csc_desc     varchar(50) NOT NULL,
    dbc_mark     char(1) NOT NULL DEFAULT 'N',
    dbd_markdate date,
    dbc_markuser varchar(20),
    PRIMARY KEY (db_slno, dbn_order)
);
