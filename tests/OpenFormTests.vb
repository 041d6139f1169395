''' <summary>
''' Checks the form as it first opens: for customer 2 on the import menu, the headings, product
''' labels, lookup lists, preselected host account and empty dates; for the export menu, that the
''' product choices are gone. Expected option values and texts come from the branch database's
''' lookup and customer data.
''' </summary>
Public Class OpenFormTests

    <Fact>
    Public Sub ImportFormOpensWithTheLookupsAndTheHostAccount()
        Dim page As New Browser(1, customerId:=2, query:="IsImport=1&MenuCaption=Import%20LC")
        Assert.Contains(">Create Import Application<", page.Html)
        Assert.Matches("<title>\s*Import LC\s*</title>", page.Html)
        For Each product In {"Letter Of Credit", "Shipping Guarantee", "Bank Guarantee"}
            Assert.Contains(">" & product & "</label>", page.Html)
        Next
        ' Option values of the LC type list in rendered order, compared as a whole sequence.
        Dim lcTypes = Regex.Matches(page.Element("uxLCType"), "<option[^>]*value=""(\d+)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value)
        Assert.Equal({"0", "3", "6", "7", "8"}, lcTypes)
        Assert.Contains(">USD</option>", page.Element("uxCurrency"))
        ' customer 2's host account is its second account
        Assert.Contains("<option selected=""selected"" value=""0"">SB-0200-000022</option>", page.Element("uxAccountNumber"))
        ' A new form starts with period 0 and no expiry date.
        Assert.Equal("0", page.Value("uxLCPeriod"))
        Assert.Equal("", page.Value("uxLCExpiryDate$uxDate"))
        Assert.Null(page.Message)
    End Sub

    <Fact>
    Public Sub ExportFormHidesTheProductChoices()
        Dim page As New Browser(1, query:="IsImport=0&MenuCaption=Export%20LC")
        ' On the export menu the heading changes and the product radios are not rendered.
        Assert.Contains(">Create Export Application Letter Of Credit<", page.Html)
        Assert.DoesNotContain("Shipping Guarantee", page.Html)
    End Sub

End Class
