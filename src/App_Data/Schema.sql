-- The tables of the progress-notes page; loading this file again changes nothing.
CREATE TABLE IF NOT EXISTS EMPANELLED_PROGRESS_NOTES (
    ED_SLNO integer GENERATED ALWAYS AS IDENTITY PRIMARY KEY,
    PT_NO text NOT NULL,
    EXTSLNO text NOT NULL,
    DO_CODE text NOT NULL,
    REF_DOCODE text,
    EDD_DATE timestamp NOT NULL,
    EDC_NOTES text
);

-- Written by the admission desk's part of the hospital's system; the page only reads it.
CREATE TABLE IF NOT EXISTS IP_ADMISSIONS (
    PT_NO text NOT NULL,
    VISIT_NO text NOT NULL,
    DO_CODE text NOT NULL,
    ADMIT_DATE timestamp NOT NULL,
    DISCHARGE_DATE timestamp
);
