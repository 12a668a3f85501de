-- Reference rows a job needs: own company, admin user 1 with his company, groups, currencies, VAT groups, the one-row system table.
SET NAMES utf8mb4;

INSERT INTO `system` (ID) VALUES (1);

INSERT INTO registration (ID, Code, Company, MOL, City, Address, Phone, Fax, Email, TaxNo, Bulstat,
                          BankName, BankCode, BankAcct, BankVATAcct, Note1, Note2, IsDefault)
VALUES (1, '1', 'Telbebex Ltd', 'Ivan Petrov', 'Sofia', '1 Vitosha Blvd', '+359 2 123 4567', '+359 2 123 4568',
        'office@telbebex.example', 'BG123456789', '123456789', 'First Bank', 'FBNKBGSF',
        'BG11FBNK12345678901234', 'BG22FBNK12345678901234', '', '', -1);

INSERT INTO usersgroups (ID, Name, Code) VALUES (1, 'Users', '1');
INSERT INTO objectsgroups (ID, Name, Code) VALUES (1, 'Locations', '1');
INSERT INTO partnersgroups (ID, Name, Code) VALUES (1, 'Partners', '1');
INSERT INTO goodsgroups (ID, Name, Code) VALUES (1, 'Goods', '1');

INSERT INTO users (ID, Code, Name, Name2, IsVeryUsed, GroupID, UserLevel, CardNumber, Deleted)
VALUES (1, '1', 'Administrator', 'Administrator', 0, 1, 2, '', 0);

INSERT INTO objects (ID, Code, Name, Name2, PriceGroup, IsVeryUsed, GroupID, Deleted)
VALUES (1, '1', 'Main store', 'Main store', 0, 0, 1, 0);

INSERT INTO configuration (`Key`, Value, UserID) VALUES ('configkey49', '1', 1);

INSERT INTO currencies (ID, Currency, `Description`, ExchangeRate) VALUES
  (1, 'BGN', 'Bulgarian lev', 1),
  (2, 'EUR', 'Euro', 1.95583),
  (3, 'USD', 'US dollar', 1.8);

INSERT INTO vatgroups (ID, Name, Code, VATValue) VALUES
  (1, 'VAT 20%', 'A', 20),
  (2, 'VAT 9%', 'B', 9),
  (3, 'VAT 0%', 'C', 0);

-- The lot of operations and stock without a lot (LotID 0, the schema's default); the documents' SQL joins it.
SET SESSION sql_mode = CONCAT(@@SESSION.sql_mode, ',NO_AUTO_VALUE_ON_ZERO');
INSERT INTO lots (ID) VALUES (0);

INSERT INTO partners (ID, Code, Company, Company2, City, GroupID) VALUES (1, '1', 'Retail customer', 'Retail customer', 'Sofia', 1);
