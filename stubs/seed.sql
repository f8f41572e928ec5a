-- Sample master data of the modules this one reads from (projects, currencies, partners, strukturunits), for the
-- stand-in database. Channel KSN; one project of another channel. No tenders.
INSERT INTO mst_currency (currency_id, currency_name) VALUES
    ('IDR', 'Rupiah'),
    ('USD', 'US Dollar');

INSERT INTO mst_rekanan (rekanan_id, rekanan_name, channel_id) VALUES
    ('R001', 'PT Maju Jaya', 'KSN'),
    ('R002', 'CV Sinar Abadi', 'KSN'),
    ('R003', 'PT Karya Bangun', 'KSN');

INSERT INTO mst_strukturunit (strukturunit_id, strukturunit_name, channel_id) VALUES
    ('SU01', 'Divisi Gedung', 'KSN'),
    ('SU02', 'Divisi Jalan', 'KSN'),
    ('SU03', 'Divisi Jembatan', 'KSN');

INSERT INTO mst_project (project_id, project_name, project_datestart, project_duration, project_idr, project_isgroup,
                         project_path, project_parent, project_qty, currency_id, strukturunit_id, channel_id) VALUES
    ('P01', 'Gedung Kantor Pusat', '2026-01-05', 365, 1000000000, true, 'P01', '0', 1, 'IDR', 'SU01', 'KSN'),
    ('P0101', 'Struktur Bangunan', '2026-01-05', 180, 600000000, true, 'P01/01', 'P01', 1, 'IDR', 'SU02', 'KSN'),
    ('P010101', 'Pondasi', '2026-01-05', 60, 250000000, false, 'P01/01/01', 'P0101', 1, 'IDR', 'SU02', 'KSN'),
    ('P0102', 'Instalasi Listrik', '2026-07-01', 90, 150000000, false, 'P01/02', 'P01', 1, 'IDR', 'SU03', 'KSN'),
    ('P03', 'Jalan Akses Proyek', '2026-03-01', 120, 400000000, false, 'P03', '0', 1, 'IDR', 'SU02', 'KSN'),
    ('P02', 'Gudang Cabang Timur', '2026-02-01', 200, 300000000, false, 'P02', '0', 1, 'IDR', 'SU01', 'JTM');
