-- Tables that the discharge request page's data layer (src/Domain) reads and writes.

CREATE TABLE patients (
    pt_no       varchar(20) PRIMARY KEY,
    name        varchar(100) NOT NULL,
    gender      char(1) NOT NULL,
    birth_date  date NOT NULL
);

CREATE TABLE doctors (
    doc_code    varchar(20) PRIMARY KEY,
    doc_name    varchar(100) NOT NULL
);

-- ipc_dicreqstatus is 'Y' while a discharge request is pending; ipc_status stays null until the
-- patient is discharged.
CREATE TABLE admissions (
    ip_no            varchar(20) PRIMARY KEY,
    pt_no            varchar(20) NOT NULL REFERENCES patients,
    doc_code         varchar(20) NOT NULL REFERENCES doctors,
    admit_date       timestamp NOT NULL,
    nursing_station  varchar(50) NOT NULL,
    room_type        varchar(50) NOT NULL,
    room             varchar(50),
    bed_no           varchar(20) NOT NULL,
    ipc_dicreqstatus char(1) NOT NULL DEFAULT 'N',
    ipc_status       char(1)
);

-- A request is pending until it is cancelled. reason is one of R, E, H, Q, S, O; doc_code is the
-- doctor chosen for a special request (S).
CREATE TABLE discharge_requests (
    id              serial PRIMARY KEY,
    ip_no           varchar(20) NOT NULL REFERENCES admissions,
    discharge_date  date NOT NULL,
    reason          char(1) NOT NULL,
    doc_code        varchar(20) REFERENCES doctors,
    requested_by    varchar(20) NOT NULL,
    requested_at    timestamp NOT NULL,
    cancelled_by    varchar(20),
    cancelled_at    timestamp
);

CREATE TABLE medicine_requests (
    id            serial PRIMARY KEY,
    ip_no         varchar(20) NOT NULL REFERENCES admissions,
    generic_name  varchar(100) NOT NULL,
    medicine      varchar(100) NOT NULL,
    qty           integer NOT NULL,
    req_date      timestamp NOT NULL,
    issued        boolean NOT NULL DEFAULT false
);

CREATE TABLE procedure_orders (
    id              serial PRIMARY KEY,
    ip_no           varchar(20) NOT NULL REFERENCES admissions,
    procedure_name  varchar(100) NOT NULL,
    qty             integer NOT NULL,
    req_date        timestamp NOT NULL,
    done            boolean NOT NULL DEFAULT false
);

-- returned_qty is what the pharmacy has taken back so far.
CREATE TABLE refund_requests (
    id            serial PRIMARY KEY,
    ip_no         varchar(20) NOT NULL REFERENCES admissions,
    req_date      timestamp NOT NULL,
    item_desc     varchar(100) NOT NULL,
    mrp           numeric(10,2) NOT NULL,
    batch_no      varchar(30) NOT NULL,
    qty           integer NOT NULL,
    loose         integer NOT NULL DEFAULT 0,
    returned_qty  integer NOT NULL DEFAULT 0
);

-- The pages of a form (such as the discharge checklist), and which of them must be filled.
CREATE TABLE form_pages (
    form_code  varchar(20) NOT NULL,
    page_code  varchar(20) NOT NULL,
    mandatory  boolean NOT NULL,
    PRIMARY KEY (form_code, page_code)
);

-- One row for each form page filled for a reference, such as an in-patient (ref_type 'IP').
CREATE TABLE form_entries (
    form_code  varchar(20) NOT NULL,
    page_code  varchar(20) NOT NULL,
    ref_no     varchar(20) NOT NULL,
    ref_type   varchar(10) NOT NULL,
    FOREIGN KEY (form_code, page_code) REFERENCES form_pages
);
