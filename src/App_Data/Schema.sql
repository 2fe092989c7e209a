-- Schema of the radiology result printing page; loaded by the start command, safe to load again.
CREATE TABLE IF NOT EXISTS patient (
    pt_no       varchar(20)  PRIMARY KEY,
    ptc_name    varchar(100) NOT NULL,
    ptc_pttype  varchar(2)   NOT NULL DEFAULT 'N',   -- VV: VVIP, VI: VIP
    ptc_mlc     varchar(1)   NOT NULL DEFAULT 'N',   -- Y: medico-legal case
    ptc_email   varchar(100)
);

CREATE TABLE IF NOT EXISTS procedure_group (
    pg_code   varchar(10)  PRIMARY KEY,
    pgc_desc  varchar(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS procedure (
    pd_code   varchar(10)  PRIMARY KEY,
    pdc_desc  varchar(100) NOT NULL,
    pg_code   varchar(10)  NOT NULL REFERENCES procedure_group
);

CREATE TABLE IF NOT EXISTS bill (
    bm_no     varchar(20) PRIMARY KEY,
    bmd_date  timestamp   NOT NULL,
    pt_no     varchar(20) NOT NULL REFERENCES patient,
    ho_code   varchar(10) NOT NULL,
    ou_code   varchar(10) NOT NULL,
    ip_no     varchar(20)
);

-- The lines of a bill share its serial bmc_slno and are counted by bmc_cnt.
CREATE TABLE IF NOT EXISTS bill_line (
    bmc_slno      varchar(20) NOT NULL,
    bmc_cnt       integer     NOT NULL,
    bm_no         varchar(20) NOT NULL REFERENCES bill,
    pd_code       varchar(10) NOT NULL REFERENCES procedure,
    bmc_er        varchar(1)  NOT NULL DEFAULT 'N',   -- Y: emergency
    bmc_ipopind   varchar(2)  NOT NULL,               -- IP or OP
    bmc_mobileno  varchar(20),
    PRIMARY KEY (bmc_slno, bmc_cnt)
);

-- One radiology result (scan) per bill line.
CREATE TABLE IF NOT EXISTS rad_result (
    scan_no         serial       PRIMARY KEY,
    bmc_slno        varchar(20)  NOT NULL,
    bmc_cnt         integer      NOT NULL,
    tsc_pdcodesub   varchar(10),
    resulttest      varchar(200) NOT NULL,
    src_radorderno  varchar(20),
    src_repstatus   varchar(1)   NOT NULL DEFAULT 'F',
    scan_entered    varchar(1)   NOT NULL DEFAULT 'N',
    scan_checked    varchar(1)   NOT NULL DEFAULT 'N',   -- Y: verified, P: provisional, N: not verified
    scan_printed    varchar(1)   NOT NULL DEFAULT 'N',   -- Y: printed
    scan_entrydate  timestamp,
    UNIQUE (bmc_slno, bmc_cnt),
    FOREIGN KEY (bmc_slno, bmc_cnt) REFERENCES bill_line
);

CREATE TABLE IF NOT EXISTS rad_delivery (
    rd_id             serial       PRIMARY KEY,
    bmc_slno          varchar(20)  NOT NULL,
    bmc_cnt           integer      NOT NULL,
    pd_code           varchar(10)  NOT NULL,
    us_code           varchar(20)  NOT NULL,
    apply_all_bills   varchar(1)   NOT NULL,
    delivered_to      varchar(100) NOT NULL,
    all_film_details  varchar(1)   NOT NULL,
    delivered_at      timestamp    NOT NULL DEFAULT now()
);

CREATE TABLE IF NOT EXISTS rad_ho_parameter (
    ho_code     varchar(10) PRIMARY KEY,
    backdays    integer     NOT NULL DEFAULT 0,
    rad_outlet  varchar(10) NOT NULL
);

CREATE TABLE IF NOT EXISTS rad_outlet_parameter (
    ho_code                      varchar(10) NOT NULL,
    ou_code                      varchar(10) NOT NULL,
    delivery_marking_on_print    varchar(1)  NOT NULL DEFAULT 'N',
    order_acceptance_before_entry varchar(1) NOT NULL DEFAULT 'N',
    PRIMARY KEY (ho_code, ou_code)
);

CREATE TABLE IF NOT EXISTS user_procedure_group (
    us_code      varchar(20) NOT NULL,
    module_code  varchar(10) NOT NULL,
    pg_code      varchar(10) NOT NULL REFERENCES procedure_group,
    PRIMARY KEY (us_code, module_code, pg_code)
);

CREATE TABLE IF NOT EXISTS user_menu (
    ho_code         varchar(10) NOT NULL,
    us_code         varchar(20) NOT NULL,
    module_code     varchar(10) NOT NULL,
    cmenu_uniqueid  varchar(50) NOT NULL,
    PRIMARY KEY (ho_code, us_code, module_code, cmenu_uniqueid)
);
