Imports System.Reflection
Imports Pelravia.Bank.Model
Imports Pelravia.Practices.EnterpriseLibrary.Data

Namespace Pelravia.Bank.BusinessLogicLayer

    ''' <summary>
    ''' Static methods check or insert rows of hd_lc_application directly; the instance methods
    ''' load, update and delete the record held in LCApplication.
    ''' </summary>
    Public Class LCApplicationBLLC

        ' What the applicant may change; the rest stays as entered or as authorised.
        Private Shared ReadOnly NotUpdated As String() = {"LCApplicationId", "EnteredBy", "PassFlag", "AuthorizedBy"}
        ''' <summary>
        ''' The only columns the parameterless UpdateLCApplication writes, read from LCApplication,
        ''' so the caller sets them there first.
        ''' </summary>
        Private Shared ReadOnly Authorization As String() = {"PassFlag", "AuthorizedBy", "LastModifyBy", "LastModifiedOn"}

        ''' <summary>
        ''' SearchLCApplication fills it; both updates and the delete read it, and a fresh instance
        ''' has LCApplicationId 0.
        ''' </summary>
        Public Property LCApplication As New hd_lc_application

        ' True when another application already has the reference number.
        Public Shared Function CheckDuplicateRefNo(ByVal lcReferenceNo As String, ByVal lcApplicationId As Integer?, ByVal transaction As DbTransaction) As Boolean
            ' Nothing for lcApplicationId counts every row, as for a new application; an id leaves
            ' that row out, so an edit keeping its own number is no duplicate.
            Dim _options As New AdDataAccessOptions With {.Transaction = transaction,
                .Query = "SELECT COUNT(*) FROM hd_lc_application WHERE LCReferenceNo = @LCReferenceNo AND (@LCApplicationId IS NULL OR LCApplicationId <> @LCApplicationId)",
                .StoredProcedureParamList = New Dictionary(Of String, Object) From {{"@LCReferenceNo", lcReferenceNo}, {"@LCApplicationId", lcApplicationId}}}
            ' The count is the single cell of the first table, converted with CInt whatever
            ' numeric type the provider returns.
            Return CInt(AdDataAccessComponent.Select(_options).Tables(0).Rows(0)(0)) > 0
        End Function

        ' Stores a new application and returns its number.
        Public Shared Function SaveLCApplication(ByVal lcReferenceNo As String, ByVal applicantName As String, ByVal applicantAddrLine1 As String, ByVal applicantAddrLine2 As String,
                ByVal applicantAddrLine3 As String, ByVal beneficiaryName As String, ByVal beneficiaryAddrLine1 As String, ByVal beneficiaryAddrLine2 As String, ByVal beneficiaryAddrLine3 As String,
                ByVal amount As Decimal, ByVal specification As String, ByVal unitPrice As Decimal?, ByVal quantity As Integer?, ByVal lcExpiryDate As Date, ByVal lcPeriod As Integer,
                ByVal deliveryDate As Date?, ByVal dispatchFor As String, ByVal dispatchOn As Date?, ByVal consignee As String, ByVal ultimateConsignee As String,
                ByVal confirmationCharges As Decimal?, ByVal remarks As String, ByVal enteredBy As Integer, ByVal enteredOn As Date, ByVal lcTypeId As Integer,
                ByVal placeOfExpiry As String, ByVal lcDescription As String, ByVal currencyCode As String, ByVal shipmentFrom As String, ByVal shipmentTo As String,
                ByVal lastShipmentDate As Date, ByVal newShipmentPeriod As Integer, ByVal newPlaceOfLoading As String, ByVal newPlaceOfDischarge As String,
                ByVal principleAccountNo As String, ByVal feeAccountNo As String, ByVal isImport As Integer, ByVal goodsDescription As String,
                ByVal beneficiaryBankAddress As String, ByVal beneficiaryBankName As String, ByVal isPartShipments As Integer, ByVal isTransshipment As Integer,
                ByVal shipmentTerms As String, ByVal transaction As DbTransaction) As Integer
            ' Each key is '@' plus the exact column name, since the INSERT is built from these
            ' keys; a new column needs only one more entry.
            Dim values As New Dictionary(Of String, Object) From {
                {"@LCReferenceNo", lcReferenceNo}, {"@ApplicantName", applicantName}, {"@ApplicantAddrLine1", applicantAddrLine1}, {"@ApplicantAddrLine2", applicantAddrLine2},
                {"@ApplicantAddrLine3", applicantAddrLine3}, {"@BeneficiaryName", beneficiaryName}, {"@BeneficiaryAddrLine1", beneficiaryAddrLine1},
                {"@BeneficiaryAddrLine2", beneficiaryAddrLine2}, {"@BeneficiaryAddrLine3", beneficiaryAddrLine3}, {"@Amount", amount}, {"@Specification", specification},
                {"@UnitPrice", unitPrice}, {"@Quantity", quantity}, {"@LCExpiryDate", lcExpiryDate}, {"@LCPeriod", lcPeriod}, {"@DeliveryDate", deliveryDate},
                {"@DispatchFor", dispatchFor}, {"@DispatchOn", dispatchOn}, {"@Consignee", consignee}, {"@UltimateConsignee", ultimateConsignee},
                {"@ConfirmationCharges", confirmationCharges}, {"@Remarks", remarks}, {"@EnteredBy", enteredBy}, {"@EnteredOn", enteredOn}, {"@LcTypeId", lcTypeId},
                {"@PlaceOfExpiry", placeOfExpiry}, {"@LcDescription", lcDescription}, {"@CurrencyCode", currencyCode}, {"@ShipmentFrom", shipmentFrom},
                {"@ShipmentTo", shipmentTo}, {"@LastShipmentDate", lastShipmentDate}, {"@NewShipmentPeriod", newShipmentPeriod}, {"@NewPlaceOfLoading", newPlaceOfLoading},
                {"@NewPlaceOfDischarge", newPlaceOfDischarge}, {"@PrincipleAccountNo", principleAccountNo}, {"@FeeAccountNo", feeAccountNo}, {"@IsImport", isImport},
                {"@GoodsDescription", goodsDescription}, {"@BeneficiaryBankAddress", beneficiaryBankAddress}, {"@BeneficiaryBankName", beneficiaryBankName},
                {"@IsPartShipments", isPartShipments}, {"@IsTransshipment", isTransshipment}, {"@ShipmentTerms", shipmentTerms}}
            ' Substring(1) drops the '@', giving the column list 'LCReferenceNo, ApplicantName,
            ' ...' beside '@LCReferenceNo, @ApplicantName, ...'; both come from the same Keys, so
            ' they line up.
            Dim _options As New AdDataAccessOptions With {.Transaction = transaction, .StoredProcedureParamList = values,
                .Query = String.Format("INSERT INTO hd_lc_application ({0}) VALUES ({1}); SELECT LAST_INSERT_ID();",
                    String.Join(", ", values.Keys.Select(Function(name) name.Substring(1))), String.Join(", ", values.Keys))}
            ' The INSERT returns no rows, so Tables(0) is the SELECT's; LAST_INSERT_ID() is per
            ' connection, and the two statements share one.
            Return CInt(AdDataAccessComponent.Select(_options).Tables(0).Rows(0)(0))
        End Function

        ' Loads the application into LCApplication.
        Public Sub SearchLCApplication(ByVal lcApplicationId As Integer)
            Dim _options As New AdDataAccessOptions With {.Query = "SELECT * FROM hd_lc_application WHERE LCApplicationId = @LCApplicationId",
                .StoredProcedureParamList = New Dictionary(Of String, Object) From {{"@LCApplicationId", lcApplicationId}}}
            ' An id with no row leaves Rows empty, and Rows(0) then throws.
            Dim row As DataRow = AdDataAccessComponent.Select(_options).Tables(0).Rows(0)
            ' Each model property needs a column of the same name, or row(field.Name) throws; a
            ' NULL column leaves the property as it was.
            For Each field As PropertyInfo In GetType(hd_lc_application).GetProperties()
                If Not IsDBNull(row(field.Name)) Then
                    ' Nullable properties convert to their underlying type, e.g. a decimal column
                    ' into Decimal? via Decimal; a numeric 1 becomes True for a Boolean property.
                    field.SetValue(LCApplication, Convert.ChangeType(row(field.Name), If(Nullable.GetUnderlyingType(field.PropertyType), field.PropertyType)))
                End If
            Next
        End Sub

        ' Stores the applicant's changes to the application.
        Public Sub UpdateLCApplication(ByVal lcApplicationId As Integer, ByVal transaction As DbTransaction)
            ' Set from the argument first, so the WHERE targets this id whatever record was
            ' loaded.
            LCApplication.LCApplicationId = lcApplicationId
            ' Every model property but the four in NotUpdated is written, LcStatus and
            ' LastModifiedOn included; any left unset on LCApplication is written as its default
            ' or NULL.
            Update((From field In GetType(hd_lc_application).GetProperties() Where Not NotUpdated.Contains(field.Name) Select field.Name).ToArray(), transaction)
        End Sub

        ' Stores the authorisation of the application.
        Public Sub UpdateLCApplication()
            ' With no transaction or ConnectionInfo, the write runs on ConfigManager's connection,
            ' opened and closed for this call.
            Update(Authorization, Nothing)
        End Sub

        Public Sub DeleteLCApplication(ByVal transaction As DbTransaction)
            ' Uses LCApplication.LCApplicationId; when no row matches, nothing is deleted and no
            ' error is raised.
            Dim _options As New AdDataAccessOptions With {.Transaction = transaction, .Query = "DELETE FROM hd_lc_application WHERE LCApplicationId = @LCApplicationId",
                .StoredProcedureParamList = New Dictionary(Of String, Object) From {{"@LCApplicationId", LCApplication.LCApplicationId}}}
            AdDataAccessComponent.ExecuteNonQuery(_options)
        End Sub

        Private Sub Update(ByVal columns As String(), ByVal transaction As DbTransaction)
            ' Each column must be a model property name: GetProperty gives Nothing for any other,
            ' and GetValue then fails.
            Dim values As Dictionary(Of String, Object) = columns.ToDictionary(Function(column) "@" & column,
                Function(column) GetType(hd_lc_application).GetProperty(column).GetValue(LCApplication))
            ' Neither column list holds LCApplicationId, so the WHERE parameter is added here;
            ' assigning by key would also overwrite one if a list did.
            values("@LCApplicationId") = LCApplication.LCApplicationId
            Dim _options As New AdDataAccessOptions With {.Transaction = transaction, .StoredProcedureParamList = values,
                .Query = String.Format("UPDATE hd_lc_application SET {0} WHERE LCApplicationId = @LCApplicationId",
                    String.Join(", ", columns.Select(Function(column) column & " = @" & column)))}
            AdDataAccessComponent.ExecuteNonQuery(_options)
        End Sub

    End Class

End Namespace
