-- Reader database ("acsreader", the ACSREADER account) that the fingerprint readers use: AcsJobDao copies
-- persons, employees, fingerprints and visits here. Loaded by db/mariadb.sh load.

CREATE TABLE DB_PROPERTIES (
  "KEY" VARCHAR(255) NOT NULL PRIMARY KEY,
  "VALUE" VARCHAR(255)
);

-- Oracle's dictionary view of the database's accounts, over MariaDB's own.
CREATE VIEW ALL_USERS AS
  SELECT User AS USERNAME, CAST(ROW_NUMBER() OVER (ORDER BY User, Host) AS DECIMAL) AS USER_ID,
         FROM_UNIXTIME(JSON_VALUE(Priv, '$.password_last_changed')) AS CREATED
  FROM mysql.global_priv;
