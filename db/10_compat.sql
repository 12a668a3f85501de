-- Stored functions for the SQL Server spellings the code uses: IsNumeric, GETDATE.
DELIMITER //
-- SQL Server ISNUMERIC: 1 if the text is a number, else 0 (approximation: optional sign,
-- digits with optional decimal point, optional exponent, surrounding blanks allowed).
CREATE OR REPLACE FUNCTION IsNumeric(s VARCHAR(255)) RETURNS INT
  DETERMINISTIC NO SQL
  RETURN IF(s IS NULL, 0,
            s REGEXP '^[[:space:]]*[-+]?([0-9]+([.][0-9]*)?|[.][0-9]+)([eE][-+]?[0-9]+)?[[:space:]]*$')//
-- SQL Server GETDATE() (OwnerReport_DBL.vb:119).
CREATE OR REPLACE FUNCTION GETDATE() RETURNS DATETIME
  NOT DETERMINISTIC NO SQL
  RETURN NOW()//
DELIMITER ;
