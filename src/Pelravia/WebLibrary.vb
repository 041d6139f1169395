Imports Pelravia.Bank.RetailBanking.Enumerations

Namespace Pelravia.WebLibrary

    ''' <summary>
    ''' Only the id is kept; SessionHelper stores the whole object in the session.
    ''' </summary>
    Public Class HelpDeskUser
        Public Property UserId As Integer
    End Class

    ' What the help-desk sign-in puts into the session for the screens.
    Public NotInheritable Class SessionHelper

        ''' <summary>
        ''' Valid only inside a request with session state, as HttpContext.Current.Session is used
        ''' directly; unset, it reads Nothing.
        ''' </summary>
        Public Shared Property BranchConnectionStringName As String
            Get
                Return CType(HttpContext.Current.Session("BranchConnectionStringName"), String)
            End Get
            Set(ByVal value As String)
                HttpContext.Current.Session("BranchConnectionStringName") = value
            End Set
        End Property

        Public Shared Property User As HelpDeskUser
            Get
                Return CType(HttpContext.Current.Session("User"), HelpDeskUser)
            End Get
            Set(ByVal value As HelpDeskUser)
                HttpContext.Current.Session("User") = value
            End Set
        End Property

    End Class

    Public NotInheritable Class PageHelper

        ' None empties the controls' text; the other states show, hide, enable or disable them.
        Public Shared Sub ResetControls(ByVal state As eControlState, ByVal ParamArray controls() As WebControl)
            ' Every control gets the same change; passing none does nothing.
            For Each ctrl As WebControl In controls
                Select Case state
                    Case eControlState.None
                        ' Each control passed with None must implement ITextControl, such as
                        ' TextBox or Label, or the cast throws.
                        CType(ctrl, ITextControl).Text = String.Empty
                    Case eControlState.Visible, eControlState.Invisible
                        ctrl.Visible = (state = eControlState.Visible)
                    Case eControlState.Enable, eControlState.Disable
                        ctrl.Enabled = (state = eControlState.Enable)
                End Select
            Next
        End Sub

    End Class

    Public NotInheritable Class MessageBox

        ''' <summary>
        ''' Used as OnClientClick: when the user cancels, confirm returns false and the click does
        ''' not post back.
        ''' </summary>
        Private Const DeleteConfirmation As String = "return confirm('Are you sure you want to delete this record?');"

        ' Shows the message in the browser once the page has loaded; an empty message shows nothing.
        Public Shared Sub Show(ByVal message As String)
            If String.IsNullOrEmpty(message) Then Return
            ' The current handler must be a Page; the message is also the script key, so the same
            ' text registered twice in one request shows once, and JavaScriptStringEncode with
            ' True quotes and escapes it.
            CType(HttpContext.Current.Handler, Page).ClientScript.RegisterStartupScript(GetType(MessageBox), message, _
                "alert(" & HttpUtility.JavaScriptStringEncode(message, True) & ");", True)
        End Sub

        Public Shared Sub AddDeleteConfirmation(ByVal button As Button)
            button.OnClientClick = DeleteConfirmation
        End Sub

        Public Shared Sub AddDeleteConfirmation(ByVal button As LinkButton)
            button.OnClientClick = DeleteConfirmation
        End Sub

    End Class

End Namespace
