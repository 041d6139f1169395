''' <summary>
''' Tests of the form before anything is saved: postbacks that fill fields or set dates, the payment
''' and enclosure document grids, validation messages, Cancel and Back, and the product radios that
''' move to other screens. Each test signs in as user 1 with customer 1 on the import form and
''' asserts only on the re-rendered page.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub ChoosingAnAccountFillsTheApplicantFromTheCustomer()
        Dim page As New Browser(1)
        Assert.Contains(">SB-0200-000012</option>", page.Element("uxAccountNumber"))
        ' The option value 12 is the account listed as SB-0200-000012. Change posts back as the
        ' select does, and the server fills the applicant fields from the customer.
        page.Change("uxAccountNumber", "12")
        Assert.Equal("Asha Traders", page.Value("uxApplicantName"))
        Assert.Equal("12 Harbour Road", page.Value("uxAppAddrLine1"))
    End Sub

    ' The payment and the enclosure document lists work alike.
    <Theory>
    <InlineData("uxPayDocument", "uxPayDocAdd", "uxPayReset", "uxPayDocGrid")>
    <InlineData("uxEnclosureDoc", "uxEnclosureAdd", "uxEncReset", "uxEnclosureDocGrid")>
    Public Sub DocumentListAddsSelectsUpdatesDeletesAndResets(ByVal box As String, ByVal add As String, ByVal reset As String, ByVal grid As String)
        Dim page As New Browser(1)
        For Each document In {"Invoice", "Bill of lading"}
            page.Set(box, document)
            page.Click(add)
        Next
        ' Rows appear in the order they were added.
        Assert.Matches(">Invoice<[\s\S]*>Bill of lading<", page.Element(grid))
        Assert.Contains("onclick=""return confirm(", page.Element(grid))

        ' Select$0 is the first row, counting from zero. Selecting it loads its text into the box,
        ' turns the add button into Update and removes the grid's delete links.
        page.GridCommand(grid, "Select$0")
        Assert.Equal("Invoice", page.Value(box))
        Assert.Contains("value=""Update""", page.Element(add))
        Assert.DoesNotContain("Delete$", page.Element(grid))
        page.Set(box, "Proforma invoice")
        ' In Update mode the same button replaces the selected row in place. The button then
        ' reverts to Add and the box is cleared.
        page.Click(add)
        Assert.Matches(">Proforma invoice<[\s\S]*>Bill of lading<", page.Element(grid))
        Assert.Contains("value=""Add""", page.Element(add))
        Assert.Equal("", page.Value(box))

        ' Delete$1 removes the second row, counting from zero.
        page.GridCommand(grid, "Delete$1")
        Assert.DoesNotContain("Bill of lading", page.Element(grid))
        Assert.Contains("Proforma invoice", page.Element(grid))

        page.Set(box, "Unsent")
        page.Click(reset)
        Assert.Equal("", page.Value(box))
    End Sub

    <Fact>
    Public Sub EnclosureAddedWhileAPaymentDocumentIsSelectedIsAdded()
        Dim page As New Browser(1)
        AddDocuments(page, "Invoice", "Packing list")
        ' An enclosure added while a payment row is selected is appended, not treated as an
        ' update, and the payment grid stays in Update mode.
        page.GridCommand("uxPayDocGrid", "Select$0")
        page.Set("uxEnclosureDoc", "Insurance policy")
        page.Click("uxEnclosureAdd")
        Assert.Matches(">Packing list<[\s\S]*>Insurance policy<", page.Element("uxEnclosureDocGrid"))
        Assert.Contains("value=""Update""", page.Element("uxPayDocAdd"))
    End Sub

    <Fact>
    Public Sub PeriodsSetTheirDatesAndTheValidityDateIsChecked()
        Dim page As New Browser(1)
        ' A period of 45 days sets the expiry to today + 45 in dd-MMM-yyyy form; the shipment
        ' period does the same for the last shipment date.
        page.Change("uxLCPeriod", "45")
        Assert.Equal(Date.Now.AddDays(45).ToString("dd-MMM-yyyy"), page.Value("uxLCExpiryDate$uxDate"))
        page.Change("uxNewShipmentPeriod", "12")
        Assert.Equal(Date.Now.AddDays(12).ToString("dd-MMM-yyyy"), page.Value("uxLastShipmentDate$uxDate"))
        ' A period that isn't a whole number shows the parse error text as an alert.
        page.Change("uxLCPeriod", "4x")
        Assert.Equal("Input string was not in a correct format.", page.Message)

        ' An expiry of today is refused because it must come after the working date; tomorrow
        ' passes with no alert.
        page.Change("uxLCExpiryDate$uxDate", Day(0))
        Assert.Equal("Letter of credit validity date must be greater than the working date.", page.Message)
        page.Change("uxLCExpiryDate$uxDate", Day(1))
        Assert.Null(page.Message)
    End Sub

    <Fact>
    Public Sub RequiredFieldsAreListedInTheValidationSummary()
        Dim page As New Browser(1)
        ' Saving the empty form lists every required field's message in the summary.
        page.Click("uxSave")
        Dim summary As String = page.Element("uxValidationSummary")
        For Each message In {"Select LC Type.", "Enter Applicant Name.", "Enter beneficiary name.", "Enter amount.", "Select Currency.",
                             "Enter reference number.", "Select validity period of letter of credit.", "Select Shipment Date."}
            Assert.Contains(message, summary)
        Next
        ' The client-side validation script is rendered too, even though Browser never runs it.
        Assert.Contains("ValidatorOnSubmit", page.Html)
        ' an empty fee account number is refused
        Assert.Contains("uxvFeeAccountNo.initialvalue = """";", page.Html)
    End Sub

    <Fact>
    Public Sub CancelAndBackReturnToTheForm()
        Dim page As New Browser(1)
        Fill(page, NewReference())
        page.Set("uxLCPeriod", "30")
        AddDocuments(page, "Invoice", "Packing list")
        ' Cancel clears the entries and the grids, resets the period to "0" and returns the
        ' buttons to the new-record state.
        page.Click("uxCancel")
        Assert.Equal("", page.Value("uxRefNumber"))
        Assert.Equal("", page.Value("uxApplicantName"))
        Assert.Equal("", page.Value("uxLCExpiryDate$uxDate"))
        Assert.Equal("0", page.Value("uxLCPeriod"))
        Assert.DoesNotContain("Invoice", page.Html)
        Assert.False(page.IsDisabled("uxSave"))
        Assert.True(page.IsDisabled("uxUpdate"))

        ' Search and then Back lead back to the entry form with the product radios enabled.
        page.Click("uxSearch")
        page.Click("uxBack")
        Assert.NotNull(page.Element("uxRefNumber"))
        Assert.False(page.IsDisabled("uxSG"))
    End Sub

    <Theory>
    <InlineData("uxSG", "/SG/SGApplication.aspx")>
    <InlineData("uxBG", "/BG/BGApplication.aspx")>
    Public Sub ProductChoiceOpensItsScreen(ByVal product As String, ByVal screen As String)
        Dim page As New Browser(1)
        page.Set("Product", product)
        ' The radios share the group name. The postback target is the group's full name with
        ' "Product" replaced by the radio's id, and the redirect then moves Address to the
        ' product's screen.
        page.PostBack(page.Name("Product").Replace("Product", product))
        Assert.Equal(screen, page.Address.AbsolutePath)
    End Sub

End Class
