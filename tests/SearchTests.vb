''' <summary>
''' Tests of the application list. The Search list shows customer 2's import applications page by
''' page, with links that reopen each one; the authorise menu opens the list directly with no Back
''' button.
''' </summary>
Public Class SearchTests

    <Fact>
    Public Sub SearchListsTheCustomersUnauthorisedApplicationsOfThatKindAPageAtATime()
        ' An export application for the same customer, and one for customer 1, must stay out of
        ' the import list.
        Dim exporter As New Browser(1, customerId:=2, query:="IsImport=0&MenuCaption=Export%20LC")
        Dim export As Integer = LCForm.Save(exporter, NewReference())
        Dim page As New Browser(1, customerId:=2)
        Dim saved As New List(Of Integer)
        ' Eleven import applications are saved for customer 2, and each must turn up on some page
        ' of the list.
        For i As Integer = 1 To 11
            saved.Add(LCForm.Save(page, NewReference()))
        Next
        Dim otherCustomer As Integer = LCForm.Save(New Browser(1, customerId:=1), NewReference())

        page.Click("uxSearch")
        Dim listed As New List(Of Integer)
        ' Reads each page's row ids, then follows the pager's next Page$n link until none is
        ' offered; 100 only bounds the loop.
        For pageNumber As Integer = 2 To 100
            listed.AddRange(Regex.Matches(page.Element("uxLCApplicationGrid"), "openmode=select&id=(\d+)&IsImport=True").Cast(Of Match)().Select(Function(m) Integer.Parse(m.Groups(1).Value)))
            If Not page.Html.Contains("Page$" & pageNumber) Then Exit For
            page.GridCommand("uxLCApplicationGrid", "Page$" & pageNumber)
        Next
        ' Every saved id must be listed; rows stored earlier for this customer may also appear.
        Assert.Subset(New HashSet(Of Integer)(listed), New HashSet(Of Integer)(saved))
        Assert.DoesNotContain(export, listed)
        Assert.DoesNotContain(otherCustomer, listed)
        ' No id appears on two pages.
        Assert.Equal(listed.Count, listed.Distinct().Count())

        ' The link to the last saved application is taken before Back replaces the page.
        Dim link As String = Regex.Match(page.Element("uxLCApplicationGrid"), "href='(LCApplication.aspx\?openmode=select&id=" & saved.Last() & "&[^']*)'").Groups(1).Value

        page.Click("uxBack")
        Assert.NotNull(page.Element("uxRefNumber"))
        Assert.Null(page.Element("uxLCApplicationGrid"))

        page.Open(link)
        ' Opening the link loads that application, shown by its number label.
        Assert.Equal(saved.Last().ToString(), Regex.Match(page.Element("uxLCApplicationNo"), ">(\d+)<").Groups(1).Value)
    End Sub

    <Fact>
    Public Sub AuthoriseMenuOpensTheListWithoutBack()
        ' An unauthorised application exists before the authorise menu is opened.
        LCForm.Save(New Browser(1), NewReference())
        Dim page As New Browser(1, query:="IsImport=1&Source=pass&MenuCaption=Authorise%20LC")
        Assert.NotNull(page.Element("uxLCApplicationGrid"))
        Assert.Null(page.Element("uxBack"))
    End Sub

End Class
