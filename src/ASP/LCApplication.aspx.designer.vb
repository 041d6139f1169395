Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class lcapplication_aspx
        Inherits Global.LC_LCApplication
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/LCApplication.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(9) As String
                dependencies(0) = "~/LCApplication.aspx"
                dependencies(1) = "~/UserControls/VerticalMenu.ascx"
                dependencies(2) = "~/HelpDesk.master"
                dependencies(3) = "~/UserControls/HorizontalMenu.ascx"
                dependencies(4) = "~/LCApplication.aspx.vb"
                dependencies(5) = "~/UserControls/HorizontalMenu.ascx.vb"
                dependencies(6) = "~/UserControls/VerticalMenu.ascx.vb"
                dependencies(7) = "~/UserControls/PELRAVIADatePicker.ascx.vb"
                dependencies(8) = "~/UserControls/PelraviaDatePicker.ascx"
                dependencies(9) = "~/HelpDesk.master.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTitle() As Label
            Dim ctrl As New Label()
            lblTitle = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTitle"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLC() As RadioButton
            Dim ctrl As New RadioButton()
            uxLC = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.AutoPostBack = True
            ctrl.GroupName = "Product"
            ctrl.ID = "uxLC"
            ctrl.Checked = True
            ctrl.Text = "Letter Of Credit"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxSG() As RadioButton
            Dim ctrl As New RadioButton()
            uxSG = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.AutoPostBack = True
            ctrl.GroupName = "Product"
            ctrl.ID = "uxSG"
            ctrl.Font.Bold = True
            ctrl.Text = "Shipping Guarantee"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBG() As RadioButton
            Dim ctrl As New RadioButton()
            uxBG = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.AutoPostBack = True
            ctrl.GroupName = "Product"
            ctrl.ID = "uxBG"
            ctrl.Font.Bold = True
            ctrl.Text = "Bank Guarantee"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxValidationSummary() As ValidationSummary
            Dim ctrl As New ValidationSummary()
            uxValidationSummary = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxValidationSummary"
            ctrl.DisplayMode = ValidationSummaryDisplayMode.List
            ctrl.Font.Bold = True
            ctrl.Font.Size = FontUnit.Medium
            ctrl.ForeColor = System.Drawing.Color.Red
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxlLCApplicationId() As Label
            Dim ctrl As New Label()
            uxlLCApplicationId = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxlLCApplicationId"
            ctrl.Font.Bold = True
            ctrl.Text = "Letter of Credit Application Number :"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLCApplicationNo() As Label
            Dim ctrl As New Label()
            uxLCApplicationNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxLCApplicationNo"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            item.Text = "Select"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
            Dim item As ListItem = __BuildControl__control3()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxAccountNumber() As DropDownList
            Dim ctrl As New DropDownList()
            uxAccountNumber = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxAccountNumber"
            ctrl.CssClass = "input"
            ctrl.DataValueField = "AccountId"
            ctrl.DataTextField = "AccountNumberWithHead"
            ctrl.AutoPostBack = True
            ctrl.AppendDataBoundItems = True
            ctrl.Width = New Unit(250.0R, UnitType.Pixel)
            __BuildControl__control2(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            item.Text = "Select"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As ListItemCollection)
            Dim item As ListItem = __BuildControl__control5()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLCType() As DropDownList
            Dim ctrl As New DropDownList()
            uxLCType = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxLCType"
            ctrl.CssClass = "input"
            ctrl.DataValueField = "LcTypeId"
            ctrl.DataTextField = "TypeName"
            ctrl.AppendDataBoundItems = True
            ctrl.Width = New Unit(200.0R, UnitType.Pixel)
            __BuildControl__control4(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlucvLCType() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            ucvLCType = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ucvLCType"
            ctrl.ControlToValidate = "uxLCType"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Select LC Type."
            ctrl.InitialValue = "0"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxApplicantName() As TextBox
            Dim ctrl As New TextBox()
            uxApplicantName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxApplicantName"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvApplicantName() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvApplicantName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvApplicantName"
            ctrl.ControlToValidate = "uxApplicantName"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter Applicant Name."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxAppAddrLine1() As TextBox
            Dim ctrl As New TextBox()
            uxAppAddrLine1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxAppAddrLine1"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvAppAddress() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvAppAddress = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvAppAddress"
            ctrl.ControlToValidate = "uxAppAddrLine1"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter Applicant Address 1."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxAppAddrLine2() As TextBox
            Dim ctrl As New TextBox()
            uxAppAddrLine2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxAppAddrLine2"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBeneficiaryName() As TextBox
            Dim ctrl As New TextBox()
            uxBeneficiaryName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryName"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvBeneficiaryName() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvBeneficiaryName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvBeneficiaryName"
            ctrl.ControlToValidate = "uxBeneficiaryName"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter beneficiary name."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBenAddrLine1() As TextBox
            Dim ctrl As New TextBox()
            uxBenAddrLine1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBenAddrLine1"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvBenAddrLine1() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvBenAddrLine1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvBenAddrLine1"
            ctrl.ControlToValidate = "uxBenAddrLine1"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter beneficiary address line 1."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBenAddrLine2() As TextBox
            Dim ctrl As New TextBox()
            uxBenAddrLine2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBenAddrLine2"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBeneficiaryBankName() As TextBox
            Dim ctrl As New TextBox()
            uxBeneficiaryBankName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryBankName"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvBeneficiaryBankName() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvBeneficiaryBankName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvBeneficiaryBankName"
            ctrl.ControlToValidate = "uxBeneficiaryBankName"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter beneficiary Bank Name."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBeneficiaryBranchName() As TextBox
            Dim ctrl As New TextBox()
            uxBeneficiaryBranchName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryBranchName"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvBeneficiaryBranchName() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvBeneficiaryBranchName = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvBeneficiaryBranchName"
            ctrl.ControlToValidate = "uxBeneficiaryBranchName"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter beneficiary Branch Name."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBeneficiaryAccountNo() As TextBox
            Dim ctrl As New TextBox()
            uxBeneficiaryAccountNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryAccountNo"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvBeneficiaryAccountNo() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvBeneficiaryAccountNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvBeneficiaryAccountNo"
            ctrl.ControlToValidate = "uxBeneficiaryAccountNo"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter beneficiary Account No."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBeneficiaryBankAddress() As TextBox
            Dim ctrl As New TextBox()
            uxBeneficiaryBankAddress = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBeneficiaryBankAddress"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxSpecification() As TextBox
            Dim ctrl As New TextBox()
            uxSpecification = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxSpecification"
            ctrl.CssClass = "input"
            ctrl.MaxLength = 150
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxUnitPrice() As TextBox
            Dim ctrl As New TextBox()
            uxUnitPrice = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxUnitPrice"
            ctrl.CssClass = "input"
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskMoney(event);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxQuantity() As TextBox
            Dim ctrl As New TextBox()
            uxQuantity = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxQuantity"
            ctrl.CssClass = "input"
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskNumeric(event);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxAmount() As TextBox
            Dim ctrl As New TextBox()
            uxAmount = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxAmount"
            ctrl.CssClass = "input"
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskMoney(event);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvAmount() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvAmount = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvAmount"
            ctrl.ControlToValidate = "uxAmount"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter amount."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            item.Text = "Select"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As ListItemCollection)
            Dim item As ListItem = __BuildControl__control7()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCurrency() As DropDownList
            Dim ctrl As New DropDownList()
            uxCurrency = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxCurrency"
            ctrl.CssClass = "input"
            ctrl.AppendDataBoundItems = True
            ctrl.Width = New Unit(156.0R, UnitType.Pixel)
            __BuildControl__control6(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvCurrencyCode() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvCurrencyCode = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvCurrencyCode"
            ctrl.ControlToValidate = "uxCurrency"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Select Currency."
            ctrl.InitialValue = "0"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLCPeriod() As TextBox
            Dim ctrl As New TextBox()
            uxLCPeriod = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxLCPeriod"
            ctrl.CssClass = "input"
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskNumeric(event);")
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLCExpiryDate() As usercontrols_tssipldatepicker_ascx
            Dim ctrl As New usercontrols_tssipldatepicker_ascx()
            uxLCExpiryDate = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "uxLCExpiryDate"
            ctrl.ErrorMessage = "Select validity period of letter of credit."
            ctrl.RequiredField = True
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxDeliveryDate() As usercontrols_tssipldatepicker_ascx
            Dim ctrl As New usercontrols_tssipldatepicker_ascx()
            uxDeliveryDate = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "uxDeliveryDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPlaceofExpiry() As TextBox
            Dim ctrl As New TextBox()
            uxPlaceofExpiry = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPlaceofExpiry"
            ctrl.CssClass = "input"
            ctrl.MaxLength = 100
            ctrl.Width = New Unit(160.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxDispatchFor() As TextBox
            Dim ctrl As New TextBox()
            uxDispatchFor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxDispatchFor"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxDispatchOn() As usercontrols_tssipldatepicker_ascx
            Dim ctrl As New usercontrols_tssipldatepicker_ascx()
            uxDispatchOn = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "uxDispatchOn"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxConsignee() As TextBox
            Dim ctrl As New TextBox()
            uxConsignee = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxConsignee"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxUltimateConsignee() As TextBox
            Dim ctrl As New TextBox()
            uxUltimateConsignee = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxUltimateConsignee"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxConfirmationCharges() As TextBox
            Dim ctrl As New TextBox()
            uxConfirmationCharges = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxConfirmationCharges"
            ctrl.CssClass = "input"
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskMoney(event);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLCDescription() As TextBox
            Dim ctrl As New TextBox()
            uxLCDescription = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxLCDescription"
            ctrl.CssClass = "input"
            ctrl.TextMode = TextBoxMode.MultiLine
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaxLength(event);")
            ctrl.Height = New Unit(60.0R, UnitType.Pixel)
            ctrl.Width = New Unit(400.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxGoods() As TextBox
            Dim ctrl As New TextBox()
            uxGoods = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxGoods"
            ctrl.CssClass = "input"
            ctrl.TextMode = TextBoxMode.MultiLine
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaxLength(event);")
            ctrl.Height = New Unit(60.0R, UnitType.Pixel)
            ctrl.Width = New Unit(400.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxShipmentFrom() As TextBox
            Dim ctrl As New TextBox()
            uxShipmentFrom = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxShipmentFrom"
            ctrl.CssClass = "input"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxShipmentTo() As TextBox
            Dim ctrl As New TextBox()
            uxShipmentTo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxShipmentTo"
            ctrl.CssClass = "input"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxNewShipmentPeriod() As TextBox
            Dim ctrl As New TextBox()
            uxNewShipmentPeriod = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxNewShipmentPeriod"
            ctrl.CssClass = "input"
            CType(ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskNumeric(event);")
            ctrl.MaxLength = 4
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLastShipmentDate() As usercontrols_tssipldatepicker_ascx
            Dim ctrl As New usercontrols_tssipldatepicker_ascx()
            uxLastShipmentDate = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "uxLastShipmentDate"
            ctrl.ErrorMessage = "Select Shipment Date."
            ctrl.RequiredField = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxNewPlaceofLoading() As TextBox
            Dim ctrl As New TextBox()
            uxNewPlaceofLoading = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxNewPlaceofLoading"
            ctrl.CssClass = "input"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxNewPlaceofDischarge() As TextBox
            Dim ctrl As New TextBox()
            uxNewPlaceofDischarge = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxNewPlaceofDischarge"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(160.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxEXWChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxEXWChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxEXWChk"
            ctrl.Text = "EXW (Ex Works)"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCFRChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxCFRChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxCFRChk"
            ctrl.Text = "CFR (Cost & Fright)"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCIPChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxCIPChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxCIPChk"
            ctrl.Text = "CIP (Carriage & Insurance Paid To)"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxFCAChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxFCAChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxFCAChk"
            ctrl.Text = "FCA (Free Carrier)"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCIFChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxCIFChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxCIFChk"
            ctrl.Text = "CIF (Cost Insurance & Freight)"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxFOBChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxFOBChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxFOBChk"
            ctrl.Text = "FOB (Free On Board)"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCPTChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxCPTChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxCPTChk"
            ctrl.Text = "CPT (Carriage Paid To)"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxOthersChk() As CheckBox
            Dim ctrl As New CheckBox()
            uxOthersChk = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxOthersChk"
            ctrl.Text = "Others"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPartshipmentPerm() As RadioButton
            Dim ctrl As New RadioButton()
            uxPartshipmentPerm = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPartshipmentPerm"
            ctrl.Text = "Permitted"
            ctrl.GroupName = "PartShipment"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPartshipmentNonPerm() As RadioButton
            Dim ctrl As New RadioButton()
            uxPartshipmentNonPerm = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPartshipmentNonPerm"
            ctrl.Text = "Not Permitted"
            ctrl.GroupName = "PartShipment"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxTransshipmentPerm() As RadioButton
            Dim ctrl As New RadioButton()
            uxTransshipmentPerm = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxTransshipmentPerm"
            ctrl.Text = "Permitted"
            ctrl.GroupName = "TransShipment"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxTransshipmentNonPerm() As RadioButton
            Dim ctrl As New RadioButton()
            uxTransshipmentNonPerm = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxTransshipmentNonPerm"
            ctrl.Text = "Not Permitted"
            ctrl.GroupName = "TransShipment"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPrincipleAccountNo() As TextBox
            Dim ctrl As New TextBox()
            uxPrincipleAccountNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPrincipleAccountNo"
            ctrl.CssClass = "input"
            ctrl.MaxLength = 15
            ctrl.Width = New Unit(150.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxFeeAccountNo() As TextBox
            Dim ctrl As New TextBox()
            uxFeeAccountNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxFeeAccountNo"
            ctrl.CssClass = "input"
            ctrl.MaxLength = 15
            ctrl.Width = New Unit(150.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvFeeAccountNo() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvFeeAccountNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvFeeAccountNo"
            ctrl.ControlToValidate = "uxFeeAccountNo"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter Fee Account No.."
            ctrl.InitialValue = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPayDocument() As TextBox
            Dim ctrl As New TextBox()
            uxPayDocument = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPayDocument"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.ValidationGroup = "PayDoc"
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPayDocAdd() As Button
            Dim ctrl As New Button()
            uxPayDocAdd = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPayDocAdd"
            ctrl.CssClass = "submit"
            ctrl.Text = "Add"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            ctrl.ValidationGroup = "PayDoc"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPayReset() As Button
            Dim ctrl As New Button()
            uxPayReset = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPayReset"
            ctrl.CssClass = "submit"
            ctrl.CausesValidation = False
            ctrl.Text = "Reset"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(80.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As CommandField
            Dim field As New CommandField()
            field.ShowSelectButton = True
            __BuildControl__control10(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(80.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As CommandField
            Dim field As New CommandField()
            field.ShowDeleteButton = True
            __BuildControl__control12(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(500.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Payment Document"
            field.DataField = "PayDocument"
            __BuildControl__control14(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As DataControlFieldCollection)
            Dim selectField As CommandField = __BuildControl__control9()
            __ctrl.Add(selectField)
            Dim deleteField As CommandField = __BuildControl__control11()
            __ctrl.Add(deleteField)
            Dim documentField As BoundField = __BuildControl__control13()
            __ctrl.Add(documentField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPayDocGrid() As GridView
            Dim ctrl As New GridView()
            uxPayDocGrid = ctrl
            ctrl.SkinID = "GridView"
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPayDocGrid"
            ctrl.AutoGenerateColumns = False
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            __BuildControl__control8(ctrl.Columns)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxEnclosureDoc() As TextBox
            Dim ctrl As New TextBox()
            uxEnclosureDoc = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxEnclosureDoc"
            ctrl.CssClass = "input"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.ValidationGroup = "EnclosureDoc"
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxEnclosureAdd() As Button
            Dim ctrl As New Button()
            uxEnclosureAdd = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxEnclosureAdd"
            ctrl.CssClass = "submit"
            ctrl.Text = "Add"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            ctrl.ValidationGroup = "EnclosureDoc"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxEncReset() As Button
            Dim ctrl As New Button()
            uxEncReset = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxEncReset"
            ctrl.CssClass = "submit"
            ctrl.CausesValidation = False
            ctrl.Text = "Reset"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(80.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As CommandField
            Dim field As New CommandField()
            field.ShowSelectButton = True
            __BuildControl__control17(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(80.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As CommandField
            Dim field As New CommandField()
            field.ShowDeleteButton = True
            __BuildControl__control19(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(500.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Enclosure Document"
            field.DataField = "EnclosureDoc"
            __BuildControl__control21(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As DataControlFieldCollection)
            Dim selectField As CommandField = __BuildControl__control16()
            __ctrl.Add(selectField)
            Dim deleteField As CommandField = __BuildControl__control18()
            __ctrl.Add(deleteField)
            Dim documentField As BoundField = __BuildControl__control20()
            __ctrl.Add(documentField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxEnclosureDocGrid() As GridView
            Dim ctrl As New GridView()
            uxEnclosureDocGrid = ctrl
            ctrl.SkinID = "GridView"
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxEnclosureDocGrid"
            ctrl.AutoGenerateColumns = False
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            __BuildControl__control15(ctrl.Columns)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxRefNumber() As TextBox
            Dim ctrl As New TextBox()
            uxRefNumber = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxRefNumber"
            ctrl.CssClass = "input"
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxvRefNo() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            uxvRefNo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxvRefNo"
            ctrl.ControlToValidate = "uxRefNumber"
            ctrl.Display = ValidatorDisplay.None
            ctrl.ErrorMessage = "Enter reference number."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxRemarks() As TextBox
            Dim ctrl As New TextBox()
            uxRemarks = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxRemarks"
            ctrl.CssClass = "input"
            ctrl.TextMode = TextBoxMode.MultiLine
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.MaxLength = 250
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPass() As Button
            Dim ctrl As New Button()
            uxPass = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxPass"
            ctrl.CssClass = "submit"
            ctrl.Text = "Authorize"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxSave() As Button
            Dim ctrl As New Button()
            uxSave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxSave"
            ctrl.CssClass = "submit"
            ctrl.Text = "Save"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxUpdate() As Button
            Dim ctrl As New Button()
            uxUpdate = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxUpdate"
            ctrl.CssClass = "submit"
            ctrl.Text = "Update"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxDelete() As Button
            Dim ctrl As New Button()
            uxDelete = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxDelete"
            ctrl.CssClass = "submit"
            ctrl.Text = "Delete"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxSearch() As Button
            Dim ctrl As New Button()
            uxSearch = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxSearch"
            ctrl.CssClass = "submit"
            ctrl.Text = "Search"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCancel() As Button
            Dim ctrl As New Button()
            uxCancel = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxCancel"
            ctrl.CssClass = "submit"
            ctrl.Text = "Cancel"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxMainView() As View
            Dim view As New View()
            uxMainView = view
            view.ID = "uxMainView"
            Dim parser As IParserAccessor = view
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 379, True))
            Dim applicationIdLabel As Label = __BuildControluxlLCApplicationId()
            parser.AddParsedSubObject(applicationIdLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:100%;"">" & vbCrLf & "                                    "))
            Dim applicationNoLabel As Label = __BuildControluxLCApplicationNo()
            parser.AddParsedSubObject(applicationNoLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(379, 774, True))
            Dim accountNumberList As DropDownList = __BuildControluxAccountNumber()
            parser.AddParsedSubObject(accountNumberList)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1153, 374, True))
            Dim lcTypeList As DropDownList = __BuildControluxLCType()
            parser.AddParsedSubObject(lcTypeList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim lcTypeValidator As RequiredFieldValidator = __BuildControlucvLCType()
            parser.AddParsedSubObject(lcTypeValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1527, 918, True))
            Dim applicantNameText As TextBox = __BuildControluxApplicantName()
            parser.AddParsedSubObject(applicantNameText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim applicantNameValidator As RequiredFieldValidator = __BuildControluxvApplicantName()
            parser.AddParsedSubObject(applicantNameValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2445, 459, True))
            Dim appAddr1Text As TextBox = __BuildControluxAppAddrLine1()
            parser.AddParsedSubObject(appAddr1Text)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim appAddressValidator As RequiredFieldValidator = __BuildControluxvAppAddress()
            parser.AddParsedSubObject(appAddressValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2904, 421, True))
            Dim appAddr2Text As TextBox = __BuildControluxAppAddrLine2()
            parser.AddParsedSubObject(appAddr2Text)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3325, 1088, True))
            Dim beneficiaryNameText As TextBox = __BuildControluxBeneficiaryName()
            parser.AddParsedSubObject(beneficiaryNameText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim beneficiaryNameValidator As RequiredFieldValidator = __BuildControluxvBeneficiaryName()
            parser.AddParsedSubObject(beneficiaryNameValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4413, 533, True))
            Dim benAddr1Text As TextBox = __BuildControluxBenAddrLine1()
            parser.AddParsedSubObject(benAddr1Text)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim benAddr1Validator As RequiredFieldValidator = __BuildControluxvBenAddrLine1()
            parser.AddParsedSubObject(benAddr1Validator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4946, 481, True))
            Dim benAddr2Text As TextBox = __BuildControluxBenAddrLine2()
            parser.AddParsedSubObject(benAddr2Text)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5427, 559, True))
            Dim bankNameText As TextBox = __BuildControluxBeneficiaryBankName()
            parser.AddParsedSubObject(bankNameText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim bankNameValidator As RequiredFieldValidator = __BuildControluxvBeneficiaryBankName()
            parser.AddParsedSubObject(bankNameValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5986, 561, True))
            Dim branchNameText As TextBox = __BuildControluxBeneficiaryBranchName()
            parser.AddParsedSubObject(branchNameText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim branchNameValidator As RequiredFieldValidator = __BuildControluxvBeneficiaryBranchName()
            parser.AddParsedSubObject(branchNameValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6547, 561, True))
            Dim accountNoText As TextBox = __BuildControluxBeneficiaryAccountNo()
            parser.AddParsedSubObject(accountNoText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim accountNoValidator As RequiredFieldValidator = __BuildControluxvBeneficiaryAccountNo()
            parser.AddParsedSubObject(accountNoValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7108, 524, True))
            Dim bankAddressText As TextBox = __BuildControluxBeneficiaryBankAddress()
            parser.AddParsedSubObject(bankAddressText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7632, 480, True))
            Dim specificationText As TextBox = __BuildControluxSpecification()
            parser.AddParsedSubObject(specificationText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8112, 486, True))
            Dim unitPriceText As TextBox = __BuildControluxUnitPrice()
            parser.AddParsedSubObject(unitPriceText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8598, 374, True))
            Dim quantityText As TextBox = __BuildControluxQuantity()
            parser.AddParsedSubObject(quantityText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8972, 499, True))
            Dim amountText As TextBox = __BuildControluxAmount()
            parser.AddParsedSubObject(amountText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim amountValidator As RequiredFieldValidator = __BuildControluxvAmount()
            parser.AddParsedSubObject(amountValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9471, 412, True))
            Dim currencyList As DropDownList = __BuildControluxCurrency()
            parser.AddParsedSubObject(currencyList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim currencyValidator As RequiredFieldValidator = __BuildControluxvCurrencyCode()
            parser.AddParsedSubObject(currencyValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9883, 474, True))
            Dim lcPeriodText As TextBox = __BuildControluxLCPeriod()
            parser.AddParsedSubObject(lcPeriodText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10357, 416, True))
            Dim expiryDatePicker As usercontrols_tssipldatepicker_ascx = __BuildControluxLCExpiryDate()
            parser.AddParsedSubObject(expiryDatePicker)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10773, 423, True))
            Dim deliveryDatePicker As usercontrols_tssipldatepicker_ascx = __BuildControluxDeliveryDate()
            parser.AddParsedSubObject(deliveryDatePicker)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11196, 393, True))
            Dim placeOfExpiryText As TextBox = __BuildControluxPlaceofExpiry()
            parser.AddParsedSubObject(placeOfExpiryText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11589, 771, True))
            Dim dispatchForText As TextBox = __BuildControluxDispatchFor()
            parser.AddParsedSubObject(dispatchForText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12360, 434, True))
            Dim dispatchOnPicker As usercontrols_tssipldatepicker_ascx = __BuildControluxDispatchOn()
            parser.AddParsedSubObject(dispatchOnPicker)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12794, 476, True))
            Dim consigneeText As TextBox = __BuildControluxConsignee()
            parser.AddParsedSubObject(consigneeText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13270, 485, True))
            Dim ultimateConsigneeText As TextBox = __BuildControluxUltimateConsignee()
            parser.AddParsedSubObject(ultimateConsigneeText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13755, 527, True))
            Dim chargesText As TextBox = __BuildControluxConfirmationCharges()
            parser.AddParsedSubObject(chargesText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14282, 491, True))
            Dim descriptionText As TextBox = __BuildControluxLCDescription()
            parser.AddParsedSubObject(descriptionText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14773, 485, True))
            Dim goodsText As TextBox = __BuildControluxGoods()
            parser.AddParsedSubObject(goodsText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15258, 950, True))
            Dim shipmentFromText As TextBox = __BuildControluxShipmentFrom()
            parser.AddParsedSubObject(shipmentFromText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16208, 489, True))
            Dim shipmentToText As TextBox = __BuildControluxShipmentTo()
            parser.AddParsedSubObject(shipmentToText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16697, 559, True))
            Dim shipmentPeriodText As TextBox = __BuildControluxNewShipmentPeriod()
            parser.AddParsedSubObject(shipmentPeriodText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17256, 465, True))
            Dim lastShipmentPicker As usercontrols_tssipldatepicker_ascx = __BuildControluxLastShipmentDate()
            parser.AddParsedSubObject(lastShipmentPicker)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17721, 551, True))
            Dim loadingText As TextBox = __BuildControluxNewPlaceofLoading()
            parser.AddParsedSubObject(loadingText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18272, 495, True))
            Dim dischargeText As TextBox = __BuildControluxNewPlaceofDischarge()
            parser.AddParsedSubObject(dischargeText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18767, 959, True))
            Dim exwCheck As CheckBox = __BuildControluxEXWChk()
            parser.AddParsedSubObject(exwCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19726, 346, True))
            Dim cfrCheck As CheckBox = __BuildControluxCFRChk()
            parser.AddParsedSubObject(cfrCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20072, 346, True))
            Dim cipCheck As CheckBox = __BuildControluxCIPChk()
            parser.AddParsedSubObject(cipCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20418, 346, True))
            Dim fcaCheck As CheckBox = __BuildControluxFCAChk()
            parser.AddParsedSubObject(fcaCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20764, 440, True))
            Dim cifCheck As CheckBox = __BuildControluxCIFChk()
            parser.AddParsedSubObject(cifCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21204, 362, True))
            Dim fobCheck As CheckBox = __BuildControluxFOBChk()
            parser.AddParsedSubObject(fobCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21566, 362, True))
            Dim cptCheck As CheckBox = __BuildControluxCPTChk()
            parser.AddParsedSubObject(cptCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21928, 362, True))
            Dim othersCheck As CheckBox = __BuildControluxOthersChk()
            parser.AddParsedSubObject(othersCheck)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22290, 1430, True))
            Dim partPermRadio As RadioButton = __BuildControluxPartshipmentPerm()
            parser.AddParsedSubObject(partPermRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                        "))
            Dim partNonPermRadio As RadioButton = __BuildControluxPartshipmentNonPerm()
            parser.AddParsedSubObject(partNonPermRadio)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23720, 1146, True))
            Dim transPermRadio As RadioButton = __BuildControluxTransshipmentPerm()
            parser.AddParsedSubObject(transPermRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                        "))
            Dim transNonPermRadio As RadioButton = __BuildControluxTransshipmentNonPerm()
            parser.AddParsedSubObject(transNonPermRadio)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24866, 1603, True))
            Dim principleAccountText As TextBox = __BuildControluxPrincipleAccountNo()
            parser.AddParsedSubObject(principleAccountText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26469, 466, True))
            Dim feeAccountText As TextBox = __BuildControluxFeeAccountNo()
            parser.AddParsedSubObject(feeAccountText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim feeAccountValidator As RequiredFieldValidator = __BuildControluxvFeeAccountNo()
            parser.AddParsedSubObject(feeAccountValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26935, 1690, True))
            Dim payDocumentText As TextBox = __BuildControluxPayDocument()
            parser.AddParsedSubObject(payDocumentText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28625, 516, True))
            Dim payDocAddButton As Button = __BuildControluxPayDocAdd()
            parser.AddParsedSubObject(payDocAddButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            Dim payResetButton As Button = __BuildControluxPayReset()
            parser.AddParsedSubObject(payResetButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29141, 514, True))
            Dim payDocumentGrid As GridView = __BuildControluxPayDocGrid()
            parser.AddParsedSubObject(payDocumentGrid)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29655, 1318, True))
            Dim enclosureDocText As TextBox = __BuildControluxEnclosureDoc()
            parser.AddParsedSubObject(enclosureDocText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30973, 409, True))
            Dim enclosureAddButton As Button = __BuildControluxEnclosureAdd()
            parser.AddParsedSubObject(enclosureAddButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim encResetButton As Button = __BuildControluxEncReset()
            parser.AddParsedSubObject(encResetButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31382, 384, True))
            Dim enclosureGrid As GridView = __BuildControluxEnclosureDocGrid()
            parser.AddParsedSubObject(enclosureGrid)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31766, 1014, True))
            Dim refNumberText As TextBox = __BuildControluxRefNumber()
            parser.AddParsedSubObject(refNumberText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim refNoValidator As RequiredFieldValidator = __BuildControluxvRefNo()
            parser.AddParsedSubObject(refNoValidator)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32780, 414, True))
            Dim remarksText As TextBox = __BuildControluxRemarks()
            parser.AddParsedSubObject(remarksText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(33194, 362, True))
            Dim passButton As Button = __BuildControluxPass()
            parser.AddParsedSubObject(passButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim saveButton As Button = __BuildControluxSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim updateButton As Button = __BuildControluxUpdate()
            parser.AddParsedSubObject(updateButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim deleteButton As Button = __BuildControluxDelete()
            parser.AddParsedSubObject(deleteButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim searchButton As Button = __BuildControluxSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim cancelButton As Button = __BuildControluxCancel()
            parser.AddParsedSubObject(cancelButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "                <tr class=""bg2"">" & vbCrLf & "                    <td class=""bold"" style=""border:0;"">" & vbCrLf & "                        " & vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "            </table>" & vbCrLf & "        "))
            Return view
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(5, 4)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        <a href='LCApplication.aspx?openmode=select&id=")
            literal.SetStaticString(1, "&IsImport=")
            literal.SetStaticString(2, "&Source=")
            literal.SetStaticString(3, "&MenuCaption=")
            literal.SetStaticString(4, "'>" & vbCrLf & "                                            <img alt=""select"" src=""App_Themes/bank_theme1/Images/grid_select.gif"" />" & vbCrLf & "                                        </a>" & vbCrLf & "                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control25
            Return literal
        End Function

        Public Sub __DataBind__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As IDataItemContainer
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(Me.Eval("LCApplicationId"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Me.Eval("IsImport"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Web.HttpUtility.HtmlAttributeEncode(System.Web.HttpUtility.UrlEncode(Convert.ToString(Request("Source"), CultureInfo.CurrentCulture))))
            target.SetDataBoundString(3, System.Web.HttpUtility.HtmlAttributeEncode(System.Web.HttpUtility.UrlEncode(Convert.ToString(Request("MenuCaption"), CultureInfo.CurrentCulture))))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = __BuildControl__control25()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(40.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control24), Nothing)
            __BuildControl__control26(field.HeaderStyle)
            __BuildControl__control27(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As BoundField
            Dim field As New BoundField()
            field.DataField = "LCApplicationId"
            field.HeaderText = "LC Application No"
            __BuildControl__control29(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As BoundField
            Dim field As New BoundField()
            field.DataField = "LCReferenceNo"
            field.HeaderText = "Reference No"
            __BuildControl__control31(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As BoundField
            Dim field As New BoundField()
            field.DataField = "Name"
            field.HeaderText = "Applicant Name"
            __BuildControl__control33(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As BoundField
            Dim field As New BoundField()
            field.DataField = "BeneficiaryName"
            field.HeaderText = "Beneficiary Name"
            __BuildControl__control35(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As BoundField
            Dim field As New BoundField()
            field.DataField = "Amount"
            field.HtmlEncode = False
            field.DataFormatString = "{0:#0.00}"
            field.HeaderText = "Amount"
            __BuildControl__control37(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As BoundField
            Dim field As New BoundField()
            field.DataField = "LCExpiryDate"
            field.HtmlEncode = False
            field.DataFormatString = "{0:dd/MM/yyyy}"
            field.HeaderText = "Validity Date"
            __BuildControl__control39(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As DataControlFieldCollection)
            Dim editField As TemplateField = __BuildControl__control23()
            __ctrl.Add(editField)
            Dim applicationIdField As BoundField = __BuildControl__control28()
            __ctrl.Add(applicationIdField)
            Dim referenceField As BoundField = __BuildControl__control30()
            __ctrl.Add(referenceField)
            Dim nameField As BoundField = __BuildControl__control32()
            __ctrl.Add(nameField)
            Dim beneficiaryField As BoundField = __BuildControl__control34()
            __ctrl.Add(beneficiaryField)
            Dim amountField As BoundField = __BuildControl__control36()
            __ctrl.Add(amountField)
            Dim expiryField As BoundField = __BuildControl__control38()
            __ctrl.Add(expiryField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLCApplicationGrid() As GridView
            Dim ctrl As New GridView()
            uxLCApplicationGrid = ctrl
            ctrl.SkinID = "GridView"
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxLCApplicationGrid"
            ctrl.AllowPaging = True
            ctrl.AutoGenerateColumns = False
            ctrl.Width = New Unit(760.0R, UnitType.Pixel)
            __BuildControl__control22(ctrl.Columns)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBack() As Button
            Dim ctrl As New Button()
            uxBack = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "uxBack"
            ctrl.CssClass = "submit"
            ctrl.Text = "Back"
            ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxSearchView() As View
            Dim view As New View()
            uxSearchView = view
            view.ID = "uxSearchView"
            Dim grid As GridView
            Dim backButton As Button
            Dim parser As IParserAccessor = view
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <table border=""0"" cellpadding=""0"" cellspacing=""0"" width=""760"">" & vbCrLf & "                <tr class=""bg2"">" & vbCrLf & "                    <td class=""bold "" style=""border:0 class=""grid"";>" & vbCrLf & "                        "))
            grid = __BuildControluxLCApplicationGrid()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "                <tr>" & vbCrLf & "                    <td class=""bold"" style=""border:0;"">" & vbCrLf & "                        "))
            backButton = __BuildControluxBack()
            parser.AddParsedSubObject(backButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "            </table>" & vbCrLf & "        "))
            Return view
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxLCApplicationMV() As MultiView
            Dim multi As New MultiView()
            uxLCApplicationMV = multi
            multi.TemplateControl = Me
            multi.ID = "uxLCApplicationMV"
            Dim mainView As View
            Dim searchView As View
            Dim parser As IParserAccessor = multi
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            mainView = __BuildControluxMainView()
            parser.AddParsedSubObject(mainView)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            searchView = __BuildControluxSearchView()
            parser.AddParsedSubObject(searchView)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return multi
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim titleLabel As Label = __BuildControllblTitle()
            Dim lcRadio As RadioButton
            Dim sgRadio As RadioButton
            Dim bgRadio As RadioButton
            Dim summary As ValidationSummary
            Dim multi As MultiView
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(titleLabel)
            lcRadio = __BuildControluxLC()
            parser.AddParsedSubObject(lcRadio)
            sgRadio = __BuildControluxSG()
            parser.AddParsedSubObject(sgRadio)
            bgRadio = __BuildControluxBG()
            parser.AddParsedSubObject(bgRadio)
            summary = __BuildControluxValidationSummary()
            parser.AddParsedSubObject(summary)
            multi = __BuildControluxLCApplicationMV()
            parser.AddParsedSubObject(multi)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContent1))
        End Sub

        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 33556, 713, True)
            __w.Write(uxQuantity.ClientID)
            __w.Write("').value != '') && (document.getElementById('")
            __w.Write(uxUnitPrice.ClientID)
            __w.Write("').value != '')) {" & vbCrLf & "                var amount = document.getElementById('")
            __w.Write(uxUnitPrice.ClientID)
            __w.Write("').value;" & vbCrLf & "                var noOfUnit = document.getElementById('")
            __w.Write(uxQuantity.ClientID)
            __w.Write("').value;" & vbCrLf & "                var convertedAmount = 0;" & vbCrLf & "                convertedAmount = parseFloat(amount) * parseFloat(noOfUnit);" & vbCrLf & "                document.getElementById('")
            __w.Write(uxAmount.ClientID)
            __w.Write("').value = parseFloat(convertedAmount).toFixed(2);" & vbCrLf & vbCrLf & "            }" & vbCrLf & "            else {" & vbCrLf & "                document.getElementById('")
            __w.Write(uxAmount.ClientID)
            Me.WriteUTF8ResourceString(__w, 34269, 374, True)
            parameterContainer.Controls(0).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 34643, 262, True)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "                <td>" & vbCrLf & "                    ")
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "                <td>" & vbCrLf & "                    ")
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "    </div>" & vbCrLf & "    </br>" & vbCrLf & "    <div>" & vbCrLf & "        ")
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & "    </div>" & vbCrLf & "    ")
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As lcapplication_aspx)
            __ctrl.MasterPageFile = "~/HelpDesk.master"
            __ctrl.Title = "Untitled Page"
            __ctrl.Theme = "bank_theme1"
            InitializeCulture()
            AddContentTemplate("CPH_HelpDesk", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent1)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -576855489
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
