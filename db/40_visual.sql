-- Stored functions for the Access date spellings of the visual report's SQL (002 BaseReportViewer.vb):
-- DateAdd, DatePart, CSTR, Cvdate. (Access Format() is turned into DATE_FORMAT by Database.AdaptSql: MariaDB's
-- built-in FORMAT would win over a stored one; Access weekday() is written DAYOFWEEK() there, the same numbering.)
DELIMITER //
-- Access DateAdd(interval, number, date): 'yyyy' years, 'q' quarters, 'm' months, 'y'/'d'/'w' days, 'ww' weeks,
-- 'h' hours, 'n' minutes, 's' seconds.
CREATE OR REPLACE FUNCTION DateAdd(interv VARCHAR(4), n DOUBLE, d DATETIME) RETURNS DATETIME
  DETERMINISTIC NO SQL
  RETURN CASE LOWER(interv)
           WHEN 'yyyy' THEN d + INTERVAL FLOOR(n) YEAR
           WHEN 'q' THEN d + INTERVAL FLOOR(n) * 3 MONTH
           WHEN 'm' THEN d + INTERVAL FLOOR(n) MONTH
           WHEN 'ww' THEN d + INTERVAL FLOOR(n) * 7 DAY
           WHEN 'h' THEN d + INTERVAL FLOOR(n) HOUR
           WHEN 'n' THEN d + INTERVAL FLOOR(n) MINUTE
           WHEN 's' THEN d + INTERVAL FLOOR(n) SECOND
           ELSE d + INTERVAL FLOOR(n) DAY
         END//
-- Access DatePart(interval, date): 'yyyy' year, 'q' quarter, 'm' month, 'y' day of the year, 'd' day,
-- 'w' weekday (1 = Sunday), 'ww' week (Sunday first), 'h', 'n', 's'.
CREATE OR REPLACE FUNCTION DatePart(interv VARCHAR(4), d DATETIME) RETURNS INT
  DETERMINISTIC NO SQL
  RETURN CASE LOWER(interv)
           WHEN 'yyyy' THEN YEAR(d)
           WHEN 'q' THEN QUARTER(d)
           WHEN 'm' THEN MONTH(d)
           WHEN 'y' THEN DAYOFYEAR(d)
           WHEN 'd' THEN DAY(d)
           WHEN 'w' THEN DAYOFWEEK(d)
           WHEN 'ww' THEN WEEK(d, 0) + 1
           WHEN 'h' THEN HOUR(d)
           WHEN 'n' THEN MINUTE(d)
           WHEN 's' THEN SECOND(d)
         END//
-- Access CStr(x): the text of a value.
CREATE OR REPLACE FUNCTION CSTR(x VARCHAR(255)) RETURNS VARCHAR(255)
  DETERMINISTIC NO SQL
  RETURN x//
-- Access CVDate(text): a date from text written d.m.yy (as Format(d, 'd.m.yy') writes it), d.m.yyyy or yyyy-mm-dd.
CREATE OR REPLACE FUNCTION Cvdate(s VARCHAR(255)) RETURNS DATETIME
  DETERMINISTIC NO SQL
  RETURN CASE
           WHEN s REGEXP '^[0-9]{1,2}[.][0-9]{1,2}[.][0-9]{2}$' THEN STR_TO_DATE(s, '%e.%c.%y')
           WHEN s REGEXP '^[0-9]{1,2}[.][0-9]{1,2}[.][0-9]{4}$' THEN STR_TO_DATE(s, '%e.%c.%Y')
           WHEN s REGEXP '^[0-9]{4}-[0-9]{1,2}-[0-9]{1,2}' THEN CAST(s AS DATETIME)
         END//
DELIMITER ;
