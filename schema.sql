-- The tables and procedure the program queries. Load into the database the settings name
-- (zendanor_finger by default): mariadb zendanor_finger < schema.sql

-- Employees: one row each, as the terminals' user.dat records carry them.
CREATE TABLE combo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  rollno INT NOT NULL,
  empname VARCHAR(50) NOT NULL DEFAULT '',
  password VARCHAR(24) NULL,
  finger BLOB NULL,
  privilege INT NOT NULL DEFAULT 0,
  status INT NOT NULL DEFAULT 0,
  refdev INT NOT NULL DEFAULT 0,
  del INT NOT NULL DEFAULT 0,
  rec INT NOT NULL DEFAULT 0
);

-- Terminals: Mno is the machine number in 1_attlog.dat; logcnt is what spDownCalc counted last.
CREATE TABLE dev_info (
  did INT AUTO_INCREMENT PRIMARY KEY,
  Mno INT NOT NULL,
  del INT NOT NULL DEFAULT 0,
  logcnt INT NOT NULL DEFAULT 0
);

-- Punches: a punch read again hits the unique key and is not added twice.
CREATE TABLE ShiftLog (
  userid VARCHAR(24) NOT NULL,
  sldate DATETIME NOT NULL,
  stype INT NOT NULL,
  v_mode INT NOT NULL,
  devid INT NOT NULL,
  UNIQUE KEY punch (userid, sldate)
);

-- DType 2: the number of ShiftLog rows of device vDevID that are new since the previous call.
DELIMITER //
CREATE PROCEDURE spDownCalc(IN vDevID INT, IN DType INT, OUT tOut VARCHAR(15))
BEGIN
  DECLARE total INT;
  SET tOut = '0';
  IF DType = 2 THEN
    SELECT COUNT(*) INTO total FROM ShiftLog WHERE devid = vDevID;
    SELECT CAST(total - logcnt AS CHAR) INTO tOut FROM dev_info WHERE did = vDevID;
    UPDATE dev_info SET logcnt = total WHERE did = vDevID;
  END IF;
END //
DELIMITER ;
