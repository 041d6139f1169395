-- The branch database of the help-desk site: what the Letter of Credit application screen reads and writes.
CREATE TABLE LcType (
    LcTypeId INT PRIMARY KEY,
    TypeName VARCHAR(100) NOT NULL
);
INSERT INTO LcType VALUES (1, 'Revocable'), (2, 'Irrevocable'), (3, 'Sight'), (4, 'Red Clause'),
    (5, 'Transferable'), (6, 'Usance'), (7, 'Back to Back'), (8, 'Standby');

CREATE TABLE hd_lc_application (
    LCApplicationId INT AUTO_INCREMENT PRIMARY KEY,
    LCReferenceNo VARCHAR(100) NOT NULL,
    ApplicantName VARCHAR(250),
    ApplicantAddrLine1 VARCHAR(100),
    ApplicantAddrLine2 VARCHAR(100),
    ApplicantAddrLine3 VARCHAR(100),
    BeneficiaryName VARCHAR(250),
    BeneficiaryAddrLine1 VARCHAR(100),
    BeneficiaryAddrLine2 VARCHAR(100),
    BeneficiaryAddrLine3 VARCHAR(100),
    Amount DECIMAL(18,2) NOT NULL,
    Specification VARCHAR(150),
    UnitPrice DECIMAL(18,2),
    Quantity INT,
    LCExpiryDate DATE NOT NULL,
    LCPeriod INT NOT NULL,
    DeliveryDate DATE,
    DispatchFor VARCHAR(100),
    DispatchOn DATE,
    Consignee VARCHAR(250),
    UltimateConsignee VARCHAR(250),
    ConfirmationCharges DECIMAL(18,2),
    Remarks VARCHAR(250),
    EnteredBy INT NOT NULL,
    EnteredOn DATETIME NOT NULL,
    LastModifyBy INT,
    LastModifiedOn DATETIME,
    LcTypeId INT,
    PlaceOfExpiry VARCHAR(100),
    LcDescription VARCHAR(500),
    CurrencyCode VARCHAR(10),
    LcStatus INT NOT NULL DEFAULT 1,
    ShipmentFrom VARCHAR(100),
    ShipmentTo VARCHAR(100),
    LastShipmentDate DATE,
    NewShipmentPeriod INT,
    NewPlaceOfLoading VARCHAR(100),
    NewPlaceOfDischarge VARCHAR(100),
    PrincipleAccountNo VARCHAR(15),
    FeeAccountNo VARCHAR(15),
    IsImport TINYINT(1) NOT NULL,
    GoodsDescription VARCHAR(500),
    BeneficiaryBankName VARCHAR(100),
    BeneficiaryBankAddress VARCHAR(100),
    BeneficiaryBranchName VARCHAR(100),
    BeneficiaryAccountNo VARCHAR(50),
    IsPartShipments TINYINT(1) NOT NULL,
    IsTransshipment TINYINT(1) NOT NULL,
    ShipmentTerms VARCHAR(200),
    PassFlag TINYINT(1) NOT NULL DEFAULT 0,
    AuthorizedBy INT
);

CREATE TABLE hd_lc_AccountInfo (
    LCAccountInfoId INT AUTO_INCREMENT PRIMARY KEY,
    LCApplicationId INT NOT NULL,
    AccountId INT NOT NULL,
    EnteredBy INT NOT NULL,
    LastModifyBy INT
);

CREATE TABLE hd_lc_PaymentDetail (
    LCPaymentDetailId INT AUTO_INCREMENT PRIMARY KEY,
    LCApplicationId INT NOT NULL,
    PaymentDoc VARCHAR(250) NOT NULL,
    EnteredBy INT NOT NULL,
    LastModifyBy INT
);

CREATE TABLE hd_lc_Enclosure (
    LCEnclosureId INT AUTO_INCREMENT PRIMARY KEY,
    LCApplicationId INT NOT NULL,
    EnclosureDoc VARCHAR(250) NOT NULL,
    EnteredBy INT NOT NULL,
    LastModifyBy INT
);

CREATE TABLE hd_lc_statusLog (
    LCStatusLogId INT AUTO_INCREMENT PRIMARY KEY,
    LCApplicationId INT NOT NULL,
    LcStatus INT NOT NULL,
    StatusDate DATETIME NOT NULL
);

CREATE TABLE hd_lc_history (
    LCHistoryId INT AUTO_INCREMENT PRIMARY KEY,
    LCApplicationId INT NOT NULL,
    LCReferenceNo VARCHAR(100),
    ApplicantName VARCHAR(250),
    ApplicantAddrLine1 VARCHAR(100),
    ApplicantAddrLine2 VARCHAR(100),
    ApplicantAddrLine3 VARCHAR(100),
    BeneficiaryName VARCHAR(250),
    BeneficiaryAddrLine1 VARCHAR(100),
    BeneficiaryAddrLine2 VARCHAR(100),
    BeneficiaryAddrLine3 VARCHAR(100),
    Amount DECIMAL(18,2),
    Specification VARCHAR(150),
    UnitPrice DECIMAL(18,2),
    Quantity INT,
    LCExpiryDate DATE,
    LCPeriod INT,
    DeliveryDate DATE,
    DispatchFor VARCHAR(100),
    DispatchOn DATE,
    Consignee VARCHAR(250),
    UltimateConsignee VARCHAR(250),
    ConfirmationCharges DECIMAL(18,2),
    Remarks VARCHAR(250),
    PassFlag TINYINT(1),
    AuthorizedBy INT,
    EnteredBy INT,
    LCClose TINYINT(1),
    LCClosingDate DATE,
    LCDate DATE,
    LcTypeId INT,
    LcDescription VARCHAR(500),
    LcStatus INT,
    PlaceOfExpiry VARCHAR(100),
    CurrencyCode VARCHAR(10),
    LCHistoryDate DATE,
    BeneficiaryBranchName VARCHAR(100),
    BeneficiaryAccountNo VARCHAR(50)
);

DELIMITER //

-- Stores a history row of an application; a failure is reported through `error`.
CREATE PROCEDURE pr_hd_saveLCHistory(
    OUT LCHistoryId INT, IN LCApplicationId INT, IN LCReferenceNo VARCHAR(100), IN ApplicantName VARCHAR(250),
    IN ApplicantAddrLine1 VARCHAR(100), IN ApplicantAddrLine2 VARCHAR(100), IN ApplicantAddrLine3 VARCHAR(100),
    IN BeneficiaryName VARCHAR(250), IN BeneficiaryAddrLine1 VARCHAR(100), IN BeneficiaryAddrLine2 VARCHAR(100),
    IN BeneficiaryAddrLine3 VARCHAR(100), IN Amount DECIMAL(18,2), IN Specification VARCHAR(150), IN UnitPrice DECIMAL(18,2),
    IN Quantity INT, IN LCExpiryDate DATE, IN LCPeriod INT, IN DeliveryDate DATE, IN DispatchFor VARCHAR(100), IN DispatchOn DATE,
    IN Consignee VARCHAR(250), IN UltimateConsignee VARCHAR(250), IN ConfirmationCharges DECIMAL(18,2), IN Remarks VARCHAR(250),
    IN PassFlag TINYINT, IN AuthorizedBy INT, IN EnteredBy INT, IN LCClose TINYINT, IN LCClosingDate DATE, IN LCDate DATE,
    IN LcTypeId INT, IN LcDescription VARCHAR(500), IN LcStatus INT, IN PlaceOfExpiry VARCHAR(100), IN CurrencyCode VARCHAR(10),
    IN LCHistoryDate DATE, IN BeneficiaryBranchName VARCHAR(100), IN BeneficiaryAccountNo VARCHAR(50), OUT `error` VARCHAR(1000))
BEGIN
    DECLARE EXIT HANDLER FOR SQLEXCEPTION
        GET DIAGNOSTICS CONDITION 1 `error` = MESSAGE_TEXT;
    INSERT INTO hd_lc_history (LCApplicationId, LCReferenceNo, ApplicantName, ApplicantAddrLine1, ApplicantAddrLine2, ApplicantAddrLine3,
        BeneficiaryName, BeneficiaryAddrLine1, BeneficiaryAddrLine2, BeneficiaryAddrLine3, Amount, Specification, UnitPrice, Quantity,
        LCExpiryDate, LCPeriod, DeliveryDate, DispatchFor, DispatchOn, Consignee, UltimateConsignee, ConfirmationCharges, Remarks,
        PassFlag, AuthorizedBy, EnteredBy, LCClose, LCClosingDate, LCDate, LcTypeId, LcDescription, LcStatus, PlaceOfExpiry,
        CurrencyCode, LCHistoryDate, BeneficiaryBranchName, BeneficiaryAccountNo)
    VALUES (LCApplicationId, LCReferenceNo, ApplicantName, ApplicantAddrLine1, ApplicantAddrLine2, ApplicantAddrLine3,
        BeneficiaryName, BeneficiaryAddrLine1, BeneficiaryAddrLine2, BeneficiaryAddrLine3, Amount, Specification, UnitPrice, Quantity,
        LCExpiryDate, LCPeriod, DeliveryDate, DispatchFor, DispatchOn, Consignee, UltimateConsignee, ConfirmationCharges, Remarks,
        PassFlag, AuthorizedBy, EnteredBy, LCClose, LCClosingDate, LCDate, LcTypeId, LcDescription, LcStatus, PlaceOfExpiry,
        CurrencyCode, LCHistoryDate, BeneficiaryBranchName, BeneficiaryAccountNo);
    SET LCHistoryId = LAST_INSERT_ID();
END //

-- The applications with that pass flag and import flag whose account is listed in
-- p_xml: <Account><AccountId AccId="n"></AccountId>...</Account>.
CREATE PROCEDURE Pr_SB_HD_GetLCApplication(IN p_passFlag TINYINT, IN p_xml TEXT, IN p_IsImport TINYINT)
BEGIN
    SELECT a.LCApplicationId, a.LCReferenceNo, a.ApplicantName AS Name, a.BeneficiaryName, a.Amount, a.LCExpiryDate, a.IsImport
    FROM hd_lc_application a
    JOIN hd_lc_AccountInfo i ON i.LCApplicationId = a.LCApplicationId
    WHERE a.PassFlag = p_passFlag AND a.IsImport = p_IsImport
      AND FIND_IN_SET(i.AccountId, REPLACE(ExtractValue(p_xml, '/Account/AccountId/@AccId'), ' ', ',')) > 0
    ORDER BY a.LCApplicationId;
END //

DELIMITER ;
