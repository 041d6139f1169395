Namespace Pelravia.Bank.Model

    ' A letter of credit application (table hd_lc_application).
    Public Class hd_lc_application
        ''' <summary>
        ''' Key of the row; 0 in a new object until SearchLCApplication or UpdateLCApplication with
        ''' an id sets it.
        ''' </summary>
        Public Property LCApplicationId As Integer
        Public Property LCReferenceNo As String
        Public Property ApplicantName As String
        Public Property ApplicantAddrLine1 As String
        Public Property ApplicantAddrLine2 As String
        Public Property ApplicantAddrLine3 As String
        Public Property BeneficiaryName As String
        Public Property BeneficiaryAddrLine1 As String
        Public Property BeneficiaryAddrLine2 As String
        Public Property BeneficiaryAddrLine3 As String
        Public Property Amount As Decimal
        Public Property Specification As String
        ''' <summary>
        ''' Properties typed Decimal?, Integer? or Date? stay Nothing in a fresh object when
        ''' SearchLCApplication finds their column NULL.
        ''' </summary>
        Public Property UnitPrice As Decimal?
        Public Property Quantity As Integer?
        ''' <summary>
        ''' Date? here although SaveLCApplication takes it as a plain Date, so a record read back
        ''' may hold Nothing.
        ''' </summary>
        Public Property LCExpiryDate As Date?
        Public Property LCPeriod As Integer
        Public Property DeliveryDate As Date?
        Public Property DispatchFor As String
        Public Property DispatchOn As Date?
        Public Property Consignee As String
        Public Property UltimateConsignee As String
        Public Property ConfirmationCharges As Decimal?
        Public Property Remarks As String
        Public Property EnteredBy As Integer
        ''' <summary>
        ''' LastModifyBy and LastModifiedOn are not SaveLCApplication parameters; the parameterless
        ''' UpdateLCApplication writes both.
        ''' </summary>
        Public Property LastModifyBy As Integer?
        Public Property LastModifiedOn As Date?
        Public Property LcTypeId As Integer?
        Public Property PlaceOfExpiry As String
        Public Property LcDescription As String
        Public Property CurrencyCode As String
        Public Property LcStatus As Integer
        Public Property ShipmentFrom As String
        Public Property ShipmentTo As String
        Public Property LastShipmentDate As Date?
        Public Property NewShipmentPeriod As Integer?
        Public Property NewPlaceOfLoading As String
        Public Property NewPlaceOfDischarge As String
        Public Property PrincipleAccountNo As String
        Public Property FeeAccountNo As String
        Public Property GoodsDescription As String
        Public Property BeneficiaryBankName As String
        Public Property BeneficiaryBankAddress As String
        ''' <summary>
        ''' Booleans here, while SaveLCApplication takes these two flags as Integer;
        ''' SearchLCApplication converts the stored number back.
        ''' </summary>
        Public Property IsPartShipments As Boolean
        Public Property IsTransshipment As Boolean
        Public Property ShipmentTerms As String
        ''' <summary>
        ''' PassFlag and AuthorizedBy change only through the parameterless UpdateLCApplication,
        ''' since the update with an id leaves them out.
        ''' </summary>
        Public Property PassFlag As Boolean
        Public Property AuthorizedBy As Integer?
    End Class

    ' The customer account an application is made from (table hd_lc_AccountInfo).
    Public Class hd_lc_AccountInfo
        ''' <summary>
        ''' The only column LCAccountInfoBLLC reads back from its table.
        ''' </summary>
        Public Property AccountId As Integer
    End Class

    ' A payment document of an application (table hd_lc_PaymentDetail).
    Public Class hd_lc_PaymentDetail
        Public Property PaymentDoc As String
    End Class

    ' An enclosure document of an application (table hd_lc_Enclosure).
    Public Class hd_lc_Enclosure
        Public Property EnclosureDoc As String
    End Class

End Namespace
