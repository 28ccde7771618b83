-- Sample data for trying the page: stands in for the hospital's records. Loaded after
-- db/schema.sql by start.sh. Dates are set relative to today.

INSERT INTO patients (pt_no, name, gender, birth_date) VALUES
    ('P001', 'Anita Rao', 'F', current_date - 2 - interval '3 years 12 days'),
    ('P002', 'Joseph Mathew', 'M', '1961-04-09'),
    ('P003', 'Lakshmi Nair', 'F', '1978-11-23');

INSERT INTO doctors (doc_code, doc_name) VALUES
    ('D001', 'Suresh Kumar'),
    ('D002', 'Meera Pillai'),
    ('D003', 'Arun Thomas'),
    ('D004', 'Farah Khan');

-- IP003 has been discharged already.
INSERT INTO admissions (ip_no, pt_no, doc_code, admit_date, nursing_station, room_type, room, bed_no, ipc_status) VALUES
    ('IP001', 'P001', 'D001', current_date - 2 + time '09:30', 'NS-2 Paediatrics', 'General Ward', NULL, 'B-12', NULL),
    ('IP002', 'P002', 'D002', current_date - 5 + time '14:10', 'NS-1 Medical', 'Private', 'Room 104', '104-A', NULL),
    ('IP003', 'P003', 'D003', current_date - 9 + time '08:00', 'NS-1 Medical', 'Semi Private', 'Room 110', '110-B', 'D');

INSERT INTO medicine_requests (ip_no, generic_name, medicine, qty, req_date, issued) VALUES
    ('IP001', 'Paracetamol', 'Paracetamol Syrup 120mg/5ml', 1, now() - interval '5 hours', false),
    ('IP001', 'Amoxicillin', 'Amoxicillin Dry Syrup 125mg', 2, now() - interval '3 hours', false),
    ('IP001', 'Ondansetron', 'Ondansetron Syrup 2mg/5ml', 1, now() - interval '1 day', true),
    ('IP002', 'Metformin', 'Metformin 500mg Tab', 10, now() - interval '2 hours', false);

INSERT INTO procedure_orders (ip_no, procedure_name, qty, req_date, done) VALUES
    ('IP001', 'Nebulization', 2, now() - interval '4 hours', false),
    ('IP001', 'IV Cannulation', 1, now() - interval '1 day', true),
    ('IP002', 'Blood Sugar Monitoring', 3, now() - interval '6 hours', false);

INSERT INTO refund_requests (ip_no, req_date, item_desc, mrp, batch_no, qty, loose, returned_qty) VALUES
    ('IP001', now() - interval '2 hours', 'Cefixime Syrup 50mg', 86.50, 'CF2291', 1, 0, 0),
    ('IP001', now() - interval '1 hour', 'ORS Sachet', 21.00, 'OR118', 3, 0, 0),
    ('IP001', now() - interval '1 day', 'Salbutamol Respules', 12.25, 'SB702', 5, 2, 5);

-- The discharge checklist: two mandatory pages, one optional. IP002's checklist is complete.
INSERT INTO form_pages (form_code, page_code, mandatory) VALUES
    ('DCHK', 'SUMMARY', true),
    ('DCHK', 'MEDS', true),
    ('DCHK', 'NOTES', false);

INSERT INTO form_entries (form_code, page_code, ref_no, ref_type) VALUES
    ('DCHK', 'SUMMARY', 'IP001', 'IP'),
    ('DCHK', 'SUMMARY', 'IP002', 'IP'),
    ('DCHK', 'MEDS', 'IP002', 'IP');
