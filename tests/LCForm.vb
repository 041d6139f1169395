' Fills the LC application form as a user does, for the tests of its jobs.
Public Module LCForm

    ''' <summary>
    ''' Text in the dd-MMM-yyyy form the date fields take, for today plus the given days; negative
    ''' values give past days.
    ''' </summary>
    Public Function Day(ByVal daysFromToday As Integer) As String
        Return Date.Today.AddDays(daysFromToday).ToString("dd-MMM-yyyy")
    End Function

    Public Function NewReference() As String
        ' Twelve hex digits of a new GUID, so each reference is unlikely to match any reference
        ' already stored.
        Return "REF-" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    Public Sub Fill(ByVal page As Browser, ByVal reference As String)
        For Each field In {"uxApplicantName=Asha Traders", "uxAppAddrLine1=12 Harbour Road", "uxBeneficiaryName=Nordic Steel AB",
                           "uxBenAddrLine1=1 Dock Street", "uxBeneficiaryBankName=Baltic Bank", "uxBeneficiaryBranchName=Harbour Branch",
                           "uxBeneficiaryAccountNo=BB-778899", "uxAmount=1500.50", "uxFeeAccountNo=FA-1001", "uxLCType=3", "uxCurrency=1",
                           "uxNewShipmentPeriod=20", "uxGoods=Steel coils", "uxLCExpiryDate$uxDate=" & Day(30), "uxLastShipmentDate$uxDate=" & Day(20)}
            ' Each entry is split at "=" into field id and value, so a value here can't contain
            ' "=".
            page.Set(field.Split("="c)(0), field.Split("="c)(1))
        Next
        page.Set("uxRefNumber", reference)
    End Sub

    Public Sub AddDocuments(ByVal page As Browser, ByVal paymentDoc As String, ByVal enclosureDoc As String)
        page.Set("uxPayDocument", paymentDoc)
        ' Each Click posts the form, so the document is in its grid on the server before the next
        ' field is set.
        page.Click("uxPayDocAdd")
        page.Set("uxEnclosureDoc", enclosureDoc)
        page.Click("uxEnclosureAdd")
    End Sub

    ' Saves a filled application with one document of each kind and returns its number.
    Public Function Save(ByVal page As Browser, ByVal reference As String) As Integer
        Fill(page, reference)
        AddDocuments(page, "Commercial invoice", "Packing list")
        page.Click("uxSave")
        ' The id is the number in brackets in the save alert. If gives Regex.Match an empty string
        ' when no alert appears, and the assertion then reports the message.
        Dim saved As Match = Regex.Match(If(page.Message, ""), "application number : \[(\d+)\]")
        Assert.True(saved.Success, page.Message)
        Return Integer.Parse(saved.Groups(1).Value)
    End Function

End Module
