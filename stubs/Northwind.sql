-- Stand-in data for the Jet OLE DB provider's stand-in (stubs/OleDb.vb): the Northwind tables that
-- frmAcessoMSAccess reads, with their columns in the order in which it reads them, and a few rows.
CREATE TABLE Customers (CustomerID TEXT PRIMARY KEY, CompanyName TEXT, ContactName TEXT,
    ContactTitle TEXT, Address TEXT, City TEXT, Country TEXT);
INSERT INTO Customers VALUES
    ('ALFA1', 'Armazem Alfa', 'Rita Nunes', 'Owner', 'Rua das Flores 10', 'Lisboa', 'Portugal'),
    ('BETA2', 'Bodega Beta', 'Pablo Ruiz', 'Sales Manager', 'Calle Mayor 5', 'Madrid', 'Spain'),
    ('GAMA3', 'Casa Gama', 'Joao Lima', 'Buyer', 'Avenida Central 99', 'Porto', 'Portugal');
CREATE TABLE Employees (EmployeeID INTEGER PRIMARY KEY, LastName TEXT, FirstName TEXT);
INSERT INTO Employees VALUES (1, 'Moreira', 'Ana'), (2, 'Tavares', 'Bruno');
CREATE TABLE Categories (CategoryID INTEGER PRIMARY KEY, CategoryName TEXT, Description TEXT);
INSERT INTO Categories VALUES (1, 'Bebidas', 'Cafe, cha e sumos'), (2, 'Doces', 'Bolos e biscoitos');
CREATE TABLE Products (ProductID INTEGER PRIMARY KEY, ProductName TEXT);
INSERT INTO Products VALUES (1, 'Cafe torrado'), (2, 'Bolo de mel'), (3, 'Sumo de laranja');
