Namespace Pelravia.UserControls

    ' A date box: raises DateSelected when a date is entered, and reports ErrorMessage in the page's
    ' validation summary when RequiredField is set and no date is given.
    Partial Public Class PelraviaDatePicker
        Inherits System.Web.UI.UserControl

        Protected WithEvents uxDate As Global.System.Web.UI.WebControls.TextBox
        Protected WithEvents uxvDate As Global.System.Web.UI.WebControls.RequiredFieldValidator

        ''' <summary>
        ''' Raised from the text box's TextChanged during a postback; with AutoPostBack off it waits
        ''' for another control's postback.
        ''' </summary>
        Public Event DateSelected()

        ''' <summary>
        ''' Raw text as typed; nothing here parses or checks it as a date.
        ''' </summary>
        Public Property Text As String
            Get
                Return uxDate.Text
            End Get
            Set(ByVal value As String)
                uxDate.Text = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return uxDate.Enabled
            End Get
            Set(ByVal value As Boolean)
                uxDate.Enabled = value
            End Set
        End Property

        Public Property ErrorMessage As String
            Get
                Return uxvDate.ErrorMessage
            End Get
            Set(ByVal value As String)
                uxvDate.ErrorMessage = value
            End Set
        End Property

        ''' <summary>
        ''' A disabled validator checks neither in the browser nor on the server, so an empty box
        ''' then passes.
        ''' </summary>
        Public Property RequiredField As Boolean
            Get
                Return uxvDate.Enabled
            End Get
            Set(ByVal value As Boolean)
                uxvDate.Enabled = value
            End Set
        End Property

        Public Property AutoPostBack As Boolean
            Get
                Return uxDate.AutoPostBack
            End Get
            Set(ByVal value As Boolean)
                uxDate.AutoPostBack = value
            End Set
        End Property

        ''' <summary>
        ''' Any text change, clearing the box included, raises DateSelected, so handlers may see an
        ''' empty Text.
        ''' </summary>
        Protected Sub uxDate_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxDate.TextChanged
            RaiseEvent DateSelected()
        End Sub

    End Class

End Namespace
