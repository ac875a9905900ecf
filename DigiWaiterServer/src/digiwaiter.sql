-- The database of DigiWaiter Server, digiwaiter.mdb, as the Jet stand-in keeps it: a SQLite file.
-- The column types are Jet's: BIT is Yes/No (never Null: a Null is stored as No), CURRENCY,
-- DATETIME, MEMO and IMAGE (OLE object); text longer than its column is refused, as in Jet.
-- An empty database holds the one GeneralSettings row, a VAT rate of 0 and two categories.

CREATE TABLE orders (
    tafel VARCHAR(10) CHECK (length(tafel) <= 10),
    klant VARCHAR(50) CHECK (length(klant) <= 50),
    type VARCHAR(50) CHECK (length(type) <= 50),
    prodname VARCHAR(50) CHECK (length(prodname) <= 50),
    qty INT,
    unitprice CURRENCY,
    datum DATETIME,
    gereed BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    notitie VARCHAR(255) CHECK (length(notitie) <= 255),
    gesloten BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    printed BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    waiter VARCHAR(50) CHECK (length(waiter) <= 50),
    ordernummer INTEGER PRIMARY KEY AUTOINCREMENT,
    artikelnummer INT,
    vatpct DOUBLE,
    shortdesc VARCHAR(50) CHECK (length(shortdesc) <= 50),
    discount DOUBLE,
    [order] INT,
    item VARCHAR(50) CHECK (length(item) <= 50)
);

CREATE TABLE products (
    Artikelnummer INT PRIMARY KEY NOT NULL,
    ProdName VARCHAR(50) CHECK (length(ProdName) <= 50),
    UnitPrice CURRENCY,
    available BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    CatId INT,
    stock DOUBLE,
    vatpct DOUBLE,
    obeystock BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    ShortDesc VARCHAR(50) CHECK (length(ShortDesc) <= 50)
);

CREATE TABLE categories (
    CategoryID INT PRIMARY KEY NOT NULL,
    categoryname VARCHAR(50) NOT NULL UNIQUE CHECK (length(categoryname) <= 50),
    Available BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    ImageIndex INT,
    printer VARCHAR(255) CHECK (length(printer) <= 255)
);

CREATE TABLE vatpct (
    vatid INTEGER PRIMARY KEY,
    vatpct DOUBLE
);

CREATE TABLE employee (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Name VARCHAR(50) CHECK (length(Name) <= 50)
);

CREATE TABLE memotext (
    myid INTEGER PRIMARY KEY AUTOINCREMENT,
    memotext VARCHAR(255) CHECK (length(memotext) <= 255)
);

CREATE TABLE generalsettings (
    MyID INT PRIMARY KEY NOT NULL,
    naam VARCHAR(50) CHECK (length(naam) <= 50),
    factuurtekst MEMO,
    afbeeldingprint IMAGE,
    afbeeldingprog IMAGE
);

INSERT INTO generalsettings (MyID, naam, factuurtekst) VALUES (1, 'My Restaurant', 'Thank you for your visit!');
INSERT INTO vatpct (vatid, vatpct) VALUES (1, 0);
INSERT INTO categories (CategoryID, categoryname, Available, ImageIndex, printer) VALUES (1, 'Drinks', 1, 0, ''), (2, 'Kitchen', 1, 1, '');
