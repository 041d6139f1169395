Option Strict On
Option Explicit On

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class usercontrols_tssipldatepicker_ascx
        Inherits Global.Pelravia.UserControls.PelraviaDatePicker

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/UserControls/PelraviaDatePicker.ascx"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxDate() As TextBox
            Dim ctrl As New TextBox()
            uxDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "uxDate"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvDate() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "uxvDate"
            ctrl.ControlToValidate = "uxDate"
            ctrl.Display = ValidatorDisplay.None
            ctrl.Enabled = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As usercontrols_tssipldatepicker_ascx)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(__BuildControluxDate())
            parser.AddParsedSubObject(__BuildControluxvDate())
        End Sub

        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
        End Sub
    End Class
End Namespace
