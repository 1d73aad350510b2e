-- Histopathology report fields listed and edited by LabResult/HistoPathologySettings.aspx.
CREATE TABLE histopathology_settings (
    hp_slno      integer     PRIMARY KEY,
    hpc_realname varchar(50) NOT NULL,
    hpc_dispname varchar(50) NOT NULL,
    hpc_status   char(1)     NOT NULL DEFAULT 'Y' CHECK (hpc_status IN ('Y', 'N'))
);

INSERT INTO histopathology_settings (hp_slno, hpc_realname, hpc_dispname, hpc_status) VALUES
    (1, 'SPECIMEN', 'Specimen', 'Y'),
    (2, 'CLINICAL_HISTORY', 'Clinical History', 'Y'),
    (3, 'GROSS_EXAMINATION', 'Gross Examination', 'Y'),
    (4, 'MICROSCOPIC_EXAMINATION', 'Microscopic Examination', 'Y'),
    (5, 'SPECIAL_STAINS', 'Special Stains', 'N'),
    (6, 'DIAGNOSIS', 'Diagnosis', 'Y');
