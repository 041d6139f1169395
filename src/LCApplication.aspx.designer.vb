Option Strict On
Option Explicit On


Partial Public Class LC_LCApplication

    Protected WithEvents lblTitle As Global.System.Web.UI.WebControls.Label

    Protected WithEvents uxLC As Global.System.Web.UI.WebControls.RadioButton

    Protected WithEvents uxSG As Global.System.Web.UI.WebControls.RadioButton

    Protected WithEvents uxBG As Global.System.Web.UI.WebControls.RadioButton

    Protected WithEvents uxValidationSummary As Global.System.Web.UI.WebControls.ValidationSummary

    Protected WithEvents uxlLCApplicationId As Global.System.Web.UI.WebControls.Label

    Protected WithEvents uxLCApplicationNo As Global.System.Web.UI.WebControls.Label

    Protected WithEvents uxAccountNumber As Global.System.Web.UI.WebControls.DropDownList

    Protected WithEvents uxLCType As Global.System.Web.UI.WebControls.DropDownList

    Protected WithEvents ucvLCType As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxApplicantName As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvApplicantName As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxAppAddrLine1 As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvAppAddress As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxAppAddrLine2 As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxBeneficiaryName As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvBeneficiaryName As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxBenAddrLine1 As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvBenAddrLine1 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxBenAddrLine2 As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxBeneficiaryBankName As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvBeneficiaryBankName As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxBeneficiaryBranchName As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvBeneficiaryBranchName As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxBeneficiaryAccountNo As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvBeneficiaryAccountNo As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxBeneficiaryBankAddress As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxSpecification As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxUnitPrice As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxQuantity As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxAmount As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvAmount As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxCurrency As Global.System.Web.UI.WebControls.DropDownList

    Protected WithEvents uxvCurrencyCode As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxLCPeriod As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxLCExpiryDate As Global.ASP.usercontrols_tssipldatepicker_ascx

    Protected WithEvents uxDeliveryDate As Global.ASP.usercontrols_tssipldatepicker_ascx

    Protected WithEvents uxPlaceofExpiry As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxDispatchFor As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxDispatchOn As Global.ASP.usercontrols_tssipldatepicker_ascx

    Protected WithEvents uxConsignee As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxUltimateConsignee As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxConfirmationCharges As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxLCDescription As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxGoods As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxShipmentFrom As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxShipmentTo As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxNewShipmentPeriod As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxLastShipmentDate As Global.ASP.usercontrols_tssipldatepicker_ascx

    Protected WithEvents uxNewPlaceofLoading As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxNewPlaceofDischarge As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxEXWChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxCFRChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxCIPChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxFCAChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxCIFChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxFOBChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxCPTChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxOthersChk As Global.System.Web.UI.WebControls.CheckBox

    Protected WithEvents uxPartshipmentPerm As Global.System.Web.UI.WebControls.RadioButton

    Protected WithEvents uxPartshipmentNonPerm As Global.System.Web.UI.WebControls.RadioButton

    Protected WithEvents uxTransshipmentPerm As Global.System.Web.UI.WebControls.RadioButton

    Protected WithEvents uxTransshipmentNonPerm As Global.System.Web.UI.WebControls.RadioButton

    Protected WithEvents uxPrincipleAccountNo As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxFeeAccountNo As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvFeeAccountNo As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxPayDocument As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxPayDocAdd As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxPayReset As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxPayDocGrid As Global.System.Web.UI.WebControls.GridView

    Protected WithEvents uxEnclosureDoc As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxEnclosureAdd As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxEncReset As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxEnclosureDocGrid As Global.System.Web.UI.WebControls.GridView

    Protected WithEvents uxRefNumber As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxvRefNo As Global.System.Web.UI.WebControls.RequiredFieldValidator

    Protected WithEvents uxRemarks As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents uxPass As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxSave As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxUpdate As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxDelete As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxSearch As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxCancel As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxMainView As Global.System.Web.UI.WebControls.View

    Protected WithEvents uxLCApplicationGrid As Global.System.Web.UI.WebControls.GridView

    Protected WithEvents uxBack As Global.System.Web.UI.WebControls.Button

    Protected WithEvents uxSearchView As Global.System.Web.UI.WebControls.View

    Protected WithEvents uxLCApplicationMV As Global.System.Web.UI.WebControls.MultiView
End Class
