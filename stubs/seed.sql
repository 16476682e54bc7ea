-- Stand-in data for what other modules of the hospital system keep: doctors, consulting sessions,
-- hospital settings and bookings. Loaded by start.sh after db/schema.sql.
INSERT INTO consulting_session VALUES ('S1', 'Morning'), ('S2', 'Afternoon'), ('S3', 'Evening');

INSERT INTO doctor VALUES
    ('D001', 'Anita Rao', 'H01', 'Y', 'N'),
    ('D002', 'Bala Krishnan', 'H01', 'Y', 'N'),
    ('D003', 'Chitra Menon', 'H01', 'N', 'N'),
    ('D004', 'David Thomas', 'H02', 'Y', 'N');

INSERT INTO hospital_settings VALUES ('N');

-- Dr. Bala Krishnan has an appointment on the morning of 10/03/2027, a cancelled one that evening,
-- and a visit on the afternoon of 11/03/2027.
INSERT INTO appointment_booking VALUES
    ('D002', 'S1', 'H01', '2027-03-10', 'A', 'N'),
    ('D002', 'S3', 'H01', '2027-03-10', 'A', 'Y'),
    ('D002', 'S2', 'H01', '2027-03-11', 'D', 'N');
