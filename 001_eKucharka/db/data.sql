/* eKucharka: schema and seed of data.int, the empty database that the program copies to
   data.dnk on first start (Main.PripojeniTabulky). The build runs this file with
   isql-fb -user SYSDBA -ch UTF8 -b -i data.sql in the folder where data.int is to be made.
   Firebird 3 (ODS 12), embedded, dialect 3, character set WIN1250. No recipes. */
SET SQL DIALECT 3;
CREATE DATABASE 'data.int'
  PAGE_SIZE 8192 DEFAULT CHARACTER SET WIN1250 COLLATION WIN_CZ;

/* ---------- settings ---------- */
CREATE TABLE Settings (
  NameN            VARCHAR(100)  NOT NULL,
  ValueN           VARCHAR(2000),
  CONSTRAINT PK_Settings PRIMARY KEY (NameN)
);

CREATE TABLE SettingsExtended (
  NameN            VARCHAR(100)  NOT NULL,
  ValueN           BLOB SUB_TYPE TEXT,
  CONSTRAINT PK_SettingsExtended PRIMARY KEY (NameN)
);

/* ---------- recipes ---------- */
CREATE TABLE Recipe (
  rID               VARCHAR(100)  NOT NULL,
  rOwner_ID         VARCHAR(100),
  rCategory_ID      INTEGER       DEFAULT 0,
  rSubCategory_ID   INTEGER       DEFAULT 0,
  rCountry_ID       INTEGER       DEFAULT 0,
  rName             VARCHAR(255),
  rStatus           SMALLINT      DEFAULT 0,
  rBodyCount        INTEGER       DEFAULT 0,
  rUnit             VARCHAR(100),
  rNoConversion     SMALLINT      DEFAULT 0,
  rRating           SMALLINT      DEFAULT 0,
  rTime             INTEGER       DEFAULT 0,
  rDifficulty       SMALLINT      DEFAULT 0,
  rVerifing         SMALLINT      DEFAULT 0,
  rCheck            SMALLINT      DEFAULT 0,
  rSending          SMALLINT      DEFAULT 0,
  rErrorSending     SMALLINT      DEFAULT 0,
  rIsErrorRecipe    SMALLINT      DEFAULT 0,
  rPicture          VARCHAR(255),
  rPictureAuthor    VARCHAR(255),
  rNote             BLOB SUB_TYPE TEXT,
  rFavourite        SMALLINT      DEFAULT 0,
  rIsBio            SMALLINT      DEFAULT 0,
  rDate             INTEGER       DEFAULT 0,
  rActualNet        SMALLINT      DEFAULT 0,
  rIsOnlineRecipe   SMALLINT      DEFAULT 0,
  rSearchText       BLOB SUB_TYPE TEXT,
  rAuthor           VARCHAR(255),
  rWww              VARCHAR(1000),
  rUserItem1_ID     INTEGER       DEFAULT 0,
  rUserItem2_ID     INTEGER       DEFAULT 0,
  rUserItem3_ID     INTEGER       DEFAULT 0,
  rPack             VARCHAR(255),
  rLanguage         VARCHAR(50),
  rProcedure        BLOB SUB_TYPE TEXT,
  rVideo            VARCHAR(4000),
  rTemp             VARCHAR(255),
  rAdminSend        SMALLINT      DEFAULT 0,
  rAdminSending     SMALLINT      DEFAULT 0,
  rAdminWebSending  SMALLINT      DEFAULT 0,
  rAdminSendingDate INTEGER,
  rOrigin           INTEGER,
  CONSTRAINT PK_Recipe PRIMARY KEY (rID)
);
CREATE INDEX IX_Recipe_Category   ON Recipe (rCategory_ID);
CREATE INDEX IX_Recipe_Name       ON Recipe (rName);
CREATE INDEX IX_Recipe_Date       ON Recipe (rDate);
CREATE INDEX IX_Recipe_Pack       ON Recipe (rPack);

CREATE TABLE Ingredients (
  rID               VARCHAR(100)  NOT NULL,
  rRecipe_ID        VARCHAR(100),
  rList             INTEGER       DEFAULT 0,
  rIsTitle          SMALLINT      DEFAULT 0,
  rQuantity         NUMERIC(15,2) DEFAULT 0,
  rUnit             VARCHAR(100),
  rCaption          VARCHAR(255),
  rPicture          VARCHAR(255),
  CONSTRAINT PK_Ingredients PRIMARY KEY (rID)
);
CREATE INDEX IX_Ingredients_Recipe ON Ingredients (rRecipe_ID);

/* ---------- lookup lists (seeded) ---------- */
CREATE TABLE Category (
  rID               INTEGER       NOT NULL,
  rCategory         VARCHAR(100),          /* language key, shown through Lng() */
  rParent_ID        INTEGER       DEFAULT 0 NOT NULL,
  rPositions        INTEGER       DEFAULT 0,
  CONSTRAINT PK_Category PRIMARY KEY (rID)
);

CREATE TABLE SubCategory (
  rID               INTEGER       NOT NULL,  /* 0..n-1, equals combo index */
  rCaption          VARCHAR(100),          /* language key */
  CONSTRAINT PK_SubCategory PRIMARY KEY (rID)
);

CREATE TABLE Countries (
  rID               INTEGER       NOT NULL,
  rCode             VARCHAR(10),           /* 2-letter code, shown "CZ - name" */
  rName             VARCHAR(100),          /* language key or name */
  CONSTRAINT PK_Countries PRIMARY KEY (rID)
);

CREATE TABLE Languages (
  rID               INTEGER       NOT NULL,
  rName             VARCHAR(50),           /* czech, slovak, english ... */
  rTranslated       SMALLINT      DEFAULT 0,
  CONSTRAINT PK_Languages PRIMARY KEY (rID)
);

CREATE TABLE ConversionUnits (
  rID               INTEGER       NOT NULL,
  rCode             VARCHAR(20),
  rType             SMALLINT      DEFAULT 0, /* 0 = volume, 1 = weight */
  rUnitRate         DOUBLE PRECISION DEFAULT 1,
  CONSTRAINT PK_ConversionUnits PRIMARY KEY (rID)
);

CREATE TABLE Units (
  rID               INTEGER       NOT NULL,
  rUnit             VARCHAR(100),
  rUnitRate         DOUBLE PRECISION,
  rType             SMALLINT,
  rParent_ID        INTEGER,               /* -> ConversionUnits.rID */
  CONSTRAINT PK_Units PRIMARY KEY (rID)
);

CREATE TABLE UserFields (
  rID               INTEGER       NOT NULL,
  rUserDefItem      SMALLINT      NOT NULL, /* 1..3 */
  rName             VARCHAR(255),
  rParent_ID        INTEGER       DEFAULT 0,
  rPositions        INTEGER       DEFAULT 0,
  CONSTRAINT PK_UserFields PRIMARY KEY (rID)
);

/* ---------- user data ---------- */
CREATE TABLE Callendar (
  rID               INTEGER       NOT NULL,
  rParentID         VARCHAR(100),          /* Recipe.rID */
  rDish             SMALLINT      DEFAULT 0, /* 0 breakfast, 1 lunch, 2 dinner */
  rOrder            INTEGER       DEFAULT 1,
  rDate             INTEGER,               /* day serial, see eDateToInteger */
  CONSTRAINT PK_Callendar PRIMARY KEY (rID)
);
CREATE INDEX IX_Callendar_Date ON Callendar (rDate);

CREATE TABLE ShoppingList (
  rID               INTEGER       NOT NULL,
  rName             VARCHAR(255),
  CONSTRAINT PK_ShoppingList PRIMARY KEY (rID)
);

CREATE TABLE ShoppingListRows (
  rID               INTEGER       NOT NULL,
  rParent_ID        INTEGER,               /* ShoppingList.rID */
  rOrder            INTEGER,
  rQuantity         NUMERIC(15,2) DEFAULT 0,
  rUnit             VARCHAR(100),
  rCaption          VARCHAR(255),
  rRecipe_ID        VARCHAR(100),
  rIngredient_ID    VARCHAR(100),
  CONSTRAINT PK_ShoppingListRows PRIMARY KEY (rID)
);
CREATE INDEX IX_ShoppingListRows_Parent ON ShoppingListRows (rParent_ID);

CREATE TABLE Www (
  rID               INTEGER       NOT NULL,
  rCaption          VARCHAR(255),
  rWww              VARCHAR(1000),
  rFolder           VARCHAR(255),
  rList             INTEGER,
  CONSTRAINT PK_Www PRIMARY KEY (rID)
);

CREATE TABLE DownloadedPacks (
  rName             VARCHAR(255)  NOT NULL, /* "<pack>.ecf" */
  rDate             VARCHAR(20),           /* 'dd.MM.yyyy' (or day serial from old DBs) */
  CONSTRAINT PK_DownloadedPacks PRIMARY KEY (rName)
);

CREATE TABLE Activation (
  rPeriodFrom       INTEGER,               /* yyyyMM */
  rPeriodTo         INTEGER,               /* yyyyMM */
  rIsBlocked        SMALLINT      DEFAULT 0,
  rActivationCode   VARCHAR(1000)
);

/* ---------- only touched by the upgrade code (UpdateDatabase.vb) ---------- */
CREATE TABLE Conversion (
  rName             VARCHAR(255),
  rCategory         INTEGER
);

CREATE TABLE QuantityRecipe (
  Caption           VARCHAR(100)  NOT NULL,
  CONSTRAINT PK_QuantityRecipe PRIMARY KEY (Caption)
);
COMMIT;

/* ---------- seed rows ---------- */
INSERT INTO Settings (NameN, ValueN) VALUES ('eDataVersion', '23');
INSERT INTO Settings (NameN, ValueN) VALUES ('eWidthCells', '0|20|110|260|50|70|70|110|60|20');
INSERT INTO Settings (NameN, ValueN) VALUES ('eGridSort', 'A.rName');
INSERT INTO Settings (NameN, ValueN) VALUES ('eGridSortSide', 'ASC');
INSERT INTO Settings (NameN, ValueN) VALUES ('eGridStyle', '2');
INSERT INTO Settings (NameN, ValueN) VALUES ('eHeightSplit', '300');
INSERT INTO Settings (NameN, ValueN) VALUES ('eWidthSplit', '280');
INSERT INTO Settings (NameN, ValueN) VALUES ('eNewRecipeDays', '10');
INSERT INTO Settings (NameN, ValueN) VALUES ('eRemindCallendar', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eCheckInternetConnection', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eSendEmailDefaultClient', '1');
INSERT INTO Settings (NameN, ValueN) VALUES ('eSMTPServer', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eSMTPPort', '25');
INSERT INTO Settings (NameN, ValueN) VALUES ('eSMTPAuthorization', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eSMTPUserName', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eSMTPPassword', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eEmailAddress', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eEKUserName', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultBodyCount', '4');
INSERT INTO Settings (NameN, ValueN) VALUES ('eValidateRecipe', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eUserFieldDefName1', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eUserFieldDefName2', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eUserFieldDefName3', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eUserFieldDefVisible1', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eUserFieldDefVisible2', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eUserFieldDefVisible3', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eTemplateMasterSize', '2');
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultWeightUnit', 'kg');
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultCapacityUnit', 'l');
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultCountry', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultLanguage', 'czech');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportEditMyRecipes', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportEditImportedRecipes', '1');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportEditImportedAndEditRecipes', '1');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportFavorites', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eTranslatedRecipes', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eTranslatedLanguage', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultUnit', 'porce');
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultAuthorName', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eDefaultAuthorPicture', NULL);
INSERT INTO Settings (NameN, ValueN) VALUES ('eOmezeniCheck', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eOmezeniVerifing', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eOmezeniIsBio', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eOmezeniSelf', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eOmezeniIsPicture', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_Rating', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_Dificulty', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_Country', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_Bio', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_Subcategory', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_Language', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_UserItem1', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_UserItem2', '0');
INSERT INTO Settings (NameN, ValueN) VALUES ('eImportItem_UserItem3', '0');
/* never seed eKucharkaID: it is generated per installation on first start */

INSERT INTO SettingsExtended (NameN, ValueN) VALUES ('eLastConstraints', NULL);

/* SubCategory: rID must run 0..n-1 (the combo index is stored in Recipe.rSubCategory_ID) */
INSERT INTO SubCategory (rID, rCaption) VALUES (0, 'SUB00000');  /* "(none)" */
INSERT INTO SubCategory (rID, rCaption) VALUES (1, 'SUB00001');
INSERT INTO SubCategory (rID, rCaption) VALUES (2, 'SUB00002');

/* Category: rCategory holds a language key; rParent_ID 0 = top level; 18 must exist */
INSERT INTO Category (rID, rCategory, rParent_ID, rPositions) VALUES (1,  'CAT00001', 0, 1);
INSERT INTO Category (rID, rCategory, rParent_ID, rPositions) VALUES (2,  'CAT00002', 1, 1);
INSERT INTO Category (rID, rCategory, rParent_ID, rPositions) VALUES (3,  'CAT00003', 1, 2);
INSERT INTO Category (rID, rCategory, rParent_ID, rPositions) VALUES (18, 'CAT00018', 0, 99);

INSERT INTO Countries (rID, rCode, rName) VALUES (1, 'CZ', 'COU00001');
INSERT INTO Countries (rID, rCode, rName) VALUES (2, 'SK', 'COU00002');

INSERT INTO Languages (rID, rName, rTranslated) VALUES (1, 'czech', 1);
INSERT INTO Languages (rID, rName, rTranslated) VALUES (2, 'slovak', 1);
INSERT INTO Languages (rID, rName, rTranslated) VALUES (3, 'english', 1);

INSERT INTO ConversionUnits (rID, rCode, rType, rUnitRate) VALUES (1, 'ml',  0, 1);
INSERT INTO ConversionUnits (rID, rCode, rType, rUnitRate) VALUES (2, 'dl',  0, 100);
INSERT INTO ConversionUnits (rID, rCode, rType, rUnitRate) VALUES (3, 'l',   0, 1000);
INSERT INTO ConversionUnits (rID, rCode, rType, rUnitRate) VALUES (4, 'g',   1, 1);
INSERT INTO ConversionUnits (rID, rCode, rType, rUnitRate) VALUES (5, 'dkg', 1, 10);
INSERT INTO ConversionUnits (rID, rCode, rType, rUnitRate) VALUES (6, 'kg',  1, 1000);

INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (1, 'ml',  1,    0, 1);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (2, 'dl',  100,  0, 2);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (3, 'l',   1000, 0, 3);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (4, 'g',   1,    1, 4);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (5, 'dkg', 10,   1, 5);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (6, 'kg',  1000, 1, 6);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (7, 'ks',  NULL, NULL, NULL);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (8, 'lžíce', NULL, NULL, NULL);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (9, 'lžička', NULL, NULL, NULL);
INSERT INTO Units (rID, rUnit, rUnitRate, rType, rParent_ID) VALUES (10, 'špetka', NULL, NULL, NULL);
COMMIT;
