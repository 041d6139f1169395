''' <summary>
''' Tests of the Save button: a successful save and the rows it writes to each table, each check
''' that stops a save, and the refusal of a reference already in use. Saves go through LCForm, and
''' outcomes are read from the alert and from the database by id or reference.
''' </summary>
Public Class SaveTests

    <Fact>
    Public Sub SaveStoresTheApplicationWithItsDocumentsAccountAndHistory()
        Dim page As New Browser(1)
        Dim reference As String = NewReference()
        page.Set("uxDispatchOn$uxDate", Day(5))
        Dim id As Integer = LCForm.Save(page, reference)
        ' The success message embeds the new id.
        Assert.Equal("Record saved successfully. with letter of credit application number : [" & id & "]", page.Message)
        ' After saving, the form is cleared and the document grids are emptied.
        Assert.Equal("", page.Value("uxRefNumber"))
        Assert.DoesNotContain("Commercial invoice", page.Html)
        Assert.Equal(reference, Browser.Query("SELECT LCReferenceNo FROM hd_lc_application WHERE LCApplicationId = " & id))
        ' Dispatch was set before Save, which fills the rest; today + 5 is read back as a date.
        Assert.Equal(Date.Today.AddDays(5), Browser.Query("SELECT DispatchOn FROM hd_lc_application WHERE LCApplicationId = " & id))
        Assert.Equal("Harbour Branch/BB-778899", Browser.Query("SELECT CONCAT(BeneficiaryBranchName, '/', BeneficiaryAccountNo) FROM hd_lc_application WHERE LCApplicationId = " & id))
        Assert.Equal("Commercial invoice", Browser.Query("SELECT PaymentDoc FROM hd_lc_PaymentDetail WHERE LCApplicationId = " & id))
        Assert.Equal("Packing list", Browser.Query("SELECT EnclosureDoc FROM hd_lc_Enclosure WHERE LCApplicationId = " & id))
        Assert.Equal(11, Browser.Query("SELECT AccountId FROM hd_lc_AccountInfo WHERE LCApplicationId = " & id))
        ' A new save writes exactly one history row.
        Assert.Equal(1L, Browser.Query("SELECT COUNT(*) FROM hd_lc_history WHERE LCApplicationId = " & id))
    End Sub

    ' Each of the page's checks stops the save with its message; dates are days from today, the working date.
    <Theory>
    <InlineData(0, 30, Nothing, Nothing, "Add atleast one payment document.")>
    <InlineData(1, 30, Nothing, Nothing, "Add atleast one enclosure document.")>
    <InlineData(2, 0, Nothing, Nothing, "The validity period of Letter of credit must be greater than the working date.")>
    <InlineData(2, 30, 10, 12, "Dispatch On date should not be greater than the delivery date.")>
    <InlineData(2, 30, -1, Nothing, "Delivery date must be greater than the working date.")>
    <InlineData(2, 30, 40, Nothing, "Delivery date should not greater than expiry date.")>
    <InlineData(2, 30, 10, -2, "Dispatch on date must be greater than the working date.")>
    Public Sub SaveChecksStopTheSave(ByVal documents As Integer, ByVal validity As Integer, ByVal delivery As Integer?, ByVal dispatch As Integer?, ByVal message As String)
        ' The documents argument gives how many lists get a document: 0 none, 1 payment only, 2
        ' both. For example (2, 30, 10, 12) puts delivery at today+10 and dispatch at today+12, so
        ' dispatch falls after delivery and is refused.
        Dim page As New Browser(1)
        Dim reference As String = NewReference()
        Fill(page, reference)
        ' Overrides Fill's 30-day expiry, e.g. 0 makes it today, which is not after the working
        ' date.
        page.Set("uxLCExpiryDate$uxDate", Day(validity))
        ' Nothing for delivery or dispatch leaves that date unset.
        If delivery.HasValue Then page.Set("uxDeliveryDate$uxDate", Day(delivery.Value))
        If dispatch.HasValue Then page.Set("uxDispatchOn$uxDate", Day(dispatch.Value))
        If documents > 0 Then page.Set("uxPayDocument", "Bill of exchange") : page.Click("uxPayDocAdd")
        If documents > 1 Then page.Set("uxEnclosureDoc", "Certificate of origin") : page.Click("uxEnclosureAdd")
        page.Click("uxSave")
        Assert.Equal(message, page.Message)
        ' None of the checks leaves a row under the reference.
        Assert.Equal(0L, Browser.Query("SELECT COUNT(*) FROM hd_lc_application WHERE LCReferenceNo = '" & reference & "'"))
    End Sub

    <Fact>
    Public Sub ReferenceNumberAlreadyUsedIsRefused()
        Dim page As New Browser(1)
        Dim reference As String = NewReference()
        LCForm.Save(page, reference)
        Fill(page, reference)
        ' Different documents with the same reference are still refused, and the first save
        ' remains the only row.
        AddDocuments(page, "Bill of lading", "Insurance policy")
        page.Click("uxSave")
        Assert.Equal("The entered reference number is already exists.", page.Message)
        Assert.Equal(1L, Browser.Query("SELECT COUNT(*) FROM hd_lc_application WHERE LCReferenceNo = '" & reference & "'"))
    End Sub

End Class
