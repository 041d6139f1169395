' STAND-IN for the help-desk sign-in, a sign-in service that is not rebuilt here.
' GET SignIn.axd?UserId=n&CustomerId=n&IsImport=..&Source=..&MenuCaption=.. signs user n in for customer n
' of the tables that stubs/helpdesk.sql creates, puts into the session what the screens read, and opens
' LCApplication.aspx with the query string it was given.
Imports System.Web.SessionState
Imports Pelravia.Practices.EnterpriseLibrary.Data
Imports Pelravia.WebLibrary

Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Private Const BranchConnectionStringName As String = "Branch"

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        SessionHelper.User = New HelpDeskUser With {.UserId = Integer.Parse(context.Request("UserId"))}
        SessionHelper.BranchConnectionStringName = BranchConnectionStringName
        Dim _options As New AdDataAccessOptions With {.ConnectionInfo = New AdConnectionInfo(BranchConnectionStringName),
            .Query = "SELECT a.AccountId, a.AccountNumberWithHead, c.HostAccountId FROM hd_Account a JOIN hd_Customer c ON c.CustomerId = a.CustomerId WHERE c.CustomerId = @CustomerId ORDER BY a.AccountId;" &
                     "SELECT a.AccountId, c.CustomerName, c.Address FROM hd_Account a JOIN hd_Customer c ON c.CustomerId = a.CustomerId WHERE c.CustomerId = @CustomerId ORDER BY a.AccountId",
            .StoredProcedureParamList = New Dictionary(Of String, Object) From {{"@CustomerId", Integer.Parse(context.Request("CustomerId"))}}}
        Dim accountList As DataSet = AdDataAccessComponent.Select(_options)
        accountList.Tables(0).TableName = "Account"
        context.Session("HelpDesk_AccountId") = accountList.Tables(0).Rows(0)("HostAccountId")
        context.Session("HelpDesk_AccountList") = accountList
        context.Response.Redirect("~/LCApplication.aspx?" & context.Request.QueryString.ToString())
    End Sub

End Class
