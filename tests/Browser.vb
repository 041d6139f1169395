Imports System.Web
Imports MySqlConnector

' The tests share one site and one database: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the site as a browser without script does: follows redirects, keeps the session cookie,
' and posts the page's form back with the values a user would leave in it.
Public Class Browser

    ''' <summary>
    ''' Each match is one form field. Group 1 is the tag, group 2 its attributes, and group 3
    ''' everything up to the next field tag or &lt;/form&gt;, which holds a select's options or a
    ''' textarea's text. The lazy .*? stops at the lookahead.
    ''' </summary>
    Private Shared ReadOnly FieldPattern As New Regex("<(input|select|textarea)\b([^>]*)>(.*?)(?=<(?:input|select|textarea)\b|</form>)", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
    Private Shared ReadOnly Site As New Uri(ConfigurationManager.AppSettings("Site"))
    Private Shared ReadOnly Branch As String = ConfigurationManager.ConnectionStrings("Branch").ConnectionString
    Private ReadOnly _client As HttpClient

    Public Property Html As String
    Public Property Address As Uri
    Public Property Fields As New Dictionary(Of String, String)

    ''' <summary>
    ''' Signs in through SignIn.axd with the user, customer and start query. The handler's cookie
    ''' container keeps the session cookie for every later request of this client.
    ''' </summary>
    Public Sub New(ByVal userId As Integer, Optional ByVal customerId As Integer = 1, Optional ByVal query As String = "IsImport=1&MenuCaption=Import%20LC")
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = Site}
        _client.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0 (X11; Linux x86_64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/156.0.0.0 Safari/537.36")
        Open(String.Format("SignIn.axd?UserId={0}&CustomerId={1}&{2}", userId, customerId, query))
    End Sub

    Public Sub Open(ByVal url As String)
        ' .Result blocks until the response arrives; tests run one at a time.
        Load(_client.GetAsync(url).Result)
    End Sub

    ' The message the page shows with alert(), or Nothing.
    Public ReadOnly Property Message As String
        Get
            ' Takes the first alert("…") in the page, allowing backslash-escaped characters inside
            ' the quotes. Regex.Unescape turns those escapes back into plain text.
            Dim found As Match = Regex.Match(Html, "alert\(""((?:[^""\\]|\\.)*)""\)")
            Return If(found.Success, Regex.Unescape(found.Groups(1).Value), Nothing)
        End Get
    End Property

    ' The full name of the page's field whose id ends with the given one, e.g. "uxRefNumber" or "uxLCExpiryDate$uxDate".
    Public Function Name(ByVal id As String) As String
        ' Rendered names join container names with $, so a $ must come just before the id, e.g.
        ' "Parent$uxRefNumber". A missing field fails the test instead of returning Nothing.
        Dim found As Match = Regex.Match(Html, "name=""([^""]*\$" & Regex.Escape(id) & ")""")
        Assert.True(found.Success, id & " is not on the page")
        Return found.Groups(1).Value
    End Function

    Public Function Value(ByVal id As String) As String
        Dim result As String = Nothing
        ' Nothing is returned for fields that Load left out: unchecked boxes and radios, disabled
        ' fields, and selects without options.
        Fields.TryGetValue(Name(id), result)
        Return result
    End Function

    Public Sub [Set](ByVal id As String, ByVal text As String)
        ' Changes only the local copy; nothing reaches the server until Click, PostBack or Change.
        Fields(Name(id)) = text
    End Sub

    ' The HTML of the element with that id ending.
    Public Function Element(ByVal id As String) As String
        ' Rendered ids join with _ where names use $. The match takes the element through its
        ' matching closing tag when one follows, otherwise just the opening tag, and gives Nothing
        ' when the id is absent.
        Dim found As Match = Regex.Match(Html, "<(\w+)[^>]*\bid=""[^""]*_" & Regex.Escape(id) & """[^>]*>(.*?</\1>)?", RegexOptions.Singleline)
        Return If(found.Success, found.Value, Nothing)
    End Function

    Public Function IsDisabled(ByVal id As String) As Boolean
        ' The element must be on the page, because Element's Nothing would fail here.
        Return Element(id).Contains("disabled=""disabled""")
    End Function

    Public Sub Click(ByVal id As String)
        ' Expects the attributes in the order type, name, value. Posting the button's name with
        ' its decoded caption is how the server learns which button was pressed.
        Dim button As Match = Regex.Match(Html, "<input type=""submit"" name=""([^""]*\$" & Regex.Escape(id) & ")"" value=""([^""]*)""")
        Assert.True(button.Success, id & " is not on the page")
        Post(New Dictionary(Of String, String) From {{button.Groups(1).Value, HttpUtility.HtmlDecode(button.Groups(2).Value)}})
    End Sub

    ' What __doPostBack(target, argument) sends: an AutoPostBack field's change, a grid's link.
    Public Sub PostBack(ByVal target As String, Optional ByVal argument As String = "")
        ' These are the two hidden fields that the postback script fills before it submits the
        ' form.
        Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", target}, {"__EVENTARGUMENT", argument}})
    End Sub

    Public Sub Change(ByVal id As String, ByVal text As String)
        [Set](id, text)
        ' The target is the field's full $-joined name, as an AutoPostBack control sends on
        ' change.
        PostBack(Name(id))
    End Sub

    ' The grid link that posts back with that argument, e.g. "Select$0", "Delete$1", "Page$2".
    Public Sub GridCommand(ByVal grid As String, ByVal argument As String)
        ' The grid's full name is found as the first $-joined name in the page that ends with the
        ' grid id.
        PostBack(Regex.Match(Html, "[\w$]+\$" & grid & "\b").Value, argument)
    End Sub

    Private Sub Post(ByVal extra As Dictionary(Of String, String))
        ' A copy, so the button or event values are sent once and are never left in Fields.
        Dim data As New Dictionary(Of String, String)(Fields)
        For Each pair In extra
            data(pair.Key) = pair.Value
        Next
        ' Posts to the address of the current page, which after a redirect is the page that was
        ' reached.
        Load(_client.PostAsync(Address, New FormUrlEncodedContent(data)).Result)
    End Sub

    Private Sub Load(ByVal response As HttpResponseMessage)
        Html = response.Content.ReadAsStringAsync().Result
        ' Success statuses and 404 pass; any other status fails the test, with the body as the
        ' message.
        Assert.True(response.IsSuccessStatusCode OrElse response.StatusCode = HttpStatusCode.NotFound, Html)
        ' The request URI on the response is the final address after any redirects.
        Address = response.RequestMessage.RequestUri
        ' Fields hold only the last page, so a value set before a postback survives only if the
        ' server renders it back.
        Fields.Clear()
        For Each field As Match In FieldPattern.Matches(Html)
            Dim attributes As String = field.Groups(2).Value
            Dim fieldName As String = Attribute(attributes, "name")
            Dim type As String = If(Attribute(attributes, "type"), "text").ToLower()
            ' As in a browser, nameless fields, disabled fields and buttons are not posted; Click
            ' adds the button it presses.
            If fieldName Is Nothing OrElse attributes.Contains("disabled=""disabled""") OrElse {"submit", "image"}.Contains(type) Then Continue For
            Select Case field.Groups(1).Value.ToLower()
                Case "select"
                    ' The selected option is used, or else the first one. A select with no options
                    ' stays out of Fields.
                    Dim options As MatchCollection = Regex.Matches(field.Groups(3).Value, "<option( selected=""selected"")? value=""([^""]*)""")
                    Dim chosen = options.Cast(Of Match)().FirstOrDefault(Function(o) o.Groups(1).Success)
                    If chosen Is Nothing AndAlso options.Count > 0 Then chosen = options(0)
                    If chosen IsNot Nothing Then Fields(fieldName) = HttpUtility.HtmlDecode(chosen.Groups(2).Value)
                Case "textarea"
                    ' The text runs up to </textarea>, with leading line breaks trimmed.
                    Fields(fieldName) = HttpUtility.HtmlDecode(field.Groups(3).Value.Substring(0, field.Groups(3).Value.IndexOf("</textarea>")).TrimStart(ChrW(13), ChrW(10)))
                Case Else
                    ' An unchecked box or radio is not posted. A checked box without a value posts
                    ' "on", and other inputs without a value post "".
                    If (type = "checkbox" OrElse type = "radio") AndAlso Not attributes.Contains("checked=""checked""") Then Continue For
                    Fields(fieldName) = HttpUtility.HtmlDecode(If(Attribute(attributes, "value"), If(type = "checkbox", "on", "")))
            End Select
        Next
    End Sub

    Private Shared Function Attribute(ByVal attributes As String, ByVal attributeName As String) As String
        ' Gives Nothing when the attribute is absent; Load then treats a missing type as "text".
        Dim found As Match = Regex.Match(attributes, "\b" & attributeName & "=""([^""]*)""")
        Return If(found.Success, found.Groups(1).Value, Nothing)
    End Function

    ' The first column of the first row of a query on the branch database, or Nothing.
    Public Shared Function Query(ByVal sql As String) As Object
        ' A new connection per call. ExecuteScalar gives the first column of the first row; a
        ' DBNull result becomes Nothing.
        Using connection As New MySqlConnection(Branch)
            connection.Open()
            Using command As New MySqlCommand(sql, connection)
                Dim result As Object = command.ExecuteScalar()
                Return If(IsDBNull(result), Nothing, result)
            End Using
        End Using
    End Function

End Class
