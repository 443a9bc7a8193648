-- The Northwind table that the NorthwindData service serves.
CREATE TABLE IF NOT EXISTS "Products" (
    "ProductID" integer GENERATED ALWAYS AS IDENTITY PRIMARY KEY,
    "ProductName" varchar(40) NOT NULL,
    "SupplierID" integer NULL,
    "CategoryID" integer NULL,
    "QuantityPerUnit" varchar(20) NULL,
    "UnitPrice" numeric(19, 4) NULL,
    "UnitsInStock" smallint NULL,
    "UnitsOnOrder" smallint NULL,
    "ReorderLevel" smallint NULL,
    "Discontinued" boolean NOT NULL
);
