-- Telbebex schema for MariaDB 10.11 (from shared/reference/schema.sql): every table and column the SQL of both parts uses.
-- =====================================================================================
-- Target: MariaDB 10.11.
--   * Table names are lower case, as most of the code spells them.  The code also
--     writes Operations, Goods, Objects, Partners, Documents, Registration, ECRReceipts,
--     VATGroups, Users/USERS, GoodsGroups, PartnersGroups, ObjectsGroups, Payments
--     (RaportDeGestiune.vb, ChartReport.vb, PrintCenter.vb, DocumentsSource.vb:281,
--     GoodsQuantity.vb:119, BaseReportViewer.vb).  On Linux that needs the server option
--     lower_case_table_names=1 (set before the data directory holds mixed-case tables).
--   * Booleans are Access style: the code compares flags with -1 (true) and 0 (false)
--     (Deleted, IsVeryUsed, IsRecipe, IsDefault), so they are signed SMALLINT, not
--     BOOLEAN/TINYINT(1) (a TINYINT(1) would come back as .NET Boolean from MySQL
--     connectors).
--   * Amounts/quantities are DOUBLE: RaportDeGestiune.vb reads them with
--     Field(Of Double) and SUM(DECIMAL) would come back as Decimal.
--   * Keys/IDs are INT (Field(Of Integer) reads; GroupID may be negative, ABS(GroupID)
--     is joined to the group's ID).
--   * No FOREIGN KEY constraints: the code joins with ABS(...), uses 0 as "no partner"
--     (operations.PartnerID <> 0) and ID 1 as a built-in row (BaseReportViewer: ID <> 1),
--     so relations are documented in comments and backed by plain indexes only.
--   * Columns whose purpose is not visible in the code are still typed from use
--     (LIKE => VARCHAR, SUM/* => DOUBLE, compared with '...' date text => DATETIME).
-- =====================================================================================

SET NAMES utf8mb4;

-- -------------------------------------------------------------------------------------
-- operations: one row per document line. A document is (OperType, Acct).
--   GoodID -> goods.ID, PartnerID -> partners.ID (0 = none), ObjectID -> objects.ID,
--   OperatorID -> users.ID (who made the document), UserID -> users.ID (GoodsInvoice_DBL,
--   OperationsPeriod_DBL join users on it), LotID -> lots.ID, CurrencyID -> currencies.ID,
--   OperType -> operationtype.ID, (OperType, Acct) -> documents.(OperType|OperType-100, Acct),
--   SrcDocID: source document number (consignments, production, revisions 0/1/2 marker).
--   Sign: +1 in / -1 out / 0 neutral (stock = SUM(Qtty*Sign)).
-- -------------------------------------------------------------------------------------
CREATE TABLE operations (
  ID            INT          NOT NULL AUTO_INCREMENT,
  OperType      INT          NOT NULL DEFAULT 0,
  Acct          INT          NOT NULL DEFAULT 0,
  GoodID        INT          NOT NULL DEFAULT 0,
  PartnerID     INT          NOT NULL DEFAULT 0,
  ObjectID      INT          NOT NULL DEFAULT 0,
  OperatorID    INT          NOT NULL DEFAULT 0,
  UserID        INT          NOT NULL DEFAULT 0,
  Qtty          DOUBLE       NOT NULL DEFAULT 0,
  Sign          INT          NOT NULL DEFAULT 0,
  PriceIn       DOUBLE       NOT NULL DEFAULT 0,
  PriceOut      DOUBLE       NOT NULL DEFAULT 0,
  VATIn         DOUBLE       NOT NULL DEFAULT 0,
  VATOut        DOUBLE       NOT NULL DEFAULT 0,
  Discount      DOUBLE       NOT NULL DEFAULT 0,     -- percent, 100 = free
  CurrencyID    INT          NOT NULL DEFAULT 1,
  CurrencyRate  DOUBLE       NOT NULL DEFAULT 1,     -- divisor, must not be 0
  Lot           VARCHAR(255) NOT NULL DEFAULT '',
  LotID         INT          NOT NULL DEFAULT 0,
  Note          VARCHAR(255)          DEFAULT NULL,
  SrcDocID      INT          NOT NULL DEFAULT 0,
  `Date`        DATETIME     NOT NULL,
  UserRealTime  DATETIME              DEFAULT NULL,
  PRIMARY KEY (ID),
  KEY ix_operations_doc (OperType, Acct),
  KEY ix_operations_good (GoodID),
  KEY ix_operations_partner (PartnerID),
  KEY ix_operations_object (ObjectID),
  KEY ix_operations_date (`Date`),
  KEY ix_operations_lot (LotID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- documents: document header (invoices, credit/debit notes, ...).
--   (OperType, Acct) -> operations; the code also matches operations.OperType + 100 =
--   documents.OperType.  PaymentType -> paymenttypes.ID.
--   DocumentType: 0/100/103 invoice kinds, 1/101/104 debit notes, 2/102/105 credit notes.
--   InvoiceNumber / ExternalInvoiceNumber are text (zero-padded, compared as strings,
--   also CAST(... AS float) and IsNumeric(...)).
-- -------------------------------------------------------------------------------------
CREATE TABLE documents (
  ID                    INT          NOT NULL AUTO_INCREMENT,
  OperType              INT          NOT NULL DEFAULT 0,
  Acct                  INT          NOT NULL DEFAULT 0,
  InvoiceNumber         VARCHAR(255) NOT NULL DEFAULT '',
  InvoiceDate           DATETIME              DEFAULT NULL,
  DocumentType          INT          NOT NULL DEFAULT 0,
  ExternalInvoiceNumber VARCHAR(255)          DEFAULT NULL,
  ExternalInvoiceDate   DATETIME              DEFAULT NULL,
  TaxDate               DATETIME              DEFAULT NULL,
  PaymentType           INT          NOT NULL DEFAULT 1,
  Recipient             VARCHAR(255)          DEFAULT NULL,
  EGN                   VARCHAR(255)          DEFAULT NULL,
  Provider              VARCHAR(255)          DEFAULT NULL,
  Reason                VARCHAR(255)          DEFAULT NULL,
  `Description`         VARCHAR(255)          DEFAULT NULL,
  Place                 VARCHAR(255)          DEFAULT NULL,
  PRIMARY KEY (ID),
  KEY ix_documents_doc (OperType, Acct),
  KEY ix_documents_invoice (InvoiceNumber)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- goods: items.  GroupID -> goodsgroups.ID via ABS(GroupID); TaxGroup -> vatgroups.ID.
--   Type: item type code (0 standard, 1 excise/material, ..., 8 packing, 12 ...).
--   PriceOut1..PriceOut10: price lists (the code builds "PriceOut" & n).
-- -------------------------------------------------------------------------------------
CREATE TABLE goods (
  ID            INT          NOT NULL AUTO_INCREMENT,
  Code          VARCHAR(255) NOT NULL DEFAULT '',
  Name          VARCHAR(255) NOT NULL DEFAULT '',
  Name2         VARCHAR(255)          DEFAULT NULL,   -- display/print name
  Barcode1      VARCHAR(255)          DEFAULT NULL,
  Barcode2      VARCHAR(255)          DEFAULT NULL,
  Barcode3      VARCHAR(255)          DEFAULT NULL,
  Catalog1      VARCHAR(255)          DEFAULT NULL,
  Catalog2      VARCHAR(255)          DEFAULT NULL,
  Catalog3      VARCHAR(255)          DEFAULT NULL,   -- GoodsReport splits it in 12 x 15 chars
  Description   TEXT                  DEFAULT NULL,
  Measure1      VARCHAR(255)          DEFAULT NULL,
  Measure2      VARCHAR(255)          DEFAULT NULL,
  Ratio         DOUBLE       NOT NULL DEFAULT 1,
  PriceIn       DOUBLE       NOT NULL DEFAULT 0,
  PriceOut1     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut2     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut3     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut4     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut5     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut6     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut7     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut8     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut9     DOUBLE       NOT NULL DEFAULT 0,
  PriceOut10    DOUBLE       NOT NULL DEFAULT 0,
  MinQtty       DOUBLE       NOT NULL DEFAULT 0,
  NormalQtty    DOUBLE       NOT NULL DEFAULT 0,
  TaxGroup      INT          NOT NULL DEFAULT 1,
  GroupID       INT          NOT NULL DEFAULT 1,
  Type          INT          NOT NULL DEFAULT 0,
  IsRecipe      SMALLINT     NOT NULL DEFAULT 0,   -- -1 = yes
  IsVeryUsed    SMALLINT     NOT NULL DEFAULT 0,   -- -1 = yes
  Deleted       SMALLINT     NOT NULL DEFAULT 0,   -- -1 = deleted/disabled
  PRIMARY KEY (ID),
  KEY ix_goods_code (Code),
  KEY ix_goods_name (Name),
  KEY ix_goods_group (GroupID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- Group tables.  Hierarchy is encoded in Code (prefix match: Code LIKE '01%' selects
-- 01, 0105, ...).  Members point here with ABS(GroupID).
-- -------------------------------------------------------------------------------------
CREATE TABLE goodsgroups (
  ID    INT          NOT NULL AUTO_INCREMENT,
  Name  VARCHAR(255) NOT NULL DEFAULT '',
  Code  VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ID),
  KEY ix_goodsgroups_code (Code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE partnersgroups (
  ID    INT          NOT NULL AUTO_INCREMENT,
  Name  VARCHAR(255) NOT NULL DEFAULT '',
  Code  VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ID),
  KEY ix_partnersgroups_code (Code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE objectsgroups (
  ID    INT          NOT NULL AUTO_INCREMENT,
  Name  VARCHAR(255) NOT NULL DEFAULT '',
  Code  VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ID),
  KEY ix_objectsgroups_code (Code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE usersgroups (
  ID    INT          NOT NULL AUTO_INCREMENT,
  Name  VARCHAR(255) NOT NULL DEFAULT '',
  Code  VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ID),
  KEY ix_usersgroups_code (Code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- partners: customers/suppliers.  GroupID -> partnersgroups.ID via ABS(GroupID).
--   *2 columns are the "display"/ship-to variants used on printed documents.
-- -------------------------------------------------------------------------------------
CREATE TABLE partners (
  ID            INT          NOT NULL AUTO_INCREMENT,
  Code          VARCHAR(255)          DEFAULT NULL,
  Company       VARCHAR(255) NOT NULL DEFAULT '',
  Company2      VARCHAR(255)          DEFAULT NULL,
  MOL           VARCHAR(255)          DEFAULT NULL,   -- responsible person
  MOL2          VARCHAR(255)          DEFAULT NULL,
  City          VARCHAR(255)          DEFAULT NULL,
  City2         VARCHAR(255)          DEFAULT NULL,
  Address       VARCHAR(255)          DEFAULT NULL,
  Address2      VARCHAR(255)          DEFAULT NULL,
  Phone         VARCHAR(255)          DEFAULT NULL,
  Phone2        VARCHAR(255)          DEFAULT NULL,
  Fax           VARCHAR(255)          DEFAULT NULL,
  Email         VARCHAR(255)          DEFAULT NULL,
  TaxNo         VARCHAR(255)          DEFAULT NULL,   -- VAT number
  Bulstat       VARCHAR(255)          DEFAULT NULL,   -- company registration number
  BankName      VARCHAR(255)          DEFAULT NULL,
  BankCode      VARCHAR(255)          DEFAULT NULL,
  BankAcct      VARCHAR(255)          DEFAULT NULL,
  BankVATName   VARCHAR(255)          DEFAULT NULL,
  BankVATCode   VARCHAR(255)          DEFAULT NULL,
  BankVATAcct   VARCHAR(255)          DEFAULT NULL,
  PriceGroup    INT          NOT NULL DEFAULT 0,      -- 0..9 = PriceOut1..PriceOut10
  Discount      DOUBLE       NOT NULL DEFAULT 0,
  Type          INT          NOT NULL DEFAULT 0,
  IsVeryUsed    SMALLINT     NOT NULL DEFAULT 0,
  GroupID       INT          NOT NULL DEFAULT 1,
  CardNumber    VARCHAR(255)          DEFAULT NULL,
  Note1         VARCHAR(255)          DEFAULT NULL,
  Note2         VARCHAR(255)          DEFAULT NULL,
  PaymentDays   INT          NOT NULL DEFAULT 0,
  Deleted       SMALLINT     NOT NULL DEFAULT 0,
  PRIMARY KEY (ID),
  KEY ix_partners_company (Company),
  KEY ix_partners_group (GroupID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- objects: locations / stores.  GroupID -> objectsgroups.ID via ABS(GroupID).
-- -------------------------------------------------------------------------------------
CREATE TABLE objects (
  ID            INT          NOT NULL AUTO_INCREMENT,
  Code          VARCHAR(255)          DEFAULT NULL,
  Name          VARCHAR(255) NOT NULL DEFAULT '',
  Name2         VARCHAR(255)          DEFAULT NULL,   -- printed name
  PriceGroup    INT          NOT NULL DEFAULT 0,      -- 0..9
  IsVeryUsed    SMALLINT     NOT NULL DEFAULT 0,
  GroupID       INT          NOT NULL DEFAULT 1,
  Deleted       SMALLINT     NOT NULL DEFAULT 0,
  PRIMARY KEY (ID),
  KEY ix_objects_group (GroupID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- users: operators.  GroupID -> usersgroups.ID via ABS(GroupID).
--   Their location and company come from configuration (Key 'configkey47' -> objects.ID,
--   'configkey49' -> registration.ID).
-- -------------------------------------------------------------------------------------
CREATE TABLE users (
  ID            INT          NOT NULL AUTO_INCREMENT,
  Code          VARCHAR(255)          DEFAULT NULL,
  Name          VARCHAR(255) NOT NULL DEFAULT '',
  Name2         VARCHAR(255)          DEFAULT NULL,   -- printed name
  IsVeryUsed    SMALLINT     NOT NULL DEFAULT 0,
  GroupID       INT          NOT NULL DEFAULT 1,
  UserLevel     INT          NOT NULL DEFAULT 0,      -- 0..3
  CardNumber    VARCHAR(255)          DEFAULT NULL,
  Deleted       SMALLINT     NOT NULL DEFAULT 0,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- operationtype: names of operation types, one column per language.
--   ID = operations.OperType / payments.OperType / ecrreceipts.OperType /
--   transformations.*OperType.  The column is picked with Config.CultureAbbreviation(False)
--   or BaseDBLayer.OperationTypeString (SQ, EN, BG, DE, GR, RO, RU, SR, TR; Polish and
--   Macedonian use EN).  CultureAbbreviation may name further languages; add a column per
--   language actually used.
-- -------------------------------------------------------------------------------------
CREATE TABLE operationtype (
  ID    INT          NOT NULL,
  BG    VARCHAR(255)          DEFAULT NULL,
  EN    VARCHAR(255)          DEFAULT NULL,
  DE    VARCHAR(255)          DEFAULT NULL,
  RU    VARCHAR(255)          DEFAULT NULL,
  TR    VARCHAR(255)          DEFAULT NULL,
  SR    VARCHAR(255)          DEFAULT NULL,
  RO    VARCHAR(255)          DEFAULT NULL,
  GR    VARCHAR(255)          DEFAULT NULL,
  SQ    VARCHAR(255)          DEFAULT NULL,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- payments: due amounts (Mode = -1) and payments (Mode = 1) per document (OperType, Acct).
--   Type -> paymenttypes.ID, PartnerID -> partners.ID, ObjectID -> objects.ID,
--   UserID -> users.ID.  EndDate = due date.  OperType 36 = advance payment.
-- -------------------------------------------------------------------------------------
CREATE TABLE payments (
  ID                INT          NOT NULL AUTO_INCREMENT,
  Acct              INT          NOT NULL DEFAULT 0,
  OperType          INT          NOT NULL DEFAULT 0,
  PartnerID         INT          NOT NULL DEFAULT 0,
  Qtty              DOUBLE       NOT NULL DEFAULT 0,    -- amount
  Mode              INT          NOT NULL DEFAULT 0,    -- -1 due, 1 paid
  Sign              INT          NOT NULL DEFAULT 0,    -- 1 income, -1 expense
  `Date`            DATETIME     NOT NULL,
  UserID            INT          NOT NULL DEFAULT 0,
  ObjectID          INT          NOT NULL DEFAULT 0,
  UserRealTime      DATETIME              DEFAULT NULL,
  Type              INT          NOT NULL DEFAULT 1,
  TransactionNumber VARCHAR(255)          DEFAULT NULL,
  EndDate           DATETIME              DEFAULT NULL,
  PRIMARY KEY (ID),
  KEY ix_payments_doc (OperType, Acct),
  KEY ix_payments_partner (PartnerID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- paymenttypes: ID, Name; PaymentMethod 1 cash, 2 bank, 3 card/POS, 4/5 other.
-- -------------------------------------------------------------------------------------
CREATE TABLE paymenttypes (
  ID            INT          NOT NULL AUTO_INCREMENT,
  Name          VARCHAR(255) NOT NULL DEFAULT '',
  PaymentMethod INT          NOT NULL DEFAULT 1,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- lots: batches.  operations.LotID / store.LotID -> lots.ID (operations.Lot and store.Lot
-- keep the lot number as text as well).
-- -------------------------------------------------------------------------------------
CREATE TABLE lots (
  ID             INT          NOT NULL AUTO_INCREMENT,
  SerialNo       VARCHAR(255)          DEFAULT NULL,
  EndDate        DATETIME              DEFAULT NULL,   -- expiry
  ProductionDate DATETIME              DEFAULT NULL,
  Location       VARCHAR(255)          DEFAULT NULL,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- store: current stock per (ObjectID, GoodID, Lot).  Price = delivery price of the lot.
-- -------------------------------------------------------------------------------------
CREATE TABLE store (
  ObjectID  INT          NOT NULL DEFAULT 0,
  GoodID    INT          NOT NULL DEFAULT 0,
  Qtty      DOUBLE       NOT NULL DEFAULT 0,
  Price     DOUBLE       NOT NULL DEFAULT 0,
  Lot       VARCHAR(255) NOT NULL DEFAULT '',
  LotID     INT          NOT NULL DEFAULT 0,
  KEY ix_store_good (GoodID),
  KEY ix_store_object_good (ObjectID, GoodID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- vatgroups: VAT rates.  goods.TaxGroup -> vatgroups.ID.  VATValue is a percent (20).
-- -------------------------------------------------------------------------------------
CREATE TABLE vatgroups (
  ID        INT          NOT NULL AUTO_INCREMENT,
  Name      VARCHAR(255) NOT NULL DEFAULT '',
  Code      VARCHAR(255)          DEFAULT NULL,
  VATValue  DOUBLE       NOT NULL DEFAULT 0,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- currencies: ID 1 = default currency (Currency holds an ISO code, e.g. 'BGN').
--   operations.CurrencyID -> currencies.ID.
-- -------------------------------------------------------------------------------------
CREATE TABLE currencies (
  ID            INT          NOT NULL AUTO_INCREMENT,
  Currency      VARCHAR(255) NOT NULL DEFAULT '',
  `Description` VARCHAR(255)          DEFAULT NULL,
  ExchangeRate  DOUBLE       NOT NULL DEFAULT 1,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- registration: own companies.  IsDefault = -1 marks the default one; a user's company
-- is configuration Key 'configkey49' -> registration.ID.
-- -------------------------------------------------------------------------------------
CREATE TABLE registration (
  ID          INT          NOT NULL AUTO_INCREMENT,
  Code        VARCHAR(255)          DEFAULT NULL,
  Company     VARCHAR(255) NOT NULL DEFAULT '',
  MOL         VARCHAR(255)          DEFAULT NULL,
  City        VARCHAR(255)          DEFAULT NULL,
  Address     VARCHAR(255)          DEFAULT NULL,
  Phone       VARCHAR(255)          DEFAULT NULL,
  Fax         VARCHAR(255)          DEFAULT NULL,
  Email       VARCHAR(255)          DEFAULT NULL,
  TaxNo       VARCHAR(255)          DEFAULT NULL,
  Bulstat     VARCHAR(255)          DEFAULT NULL,
  BankName    VARCHAR(255)          DEFAULT NULL,
  BankCode    VARCHAR(255)          DEFAULT NULL,
  BankAcct    VARCHAR(255)          DEFAULT NULL,
  BankVATAcct VARCHAR(255)          DEFAULT NULL,
  Note1       VARCHAR(255)          DEFAULT NULL,
  Note2       VARCHAR(255)          DEFAULT NULL,
  IsDefault   SMALLINT     NOT NULL DEFAULT 0,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- configuration: per-user key/value settings.  Value is text but is joined to
-- objects.ID / registration.ID ('configkey47' = location, 'configkey49' = company).
-- `Key` is a reserved word in MariaDB; the code writes configuration.[Key].
-- -------------------------------------------------------------------------------------
CREATE TABLE configuration (
  ID      INT          NOT NULL AUTO_INCREMENT,
  `Key`   VARCHAR(255) NOT NULL DEFAULT '',
  Value   VARCHAR(255)          DEFAULT NULL,
  UserID  INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (ID),
  KEY ix_configuration_key (`Key`, UserID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- applicationlog: UserID -> users.ID.
-- -------------------------------------------------------------------------------------
CREATE TABLE applicationlog (
  ID            INT          NOT NULL AUTO_INCREMENT,
  Message       TEXT                  DEFAULT NULL,
  UserID        INT          NOT NULL DEFAULT 0,
  UserRealTime  DATETIME              DEFAULT NULL,
  MessageSource VARCHAR(255)          DEFAULT NULL,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- ecrreceipts: fiscal (cash register) receipts.  (OperType, Acct) -> operations document,
--   UserID -> users.ID.  ReceiptType 1..7.  ReceiptID is also used as an operations.ID
--   substitute in RaportDeGestiune (ISNULL(ur.OldID, o.ID)), so it is INT.
-- -------------------------------------------------------------------------------------
CREATE TABLE ecrreceipts (
  ID            INT          NOT NULL AUTO_INCREMENT,
  ReceiptID     INT          NOT NULL DEFAULT 0,
  ReceiptDate   DATETIME              DEFAULT NULL,
  ReceiptType   INT          NOT NULL DEFAULT 0,
  ECRID         VARCHAR(255)          DEFAULT NULL,   -- cash register serial, LIKE-matched
  `Description` VARCHAR(255)          DEFAULT NULL,
  Total         DOUBLE       NOT NULL DEFAULT 0,
  OperType      INT          NOT NULL DEFAULT 0,
  Acct          INT          NOT NULL DEFAULT 0,
  UserID        INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (ID),
  KEY ix_ecrreceipts_doc (OperType, Acct)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- cashbook: cash in/out entries.  ObjectID -> objects.ID, UserID -> users.ID.
--   Sign 1 = incoming, -1 = expense; Profit = amount; OperType 1..10 (entry kind).
--   `Desc` is a reserved word; the code writes [Desc].
-- -------------------------------------------------------------------------------------
CREATE TABLE cashbook (
  ID        INT          NOT NULL AUTO_INCREMENT,
  `Date`    DATETIME     NOT NULL,
  `Desc`    VARCHAR(255)          DEFAULT NULL,
  OperType  INT          NOT NULL DEFAULT 0,
  Sign      INT          NOT NULL DEFAULT 0,
  Profit    DOUBLE       NOT NULL DEFAULT 0,
  UserID    INT          NOT NULL DEFAULT 0,
  ObjectID  INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- transformations: document conversion chain (Root -> From -> To documents).
--   *OperType -> operationtype.ID, *Acct = document numbers.
-- -------------------------------------------------------------------------------------
CREATE TABLE transformations (
  ID            INT NOT NULL AUTO_INCREMENT,
  RootOperType  INT NOT NULL DEFAULT 0,
  RootAcct      INT NOT NULL DEFAULT 0,
  FromOperType  INT NOT NULL DEFAULT 0,
  FromAcct      INT NOT NULL DEFAULT 0,
  ToOperType    INT NOT NULL DEFAULT 0,
  ToAcct        INT NOT NULL DEFAULT 0,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- -------------------------------------------------------------------------------------
-- system: one-row table; DocumentsSource.vb:807 selects constants FROM [system] to get
-- exactly one row ("Configuration gets one row for each row in the [system] table").
-- No column of it is read.
-- -------------------------------------------------------------------------------------
CREATE TABLE `system` (
  ID INT NOT NULL DEFAULT 1,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
