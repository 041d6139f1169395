Public Class HistoryFailureTests

    ' A history row that can't be stored is reported by the procedure, and the whole save is rolled back.
    <Fact>
    Public Sub SaveIsRolledBackWhenItsHistoryFails()
        Dim page As New Browser(1)
        Dim reference As String = NewReference()
        Fill(page, reference)
        AddDocuments(page, "Commercial invoice", "Packing list")
        Browser.Query("RENAME TABLE hd_lc_history TO hd_lc_history_away")
        Try
            page.Click("uxSave")
        Finally
            Browser.Query("RENAME TABLE hd_lc_history_away TO hd_lc_history")
        End Try
        Assert.Equal("Table 'helpdesk.hd_lc_history' doesn't exist", page.Message)
        Assert.Equal(0L, Browser.Query("SELECT COUNT(*) FROM hd_lc_application WHERE LCReferenceNo = '" & reference & "'"))
        Assert.Equal(0L, Browser.Query("SELECT COUNT(*) FROM hd_lc_PaymentDetail WHERE PaymentDoc = 'Commercial invoice' AND LCApplicationId NOT IN (SELECT LCApplicationId FROM hd_lc_application)"))
    End Sub

End Class
