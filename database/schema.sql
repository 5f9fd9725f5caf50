-- Schema of the ERP for MariaDB: every table and procedure the jobs use. Each part adds its own section.

-- ==== 001 base ====
-- The counters behind saspglo_hdr: one row per key, the last number handed out.
CREATE TABLE IF NOT EXISTS SATBGLO_HDR (
  CHAVE VARCHAR(60) NOT NULL PRIMARY KEY,
  ULTIMO INT NOT NULL
);

DELIMITER //
-- Hands out the next number of a key (first number 1), as one row with the column Prox_val.
CREATE OR REPLACE PROCEDURE saspglo_hdr(IN p_empresa INT, IN p_filial INT, IN p_chave VARCHAR(60))
BEGIN
  INSERT INTO SATBGLO_HDR (CHAVE, ULTIMO) VALUES (p_chave, LAST_INSERT_ID(1))
    ON DUPLICATE KEY UPDATE ULTIMO = LAST_INSERT_ID(ULTIMO + 1);
  SELECT LAST_INSERT_ID() AS Prox_val;
END //
DELIMITER ;

