-- Chart Issue: the tables the page reads and writes (PostgreSQL).

CREATE TABLE hospital (
    ho_code     varchar(10)  PRIMARY KEY,
    hoc_name    varchar(100) NOT NULL,
    hoc_path    varchar(200) NOT NULL DEFAULT '',  -- folder of the patients' photos, returned as "path"
    hon_fmonth  integer      NOT NULL DEFAULT 4    -- first month of the financial year
);

CREATE TABLE salutation (
    sa_code    varchar(10) PRIMARY KEY,
    sac_alias  varchar(10) NOT NULL
);

CREATE TABLE patient (
    pt_no         varchar(10)  PRIMARY KEY,
    ho_code       varchar(10)  NOT NULL REFERENCES hospital,
    sa_code       varchar(10)  REFERENCES salutation,
    ptc_ptname    varchar(100) NOT NULL,
    ptc_sex       char(1),
    ptd_dob       date,
    ptn_yearage   integer,
    ptn_monthage  integer,
    ptn_dayage    integer,
    ptc_loadd1    varchar(100),
    ptc_loadd2    varchar(100),
    ptc_loadd3    varchar(100),
    ptc_loadd4    varchar(100),
    ptc_mobile    varchar(20),
    ptc_lopin     varchar(10),
    ptc_photo     varchar(100)
);

-- Outlets or departments a chart is issued to, per hospital.
CREATE TABLE outlet (
    ou_code   varchar(10)  PRIMARY KEY,
    ho_code   varchar(10)  NOT NULL REFERENCES hospital,
    ouc_desc  varchar(100) NOT NULL
);

CREATE TABLE chart_issue (
    rr_slno            serial       PRIMARY KEY,
    pt_no              varchar(10)  NOT NULL REFERENCES patient,
    rrd_date           timestamp    NOT NULL,
    rrc_desc           varchar(80),
    rrc_reqby          varchar(40)  NOT NULL,
    rrc_taken          varchar(40)  NOT NULL,
    rrc_cancel         char(1)      NOT NULL DEFAULT '',  -- 'C' when cancelled
    rrc_chatoutstatus  char(1)      NOT NULL DEFAULT 'Y', -- 'Y' while the chart is out
    ou_code            varchar(10)  NOT NULL REFERENCES outlet,
    us_code            varchar(20)  NOT NULL,
    rrc_mhcode         varchar(10)  NOT NULL REFERENCES hospital
);

-- Audit rows of edits and cancellations.
CREATE TABLE app_log (
    ap_slno          serial      PRIMARY KEY,
    apc_module       varchar(10),
    apc_docno        varchar(20),
    apd_docdate      timestamp,
    apc_type         varchar(40),
    apc_before       varchar(200),
    apc_action       char(1),
    apc_after        varchar(200),
    pt_no            varchar(10),
    us_code          varchar(20),
    created_us_code  varchar(20),
    apc_mhcode       varchar(10),
    apd_created      timestamp   NOT NULL DEFAULT now()
);

-- One row: true when charts go straight to departments ("Department"), else to outlets ("Outlet").
CREATE TABLE mrd_settings (
    direct_chart_issue_only  boolean NOT NULL DEFAULT false
);
