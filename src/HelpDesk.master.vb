Partial Public Class HelpDesk
    Inherits System.Web.UI.MasterPage

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
    ''' <summary>
    ''' Content pages built on this master page put their markup into this placeholder.
    ''' </summary>
    Protected WithEvents CPH_HelpDesk As Global.System.Web.UI.WebControls.ContentPlaceHolder

End Class
