''' <summary>
''' Tests for an import LC application that is saved and then reopened by its id. They check that
''' the form reloads with the stored values, that Update and Delete change the stored rows, and that
''' authorising (the "pass" source) is refused for the user who entered the application and for an
''' expired one. Each test creates its own application through LCForm.Save in a Browser signed in as
''' user 1. Results are read both from the re-rendered page and from the branch database through
''' Browser.Query. OpenSaved saves and reopens in one step. The authorisation tests open the same id
''' in a second Browser signed in as user 2.
''' </summary>
Public Class ApplicationTests

    <Fact>
    Public Sub OpenShowsTheApplicationAsSavedForUpdateAndDelete()
        ' With no other arguments, the Browser signs in as user 1 with customer 1 on the import LC
        ' form.
        Dim page As New Browser(1)
        Dim reference As String = NewReference()
        page.Set("uxUnitPrice", "15.25")
        page.Set("uxQuantity", "4")
        ' Fill does not set the delivery and dispatch dates, so they are set here before Save
        ' posts the form. Dispatch at today+5 stays before delivery at today+10, which the save
        ' checks in SaveTests require.
        page.Set("uxDeliveryDate$uxDate", Day(10))
        page.Set("uxDispatchOn$uxDate", Day(5))
        ' Checked boxes carry "on", as a browser posts them. A box that is never set stays out of
        ' Fields, which is why the CFR box reads back as Nothing after reopening.
        page.Set("uxEXWChk", "on")
        page.Set("uxCIFChk", "on")
        ' The radio group is posted under its group name, with the chosen radio's value as the
        ' text.
        page.Set("PartShipment", "uxPartshipmentNonPerm")
        Dim id As Integer = LCForm.Save(page, reference)

        ' Opening the page rebuilds Fields from the response, so the assertions below read what
        ' the server rendered for the stored record and not what was set before saving.
        page.Open("LCApplication.aspx?id=" & id & "&IsImport=1&MenuCaption=Import%20LC")
        Assert.Null(page.Message)
        Assert.Equal(reference, page.Value("uxRefNumber"))
        Assert.Equal("Nordic Steel AB", page.Value("uxBeneficiaryName"))
        ' 1500.50 is the amount Fill enters; 15.25 × 4 is not what fills it.
        Assert.Equal("1500.50", page.Value("uxAmount"))
        Assert.Equal("15.25", page.Value("uxUnitPrice"))
        Assert.Equal("4", page.Value("uxQuantity"))
        ' Option values 3 and 1 are the LC type and currency that Fill chose.
        Assert.Equal("3", page.Value("uxLCType"))
        Assert.Equal("1", page.Value("uxCurrency"))
        ' CDate parses the rendered dd-MMM-yyyy text, so the comparison is made on dates and not
        ' on the text format.
        Assert.Equal(Date.Today.AddDays(30), CDate(page.Value("uxLCExpiryDate$uxDate")))
        Assert.Equal(Date.Today.AddDays(10), CDate(page.Value("uxDeliveryDate$uxDate")))
        Assert.Equal("Harbour Branch", page.Value("uxBeneficiaryBranchName"))
        Assert.Equal("BB-778899", page.Value("uxBeneficiaryAccountNo"))
        Assert.Equal("on", page.Value("uxEXWChk"))
        Assert.Equal("on", page.Value("uxCIFChk"))
        Assert.Null(page.Value("uxCFRChk"))
        Assert.Equal("uxPartshipmentNonPerm", page.Value("PartShipment"))
        ' The grids are not posted fields, so their saved documents are checked in the rendered
        ' HTML by cell text.
        Assert.Contains(">Commercial invoice<", page.Element("uxPayDocGrid"))
        Assert.Contains(">Packing list<", page.Element("uxEnclosureDocGrid"))
        ' The application number label shows the same id that Save parsed from the save message.
        Assert.Contains(">" & id & "</span>", page.Element("uxLCApplicationNo"))
        ' On a loaded record Save is disabled while Update and Delete are enabled, and all three
        ' product radios are disabled.
        Assert.True(page.IsDisabled("uxSave"))
        Assert.False(page.IsDisabled("uxUpdate"))
        Assert.False(page.IsDisabled("uxDelete"))
        Assert.True(page.IsDisabled("uxLC") AndAlso page.IsDisabled("uxSG") AndAlso page.IsDisabled("uxBG"))
    End Sub

    ''' <summary>
    ''' Saves a fresh application under a new reference and reopens it. A source of "pass" opens the
    ''' authorise mode, and the default empty string posts Source with no value. Returns the saved
    ''' id.
    ''' </summary>
    Private Shared Function OpenSaved(ByVal page As Browser, Optional ByVal source As String = "") As Integer
        Dim id As Integer = LCForm.Save(page, NewReference())
        page.Open("LCApplication.aspx?id=" & id & "&IsImport=1&Source=" & source & "&MenuCaption=Import%20LC")
        Return id
    End Function

    <Fact>
    Public Sub UpdateStoresTheChangesAndDocumentsWithAHistoryRow()
        Dim page As New Browser(1)
        ' Another application is saved first so that its reference can provoke a
        ' duplicate-reference refusal on update.
        Dim other As String = NewReference()
        LCForm.Save(page, other)
        Dim id As Integer = OpenSaved(page)
        ' The reference the reopened record shows is kept so it can be put back after the refused
        ' update.
        Dim reference As String = page.Value("uxRefNumber")
        page.Set("uxBeneficiaryName", "Nordic Steel Oy")
        page.Set("uxBeneficiaryBranchName", "North Branch")
        ' An empty shipment period is stored as 0, which the "0/" prefix in the query below
        ' checks.
        page.Set("uxNewShipmentPeriod", "")
        page.Set("uxDispatchOn$uxDate", Day(5))
        ' Adds a second payment document to the one Save stored. The grid survives postbacks, so
        ' the update stores both documents.
        page.Set("uxPayDocument", "Draft")
        page.Click("uxPayDocAdd")
        ' Using the other application's reference makes the update stop with the duplicate
        ' message. The edited values are rendered back, so only the reference needs restoring.
        page.Set("uxRefNumber", other)
        page.Click("uxUpdate")
        Assert.Equal("The entered reference number is already exists.", page.Message)

        ' With its own reference back, the update goes through: a record's own reference is not
        ' counted as a duplicate.
        page.Set("uxRefNumber", reference)
        page.Click("uxUpdate")
        Assert.Equal("Record updated successfully.", page.Message)
        Assert.Equal("Nordic Steel Oy", Browser.Query("SELECT BeneficiaryName FROM hd_lc_application WHERE LCApplicationId = " & id))
        Assert.Equal("North Branch", Browser.Query("SELECT BeneficiaryBranchName FROM hd_lc_application WHERE LCApplicationId = " & id))
        ' DATE_FORMAT with %d-%b-%Y gives the same dd-MMM-yyyy text that Day returns, so date and
        ' period are compared as one string, e.g. "0/" followed by the date five days on.
        Assert.Equal("0/" & Day(5), Browser.Query("SELECT CONCAT(NewShipmentPeriod, '/', DATE_FORMAT(DispatchOn, '%d-%b-%Y')) FROM hd_lc_application WHERE LCApplicationId = " & id))
        ' Ordering by the detail id lists the document stored by Save first and then the one added
        ' before the update.
        Assert.Equal("Commercial invoice,Draft", Browser.Query("SELECT GROUP_CONCAT(PaymentDoc ORDER BY LCPaymentDetailId) FROM hd_lc_PaymentDetail WHERE LCApplicationId = " & id))
        ' The update leaves a single account row rather than adding a second one.
        Assert.Equal(1L, Browser.Query("SELECT COUNT(*) FROM hd_lc_AccountInfo WHERE LCApplicationId = " & id))
        ' Two history rows: one from the save and one from the update.
        Assert.Equal(2L, Browser.Query("SELECT COUNT(*) FROM hd_lc_history WHERE LCApplicationId = " & id))
        ' The user who entered the record is unchanged by the update.
        Assert.Equal(1, Browser.Query("SELECT EnteredBy FROM hd_lc_application WHERE LCApplicationId = " & id))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheApplicationWithEverythingKeptForIt()
        Dim page As New Browser(1)
        Dim id As Integer = OpenSaved(page)
        ' A status log row is inserted directly so that the delete is also checked against that
        ' table.
        Browser.Query("INSERT INTO hd_lc_statusLog (LCApplicationId, LcStatus, StatusDate) VALUES (" & id & ", 1, NOW())")
        ' The button asks for confirmation in script. Browser runs no script, so Click posts as if
        ' the user confirmed.
        Assert.Contains("onclick=""return confirm(", page.Element("uxDelete"))
        page.Click("uxDelete")
        Assert.Equal("Record deleted successfully.", page.Message)
        ' No row for the id may remain in any of the application's tables.
        For Each table In {"hd_lc_application", "hd_lc_PaymentDetail", "hd_lc_Enclosure", "hd_lc_AccountInfo", "hd_lc_history", "hd_lc_statusLog"}
            Assert.Equal(0L, Browser.Query("SELECT COUNT(*) FROM " & table & " WHERE LCApplicationId = " & id))
        Next
    End Sub

    <Fact>
    Public Sub AuthoriseStoresThePassByAnotherUserOnly()
        Dim page As New Browser(1)
        ' The extra save leaves at least one other unauthorised application, so the list shown
        ' after the pass is not empty.
        LCForm.Save(page, NewReference())
        Dim id As Integer = OpenSaved(page, "pass")
        ' In authorise mode Save and Update are not rendered at all, and entry fields are
        ' disabled. Disabled fields are kept out of Fields, so they are not posted.
        Assert.Null(page.Element("uxSave"))
        Assert.Null(page.Element("uxUpdate"))
        Assert.True(page.IsDisabled("uxRefNumber") AndAlso page.IsDisabled("uxLCExpiryDate_uxDate"))
        ' User 1 entered this application, so passing it as user 1 is refused and the pass flag
        ' stays false.
        page.Click("uxPass")
        Assert.Equal("Self authorization is not allowed.", page.Message)
        Assert.Equal(False, Browser.Query("SELECT PassFlag FROM hd_lc_application WHERE LCApplicationId = " & id))

        ' User 2 signs in with a query that lands directly on the authorise mode for this id.
        Dim authoriser As New Browser(2, query:="IsImport=1&Source=pass&id=" & id & "&MenuCaption=Authorise%20LC")
        ' A snapshot of entered values, used to show that the pass changes only the flag and the
        ' authoriser.
        Dim entered As Object = Browser.Query("SELECT CONCAT(LCReferenceNo, BeneficiaryName, LCExpiryDate) FROM hd_lc_application WHERE LCApplicationId = " & id)
        authoriser.Click("uxPass")
        Assert.Equal("Letter of credit application is authorized successfully.", authoriser.Message)
        ' "1/2" means the pass flag is set and the application was authorised by user 2.
        Assert.Equal("1/2", Browser.Query("SELECT CONCAT(PassFlag, '/', AuthorizedBy) FROM hd_lc_application WHERE LCApplicationId = " & id))
        Assert.Equal(entered, Browser.Query("SELECT CONCAT(LCReferenceNo, BeneficiaryName, LCExpiryDate) FROM hd_lc_application WHERE LCApplicationId = " & id))
        ' After the pass, the page lists the applications still to authorise. The id is wrapped in
        ' & on both sides so that a longer id sharing its digits doesn't match.
        Assert.Contains("<a href='LCApplication.aspx?openmode=select&id=", authoriser.Element("uxLCApplicationGrid"))
        Assert.DoesNotContain("&id=" & id & "&", authoriser.Element("uxLCApplicationGrid"))
    End Sub

    <Fact>
    Public Sub AuthoriseRefusesAnExpiredApplication()
        Dim page As New Browser(1)
        Dim id As Integer = OpenSaved(page)
        ' The expiry is moved to yesterday directly in the database, because the form's own date
        ' check would refuse that date.
        Browser.Query("UPDATE hd_lc_application SET LCExpiryDate = CURDATE() - INTERVAL 1 DAY WHERE LCApplicationId = " & id)
        Dim authoriser As New Browser(2, query:="IsImport=1&Source=pass&id=" & id & "&MenuCaption=Authorise%20LC")
        authoriser.Click("uxPass")
        Assert.Equal("Validity period of Letter of Credit application is not valid.", authoriser.Message)
        Assert.Equal(False, Browser.Query("SELECT PassFlag FROM hd_lc_application WHERE LCApplicationId = " & id))
    End Sub

End Class
