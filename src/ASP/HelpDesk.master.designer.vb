Option Strict On
Option Explicit On

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class helpdesk_master
        Inherits Global.HelpDesk

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/HelpDesk.master"
            Me.ContentPlaceHolders.Add("cph_helpdesk")
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Head1 = ctrl
            ctrl.ID = "Head1"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New HtmlTitle())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf &
                "        function MaskNumeric(e) {" & vbCrLf &
                "            var key = e.which || e.keyCode;" & vbCrLf &
                "            return key < 32 || (key >= 48 && key <= 57);" & vbCrLf &
                "        }" & vbCrLf &
                "        function MaskMoney(e) {" & vbCrLf &
                "            var key = e.which || e.keyCode;" & vbCrLf &
                "            if (key == 46) return (e.target || e.srcElement).value.indexOf('.') < 0;" & vbCrLf &
                "            return key < 32 || (key >= 48 && key <= 57);" & vbCrLf &
                "        }" & vbCrLf &
                "        function MaxLength(e) {" & vbCrLf &
                "            return (e.target || e.srcElement).value.length < 500;" & vbCrLf &
                "        }" & vbCrLf &
                "    </script>" & vbCrLf))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCPH_HelpDesk() As ContentPlaceHolder
            Dim ctrl As New ContentPlaceHolder()
            CPH_HelpDesk = ctrl
            ctrl.ID = "CPH_HelpDesk"
            If ContentTemplates IsNot Nothing AndAlso ContentTemplates("CPH_HelpDesk") IsNot Nothing Then
                Me.InstantiateInContentPlaceHolder(ctrl, CType(ContentTemplates("CPH_HelpDesk"), ITemplate))
            End If
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As New HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(__BuildControlCPH_HelpDesk())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As helpdesk_master)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("<!DOCTYPE html>" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            parser.AddParsedSubObject(__BuildControlHead1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf))
            parser.AddParsedSubObject(__BuildControlform1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
        End Sub
    End Class
End Namespace
