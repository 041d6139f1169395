-- STAND-IN data for stubs/RequestClient.vb (the help-desk web service: working date, currencies)
-- and stubs/SignIn.vb (the help-desk sign-in: customers and their accounts).
CREATE TABLE hd_WorkingDate (WorkingDate DATE NOT NULL);
INSERT INTO hd_WorkingDate VALUES (CURDATE());

CREATE TABLE hd_Currency (CurrencyId INT PRIMARY KEY, CurrencyCode VARCHAR(3) NOT NULL);
INSERT INTO hd_Currency VALUES (1, 'USD'), (2, 'EUR'), (3, 'GBP'), (4, 'JPY');

CREATE TABLE hd_Customer (
    CustomerId INT PRIMARY KEY,
    CustomerName VARCHAR(250) NOT NULL,
    Address VARCHAR(100) NOT NULL,
    HostAccountId INT NOT NULL
);
CREATE TABLE hd_Account (
    AccountId INT PRIMARY KEY,
    CustomerId INT NOT NULL,
    AccountNumberWithHead VARCHAR(50) NOT NULL
);
INSERT INTO hd_Customer VALUES (1, 'Asha Traders', '12 Harbour Road', 11), (2, 'Borealis Imports', '4 Mill Lane', 22);
INSERT INTO hd_Account VALUES (11, 1, 'CA-0100-000011'), (12, 1, 'SB-0200-000012'), (21, 2, 'CA-0100-000021'), (22, 2, 'SB-0200-000022');
