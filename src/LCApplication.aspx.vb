Imports System.Collections.Generic
Imports System.Web.UI
Imports System.Web.UI.WebControls


Imports Pelravia.Bank.BusinessLogicLayer
Imports Pelravia.Practices.EnterpriseLibrary.Data
Imports System.Data.Common
Imports System.Text
Imports Pelravia.Bank

Imports Pelravia.Bank.RetailBanking.Enumerations
Imports Pelravia.Bank.Model
Imports Pelravia.UserControls
Imports Pelravia.WebLibrary
Imports System.Data.OleDb


Partial Class LC_LCApplication
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Lower-cased value of the Source query parameter, set in Page_Init on every request so it is
    ''' also known on postbacks. The value "pass" puts the page into authorization mode: only the
    ''' Pass button is shown, the inputs are locked, and when there is no id the search list opens
    ''' first.
    ''' </summary>
    Private _menuSource As String = String.Empty

    ''' <summary>
    ''' Screen mode for this request only. A page field is rebuilt on every request, so it is set in
    ''' Initialize on the first load and otherwise falls back to Insert in Page_Load.
    ''' </summary>
    Private _Mode As eScreenMode

    ''' <summary>
    ''' Working copies of the payment and enclosure document lists. The lasting copies live in
    ''' ViewState under the keys dtTempPayDoc and dtTempEnclosureDoc, and the grid handlers read and
    ''' write those entries rather than these fields.
    ''' </summary>
    Private dtTempPayDoc As DataTable
    Private dtTempEnclosureDoc As DataTable
    ''' <summary>
    ''' Business-layer objects are created fresh inside each handler that needs them (load, update,
    ''' delete, pass), so no state carries between requests through these fields.
    ''' </summary>
    Private _lcApplication As LCApplicationBLLC
    Private _lcPaymentDetail As LCPaymentDetailBLLC
    Private _lcEnclosure As LCEnclosureBLLC
    Private _lcAccountInfo As LCAccountInfoBLLC
    ''' <summary>
    ''' Shared, so one value serves every request in the application domain. Each first load of this
    ''' page overwrites it, and the save, update, pass and date-selected checks compare user dates
    ''' against it.
    ''' </summary>
    Public Shared _workingDate As Date

    ''' <summary>
    ''' First-load setup, called from Page_Load only when the request is not a postback. It fetches
    ''' the working date, points data access at the branch connection and binds the lookups, then
    ''' opens either an existing application (id in the query) or a blank form.
    ''' </summary>
    Private Sub Initialize()
        Try
            Dim _workingDateTable As DataSet
            Dim _requestClient As New MelleLio.WsHelpDesk.Proxy.RequestClient
            _workingDateTable = _requestClient.GetWorkingDate()
            _requestClient.Close()
            If _workingDateTable.Tables.Count > 0 Then
                If _workingDateTable.Tables(0).Rows.Count > 0 Then

                    ' The cell is turned into text and assigned to a Date, so VB converts it using
                    ' the current culture's date parsing.
                    _workingDate = _workingDateTable.Tables(0).Rows(0)("WorkingDate").ToString()
                End If
            End If

            ' This must run before the lookups and loads below, so that business-layer calls go to
            ' the branch database named in the session.
            ConfigManager.ConnectionStringName = SessionHelper.BranchConnectionStringName

            If Not IsPostBack Then


                ' IsImport is expected in the query string. "1" or "True" selects import; any
                ' other value selects export, which also hides the radio buttons that switch to
                ' the SG, BG and LC pages. The same test is repeated in save and in the search
                ' load.
                If Not String.IsNullOrEmpty(Request("IsImport").ToString()) Then
                    If Request("IsImport").ToString() = "1" Or Request("IsImport").ToString() = "True" Then
                        lblTitle.Text = "Create Import Application"
                    Else
                        lblTitle.Text = "Create Export Application Letter Of Credit"
                        uxSG.Visible = False
                        uxBG.Visible = False
                        uxLC.Visible = False
                    End If
                End If

                BindLcType()
                BindCurrency()
                GetAccountsByClientId()
                ' Takes HostAccountId from the first row of the first table of the session account
                ' list, then walks the Account table for the row with that id.
                Dim _accountList As DataSet = CType(Session("HelpDesk_AccountList"), DataSet)
                Dim _hostAccountId As Integer = CType(_accountList.Tables(0).Rows(0)("HostAccountId"), Integer)
                For Each row As DataRow In _accountList.Tables("Account").Rows
                    If CType(row("accountid"), Integer) = _hostAccountId Then
                        If (_accountList.Tables.Count > 0) Then
                            ' This rewrites the display text of the item currently selected after
                            ' DataBind (the first item) to the host account's number; the selected
                            ' value itself stays unchanged.
                            uxAccountNumber.SelectedItem.Text = row("AccountNumberWithHead")
                        End If
                    End If
                Next

                ' Edit path. The document tables must exist before LoadLCApplication, because
                ' loading appends the stored documents into the ViewState tables. Save is disabled
                ' here, and Update and Delete are enabled.
                If Not Request("id") Is Nothing Then
                    InitialiseDataTable()
                    EnableDisable(False, True, True)
                    LoadLCApplication(Request("id"))
                    _Mode = eScreenMode.Update
                    ' Authorization mode: only Pass is shown, and EnableDisableAll(True) locks the
                    ' inputs and grid links, so the reviewer can approve but not edit.
                    If (_menuSource.ToLower() = "pass") Then
                        PageHelper.ResetControls(eControlState.Visible, uxPass)
                        PageHelper.ResetControls(eControlState.Invisible, uxSave, uxSearch, uxUpdate, uxDelete)
                        EnableDisableAll(True)
                        uxPass.Focus()
                    Else
                        PageHelper.ResetControls(eControlState.Invisible, uxPass)
                    End If
                    ' The application id label and number are shown only for an existing record.
                    ' uxBack_Click later uses that label's visibility to decide whether the menu
                    ' radios stay disabled.
                    PageHelper.ResetControls(eControlState.Visible, uxlLCApplicationId, uxLCApplicationNo)
                    DisableMenuRadio()
                Else
                    ' New-entry path: Save only, blank dates, a period of 0, and the menu radios
                    ' enabled so the user can switch to another application type.
                    EnableDisable(True, False, False)
                    _Mode = eScreenMode.Insert
                    PageHelper.ResetControls(eControlState.Invisible, uxPass, uxlLCApplicationId, uxLCApplicationNo)
                    InitialiseDataTable()
                    uxLCExpiryDate.Text = String.Empty
                    uxDeliveryDate.Text = String.Empty
                    uxDispatchOn.Text = String.Empty
                    uxLCPeriod.Text = 0
                    EnableMenuRadio()
                End If
                ' In authorization mode without an id there is no record to show, so the list of
                ' unpassed applications opens instead, without a Back button.
                If _menuSource.ToLower() = "pass" And Request("id") Is Nothing Then
                    LoadSearchView()
                    PageHelper.ResetControls(eControlState.Invisible, uxBack)
                Else

                    uxLCApplicationMV.SetActiveView(uxMainView)

                End If
            End If
        Catch ex As Exception
            ' Any failure during setup is reported as a message and the page still renders with
            ' whatever was bound before the failure.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Creates empty one-column tables and stores them in ViewState so they survive postbacks.
    ''' Clear removes these keys, so callers that keep using the form call this again afterwards.
    ''' </summary>
    Private Sub InitialiseDataTable()
        dtTempPayDoc = PayDocDataTable()
        ViewState.Add("dtTempPayDoc", dtTempPayDoc)

        dtTempEnclosureDoc = EnclosureDocDataTable()
        ViewState.Add("dtTempEnclosureDoc", dtTempEnclosureDoc)


    End Sub

    ''' <summary>
    ''' True locks the inputs and False unlocks them. Locking also disables the first two cells of
    ''' each data row in both document grids; unlocking touches only the listed controls and the
    ''' three date fields, not the grid cells.
    ''' </summary>
    Private Sub EnableDisableAll(ByVal value As Boolean)
        If value Then
            PageHelper.ResetControls(eControlState.Disable, uxAmount, uxBenAddrLine1, uxBenAddrLine2, uxBeneficiaryName _
            , uxConfirmationCharges, uxConsignee, uxDispatchFor, uxLCPeriod, uxQuantity, uxRefNumber, uxRemarks _
            , uxSpecification, uxUltimateConsignee, uxUnitPrice, uxPayDocument, uxPayDocAdd, uxPayReset _
            , uxEnclosureDoc, uxEnclosureAdd, uxEncReset)
            uxLCExpiryDate.Enabled = False
            uxDeliveryDate.Enabled = False
            uxDispatchOn.Enabled = False


            For Each gvr As GridViewRow In uxPayDocGrid.Rows
                If gvr.RowType = DataControlRowType.DataRow Then
                    gvr.Cells(0).Enabled = False
                    gvr.Cells(1).Enabled = False
                End If
            Next

            For Each gvr As GridViewRow In uxEnclosureDocGrid.Rows
                If gvr.RowType = DataControlRowType.DataRow Then
                    gvr.Cells(0).Enabled = False
                    gvr.Cells(1).Enabled = False
                End If
            Next

        Else
            PageHelper.ResetControls(eControlState.Enable, uxAmount, uxBenAddrLine1, uxBenAddrLine2, uxBeneficiaryName _
                    , uxConfirmationCharges, uxConsignee, uxDispatchFor, uxLCPeriod, uxQuantity, uxRefNumber, uxRemarks _
                    , uxSpecification, uxUltimateConsignee, uxUnitPrice, uxPayDocument, uxPayDocAdd, uxPayReset _
                    , uxEnclosureDoc, uxEnclosureAdd, uxEncReset)
            uxLCExpiryDate.Enabled = True
            uxDeliveryDate.Enabled = True
            uxDispatchOn.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Each flag enables or disables its own button independently. (True, False, False) is the
    ''' new-entry state; (False, True, True) is the edit state.
    ''' </summary>
    Private Sub EnableDisable(ByVal save As Boolean, ByVal update As Boolean, ByVal [delete] As Boolean)
        If save Then
            PageHelper.ResetControls(eControlState.Enable, uxSave)
        Else
            PageHelper.ResetControls(eControlState.Disable, uxSave)
        End If
        If update Then
            PageHelper.ResetControls(eControlState.Enable, uxUpdate)
        Else

            PageHelper.ResetControls(eControlState.Disable, uxUpdate)
        End If
        If [delete] Then
            PageHelper.ResetControls(eControlState.Enable, uxDelete)
        Else
            PageHelper.ResetControls(eControlState.Disable, uxDelete)
        End If
    End Sub
    ''' <summary>
    ''' Resets every input, grid and button to the new-entry state and drops the ViewState entries
    ''' used by Pass and by the document grids. The grids are rebound to Nothing so they show no
    ''' rows.
    ''' </summary>
    Private Sub Clear()
        PageHelper.ResetControls(eControlState.None, uxBeneficiaryName, uxBenAddrLine1, uxBenAddrLine2, uxAppAddrLine1, uxAppAddrLine2 _
                , uxApplicantName, uxAmount, uxPayDocument, uxEnclosureDoc, uxRefNumber, uxRemarks _
                , uxConfirmationCharges, uxConsignee, uxUltimateConsignee, uxUnitPrice, uxQuantity _
                , uxSpecification, uxLCPeriod, uxDispatchFor, uxPlaceofExpiry, uxLCDescription _
                , uxShipmentFrom, uxShipmentTo, uxNewShipmentPeriod, uxNewPlaceofLoading, uxNewPlaceofDischarge _
                , uxPrincipleAccountNo, uxFeeAccountNo, uxGoods, uxBeneficiaryBankName, uxBeneficiaryBankAddress _
                , uxBeneficiaryAccountNo, uxBeneficiaryBranchName)
        PageHelper.ResetControls(eControlState.Invisible, uxLCApplicationNo, uxlLCApplicationId)
        uxAccountNumber.SelectedIndex = 0
        uxLCType.SelectedIndex = 0
        uxCurrency.SelectedIndex = 0
        uxEXWChk.Checked = False
        uxCFRChk.Checked = False
        uxCIPChk.Checked = False
        uxFCAChk.Checked = False
        uxCIFChk.Checked = False
        uxFOBChk.Checked = False
        uxCPTChk.Checked = False
        uxOthersChk.Checked = False
        ' Partial shipment and transshipment default to permitted, which save maps to 1.
        uxPartshipmentPerm.Checked = True
        uxTransshipmentPerm.Checked = True
        uxPartshipmentNonPerm.Checked = False
        uxTransshipmentNonPerm.Checked = False
        EnableMenuRadio()
        uxPayDocGrid.DataSource = Nothing
        uxPayDocGrid.DataBind()
        uxEnclosureDocGrid.DataSource = Nothing
        uxEnclosureDocGrid.DataBind()
        EnableDisable(True, False, False)
        uxLCExpiryDate.Text = String.Empty
        uxDeliveryDate.Text = String.Empty
        uxDispatchOn.Text = String.Empty
        uxLastShipmentDate.Text = String.Empty
        uxLCPeriod.Text = "0"
        EnableDisableAll(False)

        ' In authorization mode the form returns to the search list, and the normal buttons that
        ' authorization mode hid are shown again.
        If _menuSource.ToLower() = "pass" Then
            LoadSearchView()
            PageHelper.ResetControls(eControlState.Invisible, uxBack, uxPass)
            PageHelper.ResetControls(eControlState.Visible, uxSave, uxSearch, uxUpdate, uxDelete)
        Else

        End If
        ' LoadLCApplication sets UserId and LcExpiryDate for uxPass_Click. The two document tables
        ' removed here are rebuilt by InitialiseDataTable.
        ViewState.Remove("UserId")
        ViewState.Remove("LcExpiryDate")
        ViewState.Remove("dtTempPayDoc")
        ViewState.Remove("dtTempEnclosureDoc")

        ViewState.Remove("CustAccInfo")
    End Sub

    ''' <summary>
    ''' Runs before Load on every request. The source flag is therefore known before Initialize and
    ''' before any click handler compares it with "pass".
    ''' </summary>
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Init
        Master.Page.Title = Request("MenuCaption")
        If Not String.IsNullOrEmpty(Request("Source")) Then
            _menuSource = Request("Source").ToString.ToLower
        End If
    End Sub


    ''' <summary>
    ''' Wires client-side blur handlers, runs first-load setup only on the initial request, and sets
    ''' response caching on every request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' Quantity and unit price both call the same client script function when they lose
            ' focus.
            uxUnitPrice.Attributes.Add("onblur", "javascript:NoUnitValueAmount();")
            uxQuantity.Attributes.Add("onblur", "javascript:NoUnitValueAmount();")
            If Not Page.IsPostBack Then
                Initialize()
            End If

            ' Attaches the shared confirmation prompt to the Delete button on each request,
            ' including postbacks.
            MessageBox.AddDeleteConfirmation(uxDelete)

            ' _Mode is rebuilt with each request and set only in Initialize, so postbacks land
            ' here with None and are treated as Insert.
            If _Mode = eScreenMode.None Then _Mode = eScreenMode.Insert
            ' Responses are cached on the server only and kept out of browser history. Going back
            ' therefore does not redisplay an earlier form state held by the browser.
            Response.Cache.SetCacheability(System.Web.HttpCacheability.Server)
            Response.Cache.SetAllowResponseInBrowserHistory(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Cancel discards the form and recreates the empty document tables that Clear removed. The
    ''' empty message replaces any earlier one.
    ''' </summary>
    Protected Sub uxCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxCancel.Click

        Clear()
        InitialiseDataTable()
        MessageBox.Show(String.Empty)
    End Sub
    ''' <summary>
    ''' Clears any shown message and switches to the list of applications that have not yet been
    ''' passed, for the session's accounts.
    ''' </summary>
    Protected Sub uxSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxSearch.Click
        MessageBox.Show(String.Empty)
        LoadSearchView()

    End Sub
    ''' <summary>
    ''' Validates the form, then inserts the application, its beneficiary details, account link,
    ''' documents and a history row in one transaction. Nothing is kept unless every step succeeds
    ''' and the history procedure reports no error.
    ''' </summary>
    Protected Sub uxSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxSave.Click
        ' At least one document of each kind is required. The grids are bound to the ViewState
        ' tables, so their row counts equal the documents entered.
        If uxPayDocGrid.Rows.Count = 0 Then
            MessageBox.Show("Add atleast one payment document.")
            uxPayDocument.Focus()
            Exit Sub
        End If
        If uxEnclosureDocGrid.Rows.Count = 0 Then
            MessageBox.Show("Add atleast one enclosure document.")
            uxEnclosureDoc.Focus()
            Exit Sub
        End If

        ' Expiry is converted without a blank check and must be strictly after the working date.
        ' An expiry equal to the working date is rejected; the next day passes.
        If CType(uxLCExpiryDate.Text, Date) <= _workingDate Then

            MessageBox.Show("The validity period of Letter of credit must be greater than the working date.")
            uxLCExpiryDate.Focus()
            Exit Sub
        End If

        ' The date checks run in this order: dispatch not after delivery, delivery not before the
        ' working date, delivery not after expiry, dispatch not before the working date. A
        ' delivery or dispatch on the working date itself passes, because these checks use <
        ' rather than <=.
        If Not uxDispatchOn.Text.Equals(String.Empty) AndAlso Not uxDeliveryDate.Text.Equals(String.Empty) Then
            If CType(uxDispatchOn.Text, Date) > CType(uxDeliveryDate.Text, Date) Then

                MessageBox.Show("Dispatch On date should not be greater than the delivery date.")
                uxDispatchOn.Focus()
                Exit Sub
            End If

        End If
        If Not uxDeliveryDate.Text.Equals(String.Empty) Then
            If CType(uxDeliveryDate.Text, Date) < _workingDate Then
                MessageBox.Show("Delivery date must be greater than the working date.")
                uxDeliveryDate.Focus()
                Exit Sub
            End If
        End If
        If Not uxDeliveryDate.Text.Equals(String.Empty) Then
            If CType(uxDeliveryDate.Text, Date) > CType(uxLCExpiryDate.Text, Date) Then
                MessageBox.Show("Delivery date should not greater than expiry date.")
                uxDeliveryDate.Focus()
                Exit Sub
            End If
        End If
        If Not uxDispatchOn.Text.Equals(String.Empty) Then
            If CType(uxDispatchOn.Text, Date) < _workingDate Then
                MessageBox.Show("Dispatch on date must be greater than the working date.")
                uxDispatchOn.Focus()
                Exit Sub
            End If
        End If
        ' A single connection and transaction carry every write below, including the history
        ' procedure, so they commit or roll back together.
        Dim dbHelper As Database = New Database(SessionHelper.BranchConnectionStringName)

        Using cn As DbConnection = dbHelper.CreateConnection
            cn.Open()
            Dim trn As DbTransaction = cn.BeginTransaction()

            Try
                Dim UnitPrice As Decimal? = Nothing
                Dim Quantity As Integer? = Nothing
                Dim ConfirmationCharges As Decimal? = Nothing
                Dim DeliveryDate As Date? = Nothing
                Dim DispatchOn As Date? = Nothing
                ' Optional numbers and dates stay Nothing unless converted. IsNot compares object
                ' references with String.Empty, not text contents, and CType throws on text that
                ' is not a number or date.
                If uxUnitPrice.Text IsNot String.Empty Then
                    UnitPrice = CType(uxUnitPrice.Text, Decimal)
                End If
                If (uxQuantity.Text IsNot String.Empty) Then
                    Quantity = CType(uxQuantity.Text, Integer)
                End If
                If (uxConfirmationCharges.Text IsNot String.Empty) Then
                    ConfirmationCharges = CType(uxConfirmationCharges.Text, Decimal)
                End If
                If uxDeliveryDate.Text IsNot String.Empty Then
                    DeliveryDate = CType(uxDeliveryDate.Text, Date)
                End If
                If uxDispatchOn.Text IsNot String.Empty Then
                    DispatchOn = CType(uxDispatchOn.Text, Date)
                End If

                'Duplicate Check
                If LCApplicationBLLC.CheckDuplicateRefNo(uxRefNumber.Text, Nothing, trn) = True Then
                    ' A duplicate reference number stops the save. Nothing as the id marks a new
                    ' record. Leaving here still runs Finally, which closes the connection with no
                    ' commit, so nothing from this transaction is kept.
                    MessageBox.Show("The entered reference number is already exists.")
                    uxRefNumber.Focus()
                    Exit Sub
                End If


                ' A blank new shipment period is stored as 0. Non-numeric text makes Integer.Parse
                ' throw, and the Catch rolls back.
                Dim newShipmentTime As Integer
                If String.IsNullOrEmpty(uxNewShipmentPeriod.Text) Then
                    newShipmentTime = 0
                Else
                    newShipmentTime = Integer.Parse(uxNewShipmentPeriod.Text)
                End If

                ' Index 0 is treated as no selection. Text on a list control returns its
                ' SelectedValue, which BindCurrency binds to CurrencyId, so the id is passed
                ' rather than the displayed code.
                Dim ccyCode As String
                If (uxCurrency.SelectedIndex = 0) Then
                    ccyCode = Nothing
                Else
                    ccyCode = uxCurrency.Text
                End If

                ' Same import test as in Initialize: the flag is 1 for import and 0 for export.
                Dim IsImport As Integer
                If Not String.IsNullOrEmpty(Request("IsImport").ToString()) Then
                    If Request("IsImport").ToString() = "1" Or Request("IsImport").ToString() = "True" Then

                        IsImport = 1
                    Else
                        IsImport = 0
                    End If
                End If

                ' Shipment terms are stored as one comma-separated string. Each checked term box
                ' adds the first three characters of its text, because Remove(3) drops everything
                ' from index 3; Others adds its full text. With two boxes whose texts begin "AAA"
                ' and "BBB" checked, the result is "AAA,BBB".
                Dim shipmentTerm As New StringBuilder()

                Dim arShipTerms As New ArrayList()

                If uxEXWChk.Checked Then
                    arShipTerms.Add(uxEXWChk.Text.Remove(3))
                End If

                If uxCFRChk.Checked Then
                    arShipTerms.Add(uxCFRChk.Text.Remove(3))
                End If

                If uxCIPChk.Checked Then
                    arShipTerms.Add(uxCIPChk.Text.Remove(3))
                End If

                If uxFCAChk.Checked Then
                    arShipTerms.Add(uxFCAChk.Text.Remove(3))
                End If

                If uxCIFChk.Checked Then
                    arShipTerms.Add(uxCIFChk.Text.Remove(3))
                End If

                If uxFOBChk.Checked Then
                    arShipTerms.Add(uxFOBChk.Text.Remove(3))
                End If

                If uxCPTChk.Checked Then
                    arShipTerms.Add(uxCPTChk.Text.Remove(3))
                End If

                If uxOthersChk.Checked Then
                    arShipTerms.Add(uxOthersChk.Text)
                End If
                ' The last item is appended without a comma, so the string never ends with one.
                ' With nothing checked the loop does not run and the string stays empty.
                For iCount As Integer = 0 To arShipTerms.Count - 1
                    If iCount = arShipTerms.Count - 1 Then
                        shipmentTerm.Append(arShipTerms(iCount).ToString() & "")
                    Else
                        shipmentTerm.Append(arShipTerms(iCount).ToString() & ",")
                    End If


                Next

                ' A checked Perm radio gives 1, otherwise 0; transshipment uses the same mapping
                ' below.
                Dim isPartShipment As Integer


                If uxPartshipmentPerm.Checked Then
                    isPartShipment = 1
                Else
                    isPartShipment = 0

                End If

                Dim isTranshipment As Integer

                If uxTransshipmentPerm.Checked Then
                    isTranshipment = 1
                Else
                    isTranshipment = 0
                End If


                ' Inserts the application and returns its new id, which keys every later write.
                ' Amount, LC period, expiry and last shipment date are parsed directly, so blank
                ' or bad text raises an exception that the Catch turns into a rollback. The third
                ' address lines are always Nothing.
                Dim lcAppId As Integer = LCApplicationBLLC.SaveLCApplication(uxRefNumber.Text.Trim, uxApplicantName.Text.Trim, uxAppAddrLine1.Text.Trim, uxAppAddrLine2.Text.Trim, _
               Nothing, uxBeneficiaryName.Text.Trim, uxBenAddrLine1.Text.Trim, uxBenAddrLine2.Text.Trim, Nothing, Decimal.Parse(uxAmount.Text.Trim), uxSpecification.Text.Trim, _
                UnitPrice, Quantity, CDate(uxLCExpiryDate.Text), Integer.Parse(uxLCPeriod.Text), DeliveryDate, uxDispatchFor.Text.Trim, DispatchOn, uxConsignee.Text.Trim, _
                uxUltimateConsignee.Text.Trim, ConfirmationCharges, uxRemarks.Text.Trim, SessionHelper.User.UserId, Date.Now, CInt(uxLCType.SelectedValue), uxPlaceofExpiry.Text.Trim, uxLCDescription.Text.Trim, _
                ccyCode, uxShipmentFrom.Text.Trim, uxShipmentTo.Text.Trim, CDate(uxLastShipmentDate.Text), newShipmentTime, uxNewPlaceofLoading.Text.Trim, uxNewPlaceofDischarge.Text.Trim, _
                uxPrincipleAccountNo.Text.Trim, uxFeeAccountNo.Text.Trim, IsImport, uxGoods.Text.Trim, uxBeneficiaryBankAddress.Text.Trim, uxBeneficiaryBankName.Text.Trim, isPartShipment, isTranshipment, shipmentTerm.ToString(), trn)
                ' Beneficiary branch and account number are written by a separate UPDATE on the
                ' same transaction, after the application row exists.
                SaveBeneficiary(uxBeneficiaryBranchName.Text.Trim, uxBeneficiaryAccountNo.Text.Trim, lcAppId, trn)
                ' The application is linked to the account id held in the session, not to the
                ' account chosen in the dropdown.
                LCAccountInfoBLLC.SaveLCAccountInfo(lcAppId, CType(Session("HelpDesk_AccountId"), Integer), SessionHelper.User.UserId, trn)
                ' Cell index 2 of each grid row holds the document text, and cell 1 holds the
                ' delete link. One detail row is written per grid row.
                For Each gvr As GridViewRow In uxPayDocGrid.Rows
                    LCPaymentDetailBLLC.SaveLCPaymentDetail(lcAppId, gvr.Cells(2).Text, SessionHelper.User.UserId, trn)
                Next
                For Each gvr As GridViewRow In uxEnclosureDocGrid.Rows
                    LCEnclosureBLLC.SaveLCEnclosure(lcAppId, gvr.Cells(2).Text, SessionHelper.User.UserId, trn)
                Next

                ' Writes a history row through a stored procedure on the same transaction.
                ' Optional fields are added only when non-blank, and Val reads the leading numeric
                ' part of the text as a Double. LCDate and LCHistoryDate both take the working
                ' date, and the closing date repeats the expiry text.
                Dim _options As New AdDataAccessOptions
                Dim _parameterList As New Dictionary(Of String, Object)
                _parameterList.Add("@LCHistoryId", Nothing)
                _parameterList.Add("@LCApplicationId", lcAppId)
                _parameterList.Add("@LCReferenceNo", uxRefNumber.Text)
                _parameterList.Add("@ApplicantName", uxApplicantName.Text)
                _parameterList.Add("@ApplicantAddrLine1", uxAppAddrLine1.Text)
                _parameterList.Add("@ApplicantAddrLine2", uxAppAddrLine2.Text)
                _parameterList.Add("@ApplicantAddrLine3", Nothing)

                _parameterList.Add("@BeneficiaryName", uxBeneficiaryName.Text)
                _parameterList.Add("@BeneficiaryAddrLine1", uxBenAddrLine1.Text)
                _parameterList.Add("@BeneficiaryAddrLine2", uxBenAddrLine2.Text)

                _parameterList.Add("@BeneficiaryAddrLine3", Nothing)
                If Not String.IsNullOrEmpty(uxAmount.Text) Then

                    _parameterList.Add("@Amount", Val(uxAmount.Text))
                End If
                _parameterList.Add("@Specification", uxSpecification.Text)
                If Not String.IsNullOrEmpty(uxUnitPrice.Text) Then

                    _parameterList.Add("@UnitPrice", Val(uxUnitPrice.Text))
                End If
                If Not String.IsNullOrEmpty(uxQuantity.Text) Then

                    _parameterList.Add("@Quantity", Val(uxQuantity.Text))
                End If
                If Not String.IsNullOrEmpty(uxLCExpiryDate.Text) Then

                    _parameterList.Add("@LCExpiryDate", uxLCExpiryDate.Text)
                End If
                If Not String.IsNullOrEmpty(uxLCPeriod.Text) Then
                    _parameterList.Add("@LCPeriod", Val(uxLCPeriod.Text))
                End If
                If Not String.IsNullOrEmpty(uxDeliveryDate.Text) Then
                    _parameterList.Add("@DeliveryDate", uxDeliveryDate.Text)
                End If
                _parameterList.Add("@DispatchFor", uxDispatchFor.Text)
                If Not String.IsNullOrEmpty(uxDispatchOn.Text) Then
                    _parameterList.Add("@DispatchOn", uxDispatchOn.Text)
                End If
                _parameterList.Add("@Consignee", uxConsignee.Text)
                _parameterList.Add("@UltimateConsignee", uxUltimateConsignee.Text)
                If Not String.IsNullOrEmpty(uxConfirmationCharges.Text) Then

                    _parameterList.Add("@ConfirmationCharges", uxConfirmationCharges.Text)
                End If
                _parameterList.Add("@Remarks", uxRemarks.Text)
                _parameterList.Add("@PassFlag", 0)
                _parameterList.Add("@AuthorizedBy", SessionHelper.User.UserId)

                _parameterList.Add("@EnteredBy", SessionHelper.User.UserId)
                _parameterList.Add("@LCClose", 0)
                If Not String.IsNullOrEmpty(uxLCExpiryDate.Text) Then

                    _parameterList.Add("@LCClosingDate", uxLCExpiryDate.Text)
                End If
                _parameterList.Add("@LCDate", _workingDate)
                _parameterList.Add("@LcTypeId", Val(uxLCType.SelectedValue))
                _parameterList.Add("@LcDescription", uxLCDescription.Text)
                _parameterList.Add("@LcStatus", 1)
                _parameterList.Add("@PlaceOfExpiry", uxPlaceofExpiry.Text)
                _parameterList.Add("@CurrencyCode", uxCurrency.Text)
                _parameterList.Add("@LCHistoryDate", _workingDate)
                _parameterList.Add("@BeneficiaryBranchName", uxBeneficiaryBranchName.Text)
                _parameterList.Add("@BeneficiaryAccountNo", uxBeneficiaryAccountNo.Text)
                ' The code reads @error back from the dictionary after Execute. Any non-empty text
                ' is thrown, so the Catch rolls the whole save back.
                _parameterList.Add("@error", String.Empty)
                _options.StoredProcedureName = "pr_hd_saveLCHistory"
                _options.StoredProcedureParamList = _parameterList
                _options.Transaction = trn
                AdDataAccessComponent.Execute(_options)
                If (Not String.IsNullOrEmpty(_parameterList("@error"))) Then
                    Throw New ApplicationException(_parameterList("@error"))
                End If


                ' Commit comes only after every write. The form is then reset and new empty
                ' document tables are created for the next entry.
                trn.Commit()
                MessageBox.Show(String.Format("{0} with letter of credit application number : [{1}]", "Record saved successfully.", lcAppId))
                Clear()
                InitialiseDataTable()
            Catch ex As Exception
                ' Connection is Nothing once the transaction has completed. This test therefore
                ' avoids a rollback on a transaction that already committed when the failure came
                ' later, for example from Clear.
                If (trn.Connection IsNot Nothing) Then trn.Rollback()
                MessageBox.Show(ex.Message)
            Finally
                ' This runs on every path, including the early exit after the duplicate check. The
                ' Using block also disposes the connection.
                trn = Nothing
                dbHelper = Nothing
                cn.Close()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Applies the same validations as save, then rewrites the existing application identified by
    ''' the id query parameter and replaces its child rows, all in one transaction.
    ''' </summary>
    Protected Sub uxUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxUpdate.Click
        If uxPayDocGrid.Rows.Count = 0 Then
            MessageBox.Show("Add atleast one payment document.")
            uxPayDocument.Focus()
            Exit Sub
        End If
        If uxEnclosureDocGrid.Rows.Count = 0 Then
            MessageBox.Show("Add atleast one enclosure document.")
            uxEnclosureDoc.Focus()
            Exit Sub
        End If

        If CType(uxLCExpiryDate.Text, Date) <= _workingDate Then

            MessageBox.Show("The validity period of Letter of credit must be greater than the working date.")
            uxLCExpiryDate.Focus()
            Exit Sub
        End If
        If Not uxDispatchOn.Text.Equals(String.Empty) AndAlso Not uxDeliveryDate.Text.Equals(String.Empty) Then
            If CType(uxDispatchOn.Text, Date) > CType(uxDeliveryDate.Text, Date) Then

                MessageBox.Show("Dispatch On date should not be greater than the delivery date.")
                uxDispatchOn.Focus()
                Exit Sub
            End If

        End If
        If Not uxDeliveryDate.Text.Equals(String.Empty) Then
            If CType(uxDeliveryDate.Text, Date) < _workingDate Then
                MessageBox.Show("Delivery date must be greater than the working date.")
                uxDeliveryDate.Focus()
                Exit Sub
            End If
        End If

        If Not uxDeliveryDate.Text.Equals(String.Empty) Then
            If CType(uxDeliveryDate.Text, Date) > CType(uxLCExpiryDate.Text, Date) Then
                MessageBox.Show("Delivery date should not greater than expiry date.")
                uxDeliveryDate.Focus()
                Exit Sub
            End If
        End If
        If Not uxDispatchOn.Text.Equals(String.Empty) Then
            If CType(uxDispatchOn.Text, Date) < _workingDate Then
                MessageBox.Show("Dispatch on date must be greater than the working date.")
                uxDispatchOn.Focus()
                Exit Sub
            End If
        End If

        ' Fresh business objects, so the entity filled below starts from default values rather
        ' than from the record loaded earlier.
        _lcApplication = New LCApplicationBLLC
        _lcPaymentDetail = New LCPaymentDetailBLLC
        _lcEnclosure = New LCEnclosureBLLC
        _lcAccountInfo = New LCAccountInfoBLLC
        Dim dbHelper As Database = New Database(SessionHelper.BranchConnectionStringName)

        Using cn As DbConnection = dbHelper.CreateConnection
            cn.Open()
            Dim trn As DbTransaction = cn.BeginTransaction()

            Try
                Dim UnitPrice As Decimal? = Nothing
                Dim Quantity As Integer? = Nothing
                Dim ConfirmationCharges As Decimal? = Nothing

                If uxUnitPrice.Text IsNot String.Empty Then
                    UnitPrice = CType(uxUnitPrice.Text, Decimal)
                End If
                If (uxQuantity.Text IsNot String.Empty) Then
                    Quantity = CType(uxQuantity.Text, Integer)
                End If
                If (uxConfirmationCharges.Text IsNot String.Empty) Then
                    ConfirmationCharges = CType(uxConfirmationCharges.Text, Decimal)
                End If
                'Duplicate Check
                If LCApplicationBLLC.CheckDuplicateRefNo(uxRefNumber.Text, Integer.Parse(Request("id")), trn) = True Then
                    ' The duplicate check passes the record's own id along with the reference
                    ' number. A True result stops the update; Finally closes the connection
                    ' without a commit.
                    MessageBox.Show("The entered reference number is already exists.")
                    uxRefNumber.Focus()
                    Exit Sub
                End If

                Dim shipmentTerm As New StringBuilder()

                Dim arShipTerms As New ArrayList()

                If uxEXWChk.Checked Then
                    arShipTerms.Add(uxEXWChk.Text.Remove(3))
                End If

                If uxCFRChk.Checked Then
                    arShipTerms.Add(uxCFRChk.Text.Remove(3))
                End If

                If uxCIPChk.Checked Then
                    arShipTerms.Add(uxCIPChk.Text.Remove(3))
                End If

                If uxFCAChk.Checked Then
                    arShipTerms.Add(uxFCAChk.Text.Remove(3))
                End If

                If uxCIFChk.Checked Then
                    arShipTerms.Add(uxCIFChk.Text.Remove(3))
                End If

                If uxFOBChk.Checked Then
                    arShipTerms.Add(uxFOBChk.Text.Remove(3))
                End If

                If uxCPTChk.Checked Then
                    arShipTerms.Add(uxCPTChk.Text.Remove(3))
                End If

                If uxOthersChk.Checked Then
                    arShipTerms.Add(uxOthersChk.Text)
                End If
                For iCount As Integer = 0 To arShipTerms.Count - 1
                    If iCount = arShipTerms.Count - 1 Then
                        shipmentTerm.Append(arShipTerms(iCount).ToString() & "")
                    Else
                        shipmentTerm.Append(arShipTerms(iCount).ToString() & ",")
                    End If


                Next

                Dim isPartShipment As Integer


                If uxPartshipmentPerm.Checked Then
                    isPartShipment = 1
                Else
                    isPartShipment = 0

                End If

                Dim isTranshipment As Integer

                If uxTransshipmentPerm.Checked Then
                    isTranshipment = 1
                Else
                    isTranshipment = 0
                End If
                ' Delivery and dispatch dates are set only when entered, and the type only when an
                ' item past index 0 is chosen. Otherwise those properties keep the defaults of the
                ' new object.
                With _lcApplication.LCApplication
                    .LCApplicationId = Integer.Parse(Request("id"))
                    .LCReferenceNo = uxRefNumber.Text
                    .ApplicantName = uxApplicantName.Text
                    .ApplicantAddrLine1 = uxAppAddrLine1.Text
                    .ApplicantAddrLine2 = uxAppAddrLine2.Text
                    .ApplicantAddrLine3 = Nothing
                    .BeneficiaryName = uxBeneficiaryName.Text
                    .BeneficiaryAddrLine1 = uxBenAddrLine1.Text
                    .BeneficiaryAddrLine2 = uxBenAddrLine2.Text
                    .BeneficiaryAddrLine3 = Nothing
                    .Amount = CType(uxAmount.Text, Decimal)
                    .Specification = uxSpecification.Text
                    .UnitPrice = UnitPrice
                    .Quantity = Quantity
                    .LCExpiryDate = CType(uxLCExpiryDate.Text, Date?)
                    .LCPeriod = CType(uxLCPeriod.Text, Integer)
                    If Not uxDeliveryDate.Text.Equals(String.Empty) Then
                        .DeliveryDate = CType(uxDeliveryDate.Text, Date)

                    End If
                    .DispatchFor = uxDispatchFor.Text
                    If Not uxDispatchOn.Text.Equals(String.Empty) Then
                        .DispatchOn = CType(uxDispatchOn.Text, Date)

                    End If
                    .Consignee = uxConsignee.Text
                    .UltimateConsignee = uxUltimateConsignee.Text
                    .ConfirmationCharges = ConfirmationCharges
                    .Remarks = uxRemarks.Text
                    .LastModifyBy = SessionHelper.User.UserId
                    .LastModifiedOn = Now

                    If (uxLCType.SelectedIndex > 0) Then
                        .LcTypeId = CInt(uxLCType.SelectedValue)
                    End If
                    .PlaceOfExpiry = uxPlaceofExpiry.Text
                    .LcDescription = uxLCDescription.Text
                    .CurrencyCode = uxCurrency.Text
                    .LcStatus = 1 '1=Applied

                    .ShipmentFrom = uxShipmentFrom.Text
                    .ShipmentTo = uxShipmentTo.Text
                    .LastShipmentDate = CType(uxLastShipmentDate.Text, Date)
                    ' A blank new shipment period becomes 0, as on save; other text is converted
                    ' with CType and throws if it is not a number.
                    .NewShipmentPeriod = If(String.IsNullOrEmpty(uxNewShipmentPeriod.Text), 0, CType(uxNewShipmentPeriod.Text, Integer))
                    .NewPlaceOfLoading = uxNewPlaceofLoading.Text
                    .NewPlaceOfDischarge = uxNewPlaceofDischarge.Text
                    .PrincipleAccountNo = uxPrincipleAccountNo.Text
                    .FeeAccountNo = uxFeeAccountNo.Text

                    .GoodsDescription = uxGoods.Text
                    .BeneficiaryBankName = uxBeneficiaryBankName.Text
                    .BeneficiaryBankAddress = uxBeneficiaryBankAddress.Text
                    .IsPartShipments = isPartShipment

                    .IsTransshipment = isTranshipment
                    .ShipmentTerms = shipmentTerm.ToString

                End With
                ' Writes the entity under the id from the query string, on the shared transaction.
                _lcApplication.UpdateLCApplication(CType(Request("id"), Integer), trn)
                SaveBeneficiary(uxBeneficiaryBranchName.Text.Trim, uxBeneficiaryAccountNo.Text.Trim, CType(Request("id"), Integer), trn)
                ' Child rows use delete-then-insert. Each set is deleted for this application and
                ' rebuilt from the current grid, so rows removed in the grid disappear and the
                ' grid becomes the full set.
                _lcAccountInfo.DeleteLCAccountInfo(CType(Request("id"), Integer), trn)
                LCAccountInfoBLLC.SaveLCAccountInfo(CInt(Request("id")), CType(Session("HelpDesk_AccountId"), Integer), SessionHelper.User.UserId, SessionHelper.User.UserId, trn)
                _lcPaymentDetail.DeleteLCPaymentDetail(CType(Request("id"), Integer), trn)
                For Each gvr As GridViewRow In uxPayDocGrid.Rows
                    LCPaymentDetailBLLC.SaveLCPaymentDetail(CInt(Request("id")), gvr.Cells(2).Text, SessionHelper.User.UserId, SessionHelper.User.UserId, trn)
                Next
                _lcEnclosure.DeleteLCEnclosure(CType(Request("id"), Integer), trn)
                For Each gvr As GridViewRow In uxEnclosureDocGrid.Rows
                    LCEnclosureBLLC.SaveLCEnclosure(CInt(Request("id")), gvr.Cells(2).Text, SessionHelper.User.UserId, SessionHelper.User.UserId, trn)
                Next



                Dim _options As New AdDataAccessOptions
                Dim _parameterList As New Dictionary(Of String, Object)
                _parameterList.Add("@LCHistoryId", Nothing)
                ' The id is parsed again for the history row; a blank id leaves the parameter out.
                If Not String.IsNullOrEmpty(Request("id").ToString()) Then

                    _parameterList.Add("@LCApplicationId", Integer.Parse(Request("id").ToString()))
                End If
                _parameterList.Add("@LCReferenceNo", uxRefNumber.Text)
                _parameterList.Add("@ApplicantName", uxApplicantName.Text)
                _parameterList.Add("@ApplicantAddrLine1", uxAppAddrLine1.Text)
                _parameterList.Add("@ApplicantAddrLine2", uxAppAddrLine2.Text)
                _parameterList.Add("@ApplicantAddrLine3", Nothing)
                _parameterList.Add("@BeneficiaryName", uxBeneficiaryName.Text)
                _parameterList.Add("@BeneficiaryAddrLine1", uxBenAddrLine1.Text)
                _parameterList.Add("@BeneficiaryAddrLine2", uxBenAddrLine2.Text)
                _parameterList.Add("@BeneficiaryAddrLine3", Nothing)

                If Not String.IsNullOrEmpty(uxAmount.Text) Then

                    _parameterList.Add("@Amount", Val(uxAmount.Text))
                End If
                _parameterList.Add("@Specification", uxSpecification.Text)
                If Not String.IsNullOrEmpty(uxUnitPrice.Text) Then

                    _parameterList.Add("@UnitPrice", Val(uxUnitPrice.Text))
                End If
                If Not String.IsNullOrEmpty(uxQuantity.Text) Then

                    _parameterList.Add("@Quantity", Val(uxQuantity.Text))
                End If
                If Not String.IsNullOrEmpty(uxLCExpiryDate.Text) Then

                    _parameterList.Add("@LCExpiryDate", uxLCExpiryDate.Text)
                End If
                If Not String.IsNullOrEmpty(uxLCPeriod.Text) Then
                    _parameterList.Add("@LCPeriod", Val(uxLCPeriod.Text))
                End If
                If Not String.IsNullOrEmpty(uxDeliveryDate.Text) Then
                    _parameterList.Add("@DeliveryDate", uxDeliveryDate.Text)
                End If
                _parameterList.Add("@DispatchFor", uxDispatchFor.Text)
                If Not String.IsNullOrEmpty(uxDispatchOn.Text) Then
                    _parameterList.Add("@DispatchOn", uxDispatchOn.Text)
                End If
                _parameterList.Add("@Consignee", uxConsignee.Text)
                _parameterList.Add("@UltimateConsignee", uxUltimateConsignee.Text)
                If Not String.IsNullOrEmpty(uxConfirmationCharges.Text) Then

                    _parameterList.Add("@ConfirmationCharges", uxConfirmationCharges.Text)
                End If
                _parameterList.Add("@Remarks", uxRemarks.Text)
                _parameterList.Add("@PassFlag", 0)
                _parameterList.Add("@AuthorizedBy", SessionHelper.User.UserId)

                _parameterList.Add("@EnteredBy", SessionHelper.User.UserId)
                _parameterList.Add("@LCClose", 0)
                If Not String.IsNullOrEmpty(uxLCExpiryDate.Text) Then

                    _parameterList.Add("@LCClosingDate", uxLCExpiryDate.Text)
                End If
                _parameterList.Add("@LCDate", _workingDate)
                _parameterList.Add("@LcTypeId", Val(uxLCType.SelectedValue))
                _parameterList.Add("@LcDescription", uxLCDescription.Text)
                _parameterList.Add("@LcStatus", 1)
                _parameterList.Add("@PlaceOfExpiry", uxPlaceofExpiry.Text)
                _parameterList.Add("@CurrencyCode", uxCurrency.Text)
                _parameterList.Add("@LCHistoryDate", _workingDate)
                _parameterList.Add("@BeneficiaryBranchName", uxBeneficiaryBranchName.Text)
                _parameterList.Add("@BeneficiaryAccountNo", uxBeneficiaryAccountNo.Text)
                _parameterList.Add("@error", String.Empty)
                _options.StoredProcedureName = "pr_hd_saveLCHistory"
                _options.StoredProcedureParamList = _parameterList
                _options.Transaction = trn
                AdDataAccessComponent.Execute(_options)
                If (Not String.IsNullOrEmpty(_parameterList("@error"))) Then
                    Throw New ApplicationException(_parameterList("@error"))
                End If


                trn.Commit()
                MessageBox.Show("Record updated successfully.")
                Clear()
                InitialiseDataTable()
            Catch ex As Exception
                If (trn.Connection IsNot Nothing) Then trn.Rollback()
                MessageBox.Show(ex.Message)
            Finally
                trn = Nothing
                dbHelper = Nothing
                cn.Close()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Removes the application and the rows shown here that carry its id, inside one transaction.
    ''' History and status log go first by direct SQL, then account info, payment and enclosure
    ''' rows, and the application row last.
    ''' </summary>
    Protected Sub uxDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxDelete.Click
        _lcAccountInfo = New LCAccountInfoBLLC
        _lcApplication = New LCApplicationBLLC
        _lcEnclosure = New LCEnclosureBLLC
        _lcPaymentDetail = New LCPaymentDetailBLLC
        Dim dbHelper As Database = New Database(SessionHelper.BranchConnectionStringName)
        Using cn As DbConnection = dbHelper.CreateConnection
            cn.Open()
            Dim trn As DbTransaction = cn.BeginTransaction()
            Try

                Dim _options As AdDataAccessOptions
                _options = New AdDataAccessOptions
                _options.Transaction = trn
                ' CInt converts the id before formatting, so only an integer reaches the query
                ' text, and a non-numeric id throws before anything runs.
                _options.Query = String.Format("Delete from hd_lc_history where LCApplicationId =  {0}", CInt(Request("id")))
                AdDataAccessComponent.ExecuteNonQuery(_options)

                _options = New AdDataAccessOptions
                _options.Transaction = trn
                _options.Query = String.Format("Delete from hd_lc_statusLog where LCApplicationId =  {0}", CInt(Request("id")))
                AdDataAccessComponent.ExecuteNonQuery(_options)
                _lcAccountInfo.DeleteLCAccountInfo(CType(Request("id"), Integer), trn)
                _lcPaymentDetail.DeleteLCPaymentDetail(CType(Request("id"), Integer), trn)
                _lcEnclosure.DeleteLCEnclosure(CType(Request("id"), Integer), trn)
                ' DeleteLCApplication takes the id from the entity, so the id is set on it first.
                _lcApplication.LCApplication.LCApplicationId = CType(Request("id"), Integer)
                _lcApplication.DeleteLCApplication(trn)

                ' After the commit the form is cleared back to the new-entry state and the success
                ' message is shown.
                trn.Commit()
                MessageBox.Show("Record deleted successfully.")
                Clear()
            Catch ex As Exception
                If (trn.Connection IsNot Nothing) Then trn.Rollback()
                MessageBox.Show(ex.Message)
            Finally
                trn = Nothing
                dbHelper = Nothing
                cn.Close()
            End Try
        End Using

    End Sub
    ''' <summary>
    ''' Returns from the search list to the form. The radios stay disabled while an existing record
    ''' is open, which the visible id label indicates.
    ''' </summary>
    Protected Sub uxBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxBack.Click
        uxLCApplicationMV.SetActiveView(uxMainView)
        If (uxlLCApplicationId.Visible = True) Then
            DisableMenuRadio()
        Else
            EnableMenuRadio()
        End If


    End Sub
    ''' <summary>
    ''' Authorizes the loaded application without a transaction. It rejects the user who entered the
    ''' record and an expired application, then sets the pass flag and the authorizer.
    ''' </summary>
    Protected Sub uxPass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxPass.Click

        Dim enteredBy As Integer
        _lcApplication = New LCApplicationBLLC
        Try
            ' LoadLCApplication stored EnteredBy in ViewState. The same user cannot pass their own
            ' entry, and Exit Try jumps to Finally without saving.
            If (Not Me.ViewState("UserId") Is Nothing) Then
                enteredBy = Integer.Parse(ViewState("UserId"))
                If (enteredBy = SessionHelper.User.UserId) Then
                    MessageBox.Show("Self authorization is not allowed.")
                    Exit Try
                End If
            End If
            If (Not Me.ViewState("LcExpiryDate") Is Nothing) Then
                ' Here an expiry equal to the working date still passes, because the test is a
                ' strict <. Save and update require an expiry after the working date.
                If (DateTime.Parse(ViewState("LcExpiryDate")) < _workingDate) Then
                    MessageBox.Show("Validity period of Letter of Credit application is not valid.")
                    Exit Try
                End If
            End If
            ' Only these properties are assigned on the fresh entity before the parameterless
            ' UpdateLCApplication writes it.
            With _lcApplication.LCApplication

                .LCApplicationId = Integer.Parse(Request("id"))
                .PassFlag = True
                .AuthorizedBy = SessionHelper.User.UserId
                .LastModifyBy = SessionHelper.User.UserId
                .LastModifiedOn = Now
            End With
            _lcApplication.UpdateLCApplication()
            Clear()
            MessageBox.Show("Letter of credit application is authorized successfully.")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            _lcApplication = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Adds or updates a payment document. An "Index" entry in ViewState, set when a grid row is
    ''' selected, means the text replaces that row; otherwise a new row is appended. The grid is
    ''' then rebound from the ViewState table.
    ''' </summary>
    Protected Sub uxPayDocAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxPayDocAdd.Click

        Try

            If (Me.ViewState("Index") IsNot Nothing) Then
                UpdatePayDocRow(uxPayDocument.Text, ViewState("dtTempPayDoc"))
            Else
                AddPayDocRow(uxPayDocument.Text, ViewState("dtTempPayDoc"))
            End If

            If ViewState("dtTempPayDoc") IsNot Nothing Then

                uxPayDocGrid.DataSource = DirectCast(ViewState("dtTempPayDoc"), DataTable).DefaultView
                uxPayDocGrid.DataBind()

            End If
            ' The selected row's style changes only in edit mode, before PayDocClear removes the
            ' index and returns the button to "Add".
            If ViewState("Index") IsNot Nothing Then uxPayDocGrid.SelectedRow.Style.Add("Font-weight", "Regular")

            PayDocClear()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same add-or-update flow for enclosure documents, keyed by the "EnclosureIndex" entry in
    ''' ViewState.
    ''' </summary>
    Protected Sub uxEnclosureAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxEnclosureAdd.Click

        Try

            If (Me.ViewState("EnclosureIndex") IsNot Nothing) Then
                UpdateEnclosureDocRow(uxEnclosureDoc.Text, ViewState("dtTempEnclosureDoc"))
            Else
                AddEnclosureDocRow(uxEnclosureDoc.Text, ViewState("dtTempEnclosureDoc"))
            End If

            If ViewState("dtTempEnclosureDoc") IsNot Nothing Then
                uxEnclosureDocGrid.DataSource = DirectCast(ViewState("dtTempEnclosureDoc"), DataTable).DefaultView
                uxEnclosureDocGrid.DataBind()

            End If
            If ViewState("EnclosureIndex") IsNot Nothing Then uxEnclosureDocGrid.SelectedRow.Style.Add("Font-weight", "Regular")

            EnclosureDocClear()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Protected Sub uxEncReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxEncReset.Click
        EnclosureDocClear()
    End Sub
    Protected Sub uxPayReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxPayReset.Click
        PayDocClear()
    End Sub
    ''' <summary>
    ''' Cell 1 of each data row holds the delete link, which gets the same confirmation prompt as
    ''' the main Delete button.
    ''' </summary>
    Protected Sub uxPayDocGrid_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs) Handles uxPayDocGrid.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            MessageBox.AddDeleteConfirmation(CType(e.Row.Cells(1).Controls(0), LinkButton))
        End If
    End Sub
    ''' <summary>
    ''' The grid row index is used as the table row index. This holds because the grid is bound to
    ''' the table's unsorted DefaultView.
    ''' </summary>
    Protected Sub uxPayDocGrid_RowDeleting(ByVal sender As Object, ByVal e As GridViewDeleteEventArgs) Handles uxPayDocGrid.RowDeleting
        Try
            DeletePayDocRow(e.RowIndex)
            uxPayDocGrid.DataSource = DirectCast(ViewState("dtTempPayDoc"), DataTable).DefaultView
            uxPayDocGrid.DataBind()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected row into the input and switches the add button to "Update". Delete links
    ''' are disabled while editing, so the stored index keeps pointing at the same row until
    ''' PayDocClear re-enables them.
    ''' </summary>
    Protected Sub uxPayDocGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxPayDocGrid.SelectedIndexChanged
        Try
            With uxPayDocGrid.Rows(uxPayDocGrid.SelectedIndex)
                uxPayDocument.Text = .Cells(2).Text

                ViewState.Add("Index", uxPayDocGrid.SelectedIndex)
                uxPayDocAdd.Text = "Update"
                uxPayDocument.Focus()
            End With

            For Each r As GridViewRow In uxPayDocGrid.Rows
                r.Cells(1).Enabled = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Protected Sub uxEnclosureDocGrid_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs) Handles uxEnclosureDocGrid.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            MessageBox.AddDeleteConfirmation(CType(e.Row.Cells(1).Controls(0), LinkButton))
        End If
    End Sub
    Protected Sub uxEnclosureDocGrid_RowDeleting(ByVal sender As Object, ByVal e As GridViewDeleteEventArgs) Handles uxEnclosureDocGrid.RowDeleting
        Try

            DeleteEnclosureDocRow(e.RowIndex)
            uxEnclosureDocGrid.DataSource = DirectCast(ViewState("dtTempEnclosureDoc"), DataTable).DefaultView
            uxEnclosureDocGrid.DataBind()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Enclosure counterpart of the payment selection. It stores "EnclosureIndex" and disables the
    ''' delete links until EnclosureDocClear runs.
    ''' </summary>
    Protected Sub uxEnclosureDocGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxEnclosureDocGrid.SelectedIndexChanged
        Try
            With uxEnclosureDocGrid.Rows(uxEnclosureDocGrid.SelectedIndex)
                uxEnclosureDoc.Text = .Cells(2).Text
                ViewState.Add("EnclosureIndex", uxEnclosureDocGrid.SelectedIndex)
                uxEnclosureAdd.Text = "Update"
                uxEnclosureDoc.Focus()
            End With

            For Each r As GridViewRow In uxEnclosureDocGrid.Rows
                r.Cells(1).Enabled = False
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only warns; the chosen date stays in place, and save and update repeat the same check.
    ''' </summary>
    Protected Sub uxLCExpiryDate_DateSelected() Handles uxLCExpiryDate.DateSelected
        Try

            If (Not uxLCExpiryDate.Text.Equals(String.Empty)) Then
                If CType(uxLCExpiryDate.Text, Date) <= _workingDate Then
                    MessageBox.Show("Letter of credit validity date must be greater than the working date.")
                    uxLCExpiryDate.Focus()
                    Exit Sub
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes expiry as the server's current date plus the period in days, not the working
    ''' date. A period of 90 gives the day 90 days from today, written as dd-MMM-yyyy. Non-numeric
    ''' text shows a message and leaves expiry unchanged.
    ''' </summary>
    Protected Sub uxLCPeriod_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxLCPeriod.TextChanged
        Try

            uxLCExpiryDate.Text = DateTime.Now.AddDays(Integer.Parse(uxLCPeriod.Text)).ToString("dd-MMM-yyyy")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Ends any edit: empties the input, restores "Add", forgets the selected index and re-enables
    ''' every delete link.
    ''' </summary>
    Private Sub PayDocClear()
        PageHelper.ResetControls(eControlState.None, uxPayDocument)

        uxPayDocAdd.Text = "Add"
        ViewState.Remove("Index")
        uxPayDocument.Focus()

        For Each r As GridViewRow In uxPayDocGrid.Rows
            r.Cells(1).Enabled = True
        Next
    End Sub
    Private Sub EnclosureDocClear()
        PageHelper.ResetControls(eControlState.None, uxEnclosureDoc)

        uxEnclosureAdd.Text = "Add"
        ViewState.Remove("EnclosureIndex")
        uxEnclosureDoc.Focus()

        For Each r As GridViewRow In uxEnclosureDocGrid.Rows
            r.Cells(1).Enabled = True
        Next
    End Sub
    ''' <summary>
    ''' Binds a given table to the search grid, reports an empty result, and keeps the table in
    ''' ViewState under SearchDataTable.
    ''' </summary>
    Private Sub PopulateGridView(ByVal dt As DataTable)

        Try
            With uxLCApplicationGrid
                .DataSource = Nothing
                .DataBind()
                .DataSource = dt
                .DataBind()
                If .Rows.Count <= 0 Then
                    MessageBox.Show("Record does not exists.")
                End If

            End With
            ViewState.Add("SearchDataTable", dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the search list of applications with pass flag 0 for every account in the session, in
    ''' this page's import or export mode. Account ids are sent as XML: ids 5 and 9 give
    ''' &lt;Account&gt;&lt;AccountId AccId="5"&gt;&lt;/AccountId&gt;&lt;AccountId
    ''' AccId="9"&gt;&lt;/AccountId&gt;&lt;/Account&gt;.
    ''' </summary>
    Private Sub LoadSearchView()

        DisableMenuRadio()
        uxLCApplicationMV.SetActiveView(uxSearchView)
        Session.Remove("searchbox")
        Dim _ds As DataSet
        Dim _Import As Integer
        Dim _options As New AdDataAccessOptions
        Dim _prmList As New Dictionary(Of String, Object)
        Try
            If Not String.IsNullOrEmpty(Request("IsImport").ToString()) Then
                If Request("IsImport").ToString() = "1" Or Request("IsImport").ToString() = "True" Then

                    _Import = 1
                Else
                    _Import = 0
                End If
            End If
            Dim _accountList As DataSet = CType(Session("HelpDesk_AccountList"), DataSet)
            Dim _xmlString As New StringBuilder
            _xmlString.Append("<Account>")
            For Each row As DataRow In _accountList.Tables("Account").Rows
                _xmlString.AppendFormat("<AccountId AccId=""{0}""></AccountId>", row("AccountId"))
            Next
            _xmlString.Append("</Account>")
            _options.ConnectionInfo = New AdConnectionInfo(SessionHelper.BranchConnectionStringName)
            _options.StoredProcedureName = "Pr_SB_HD_GetLCApplication"

            _prmList.Add("@p_passFlag", 0)
            _prmList.Add("@p_xml", _xmlString.ToString())
            _prmList.Add("@p_IsImport", _Import)
            _options.StoredProcedureParamList = _prmList
            ' The paging handler calls this again after PageIndex changes, so each page change
            ' runs the procedure again.
            _ds = AdDataAccessComponent.Execute(_options)

            uxLCApplicationGrid.DataSource = _ds
            uxLCApplicationGrid.DataBind()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Fills the form from the stored application, its payment and enclosure documents and its
    ''' beneficiary bank fields. It also stores EnteredBy and expiry in ViewState for Pass. Any
    ''' failure shows the message and clears the form.
    ''' </summary>
    Private Sub LoadLCApplication(ByVal lcApplicationId As Integer)
        _lcApplication = New LCApplicationBLLC
        _lcPaymentDetail = New LCPaymentDetailBLLC
        _lcEnclosure = New LCEnclosureBLLC
        _lcAccountInfo = New LCAccountInfoBLLC
        Try

            _lcApplication.SearchLCApplication(lcApplicationId)
            With _lcApplication.LCApplication

                uxRefNumber.Text = .LCReferenceNo
                uxApplicantName.Text = .ApplicantName
                uxAppAddrLine1.Text = .ApplicantAddrLine1
                uxAppAddrLine2.Text = .ApplicantAddrLine2
                uxBeneficiaryName.Text = .BeneficiaryName
                uxBenAddrLine1.Text = .BeneficiaryAddrLine1
                uxBenAddrLine2.Text = .BeneficiaryAddrLine2
                ' Amounts pass through Val and the "##.#0" format, which gives two decimals, so
                ' 1234.5 shows as 1234.50.
                uxAmount.Text = Decimal.Parse(Val(.Amount).ToString("##.#0"))
                uxSpecification.Text = .Specification
                If (.UnitPrice.HasValue) Then
                    uxUnitPrice.Text = Decimal.Parse(Val(.UnitPrice).ToString("##.#0"))
                End If
                If (.Quantity.HasValue) Then
                    uxQuantity.Text = CType(.Quantity, Integer)
                End If
                ' Expiry is converted without a HasValue check, unlike the delivery and dispatch
                ' dates below.
                uxLCExpiryDate.Text = CType(.LCExpiryDate, Date)
                If (.DeliveryDate.HasValue) Then

                    uxDeliveryDate.Text = CType(.DeliveryDate, Date)
                Else
                    uxDeliveryDate.Text = String.Empty

                End If
                uxDispatchFor.Text = .DispatchFor
                If (.DispatchOn.HasValue) Then
                    uxDispatchOn.Text = CType(.DispatchOn, Date)
                Else
                    uxDispatchOn.Text = String.Empty
                End If
                uxConsignee.Text = .Consignee
                uxUltimateConsignee.Text = .UltimateConsignee
                If (.ConfirmationCharges.HasValue) Then
                    uxConfirmationCharges.Text = Decimal.Parse(Val(.ConfirmationCharges).ToString("##.#0"))
                End If
                uxRemarks.Text = .Remarks
                If (.LcTypeId.HasValue) Then
                    uxLCType.SelectedValue = .LcTypeId
                End If
                ' uxPass_Click reads these for the self-authorization and expiry checks.
                ViewState.Add("UserId", .EnteredBy)
                ViewState.Add("LcExpiryDate", .LCExpiryDate)
                ' Setting Text on the currency list selects the item whose value matches. The
                ' value column is CurrencyId, which is what save and update store.
                uxCurrency.Text = .CurrencyCode
                uxLCPeriod.Text = .LCPeriod
                uxLCDescription.Text = .LcDescription
                uxShipmentFrom.Text = .ShipmentFrom
                uxShipmentTo.Text = .ShipmentTo
                ' In VB a string compared with Nothing is compared as an empty string, so these
                ' tests pass whenever the text is non-empty.
                If (.LastShipmentDate.ToString() <> Nothing) Then
                    uxLastShipmentDate.Text = CType(.LastShipmentDate, Date)
                End If
                If (.NewShipmentPeriod.ToString() <> Nothing) Then
                    uxNewShipmentPeriod.Text = CType(.NewShipmentPeriod, Integer)
                End If

                If (.NewPlaceOfLoading.ToString() <> Nothing) Then
                    uxNewPlaceofLoading.Text = .NewPlaceOfLoading
                End If
                If (.NewPlaceOfDischarge <> Nothing) Then
                    uxNewPlaceofDischarge.Text = .NewPlaceOfDischarge
                End If
                If (.PrincipleAccountNo <> Nothing) Then
                    uxPrincipleAccountNo.Text = .PrincipleAccountNo
                End If
                If (.FeeAccountNo <> Nothing) Then
                    uxFeeAccountNo.Text = .FeeAccountNo
                End If

                uxGoods.Text = .GoodsDescription
                uxBeneficiaryBankName.Text = .BeneficiaryBankName
                uxBeneficiaryBankAddress.Text = .BeneficiaryBankAddress
                ' One radio of each pair is checked from the stored flags; save maps Perm back to
                ' 1.
                If (.IsPartShipments = True) Then
                    uxPartshipmentPerm.Checked = True
                Else
                    uxPartshipmentNonPerm.Checked = True
                End If

                If (.IsTransshipment = True) Then
                    uxTransshipmentPerm.Checked = True
                Else
                    uxTransshipmentNonPerm.Checked = True
                End If
                ' A box is checked when the stored terms contain its three-character prefix, or
                ' its full text for Others. Contains is a substring test, so the commas play no
                ' part in the match. With empty terms the boxes keep their current state.
                If Not String.IsNullOrEmpty(.ShipmentTerms) Then
                    If (.ShipmentTerms.Contains(uxEXWChk.Text.Remove(3))) Then
                        uxEXWChk.Checked = True
                    Else
                        uxEXWChk.Checked = False
                    End If
                    If (.ShipmentTerms.Contains(uxCFRChk.Text.Remove(3))) Then
                        uxCFRChk.Checked = True
                    Else
                        uxCFRChk.Checked = False
                    End If


                    If (.ShipmentTerms.Contains(uxCIPChk.Text.Remove(3))) Then
                        uxCIPChk.Checked = True
                    Else
                        uxCIPChk.Checked = False
                    End If


                    If (.ShipmentTerms.Contains(uxFCAChk.Text.Remove(3))) Then
                        uxFCAChk.Checked = True
                    Else
                        uxFCAChk.Checked = False
                    End If
                    If (.ShipmentTerms.Contains(uxCIFChk.Text.Remove(3))) Then
                        uxCIFChk.Checked = True
                    Else
                        uxCIFChk.Checked = False
                    End If

                    If (.ShipmentTerms.Contains(uxFOBChk.Text.Remove(3))) Then
                        uxFOBChk.Checked = True
                    Else
                        uxFOBChk.Checked = False
                    End If

                    If (.ShipmentTerms.Contains(uxCPTChk.Text.Remove(3))) Then
                        uxCPTChk.Checked = True
                    Else
                        uxCPTChk.Checked = False
                    End If

                    If (.ShipmentTerms.Contains(uxOthersChk.Text)) Then
                        uxOthersChk.Checked = True
                    Else
                        uxOthersChk.Checked = False
                    End If

                End If

            End With


            '==================Account Info ========================

            Dim lstAcInfo As List(Of hd_lc_AccountInfo) = _lcAccountInfo.SearchLCAccountInfo(lcApplicationId)
            If lstAcInfo.Count > 0 Then
            End If
            Dim i As Integer
            '==================End Account Info ========================

            '==================Payment Document ========================
            Dim lstPayDoc As List(Of hd_lc_PaymentDetail) = _lcPaymentDetail.SearchLCPaymentDetail(lcApplicationId)
            ' Rows are appended to the ViewState table that InitialiseDataTable created before
            ' this call, then the grid is bound to it.
            If lstPayDoc.Count > 0 Then
                For i = 0 To lstPayDoc.Count - 1
                    AddPayDocRow(lstPayDoc(i).PaymentDoc, ViewState("dtTempPayDoc"))
                Next
                uxPayDocGrid.DataSource = DirectCast(ViewState("dtTempPayDoc"), DataTable).DefaultView
                uxPayDocGrid.DataBind()
            End If
            '==================End Payment Document ========================

            '==================Enclosure Document ========================
            Dim lstEnclosureDoc As List(Of hd_lc_Enclosure) = _lcEnclosure.SearchLCEnclosure(lcApplicationId)
            If lstEnclosureDoc.Count > 0 Then
                For i = 0 To lstEnclosureDoc.Count - 1
                    AddEnclosureDocRow(lstEnclosureDoc(i).EnclosureDoc, ViewState("dtTempEnclosureDoc"))
                Next
                uxEnclosureDocGrid.DataSource = DirectCast(ViewState("dtTempEnclosureDoc"), DataTable).DefaultView
                uxEnclosureDocGrid.DataBind()
            End If

            ' Beneficiary branch and account number are read by a separate query, mirroring
            ' SaveBeneficiary. The id is an Integer, so only a number is formatted into the SQL.
            ' Row 0 is read directly, so a missing row throws and the Catch clears the form.
            Dim _option As New AdDataAccessOptions
            Dim _query As New StringBuilder


            _query.AppendFormat(String.Format("select BeneficiaryBranchName,BeneficiaryAccountNo,LCApplicationId from hd_lc_application WHERE LCApplicationId={0}", lcApplicationId))
            With _option
                .Query = _query.ToString()
                .ConnectionInfo = New AdConnectionInfo(SessionHelper.BranchConnectionStringName)
            End With
            Dim _ds As DataSet
            _ds = AdDataAccessComponent.Select(_option)
            uxBeneficiaryBranchName.Text = _ds.Tables(0).Rows(0)("BeneficiaryBranchName").ToString()
            uxBeneficiaryAccountNo.Text = _ds.Tables(0).Rows(0)("BeneficiaryAccountNo").ToString()

            '==================End Enclosure Document ========================

            uxLCApplicationNo.Text = Request("id")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Clear()
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Binds the account dropdown to the Account table of the dataset held in the session.
    ''' </summary>
    Private Sub GetAccountsByClientId()
        uxAccountNumber.DataSource = CType(Session("HelpDesk_AccountList"), DataSet).Tables("Account")
        uxAccountNumber.DataBind()
    End Sub


    ''' <summary>
    ''' Builds a table with a single string column, PayDocument. The add, update and save code and
    ''' the grid's third cell all rely on this name and layout.
    ''' </summary>
    Private Function PayDocDataTable() As DataTable
        Dim dt As New DataTable
        Dim dcDocument As DataColumn

        dcDocument = New DataColumn


        dcDocument.DataType = Type.GetType("System.String")
        dcDocument.ColumnName = "PayDocument"


        dt.Columns.Add(dcDocument)
        Return dt
    End Function
    ''' <summary>
    ''' Does nothing when the table is Nothing, for example after Clear has removed the ViewState
    ''' entry.
    ''' </summary>
    Private Sub AddPayDocRow(ByVal payDocument As String, ByVal dtTemp As DataTable)
        If Not dtTemp Is Nothing Then

            If dtTemp.Columns.Count = 0 Then
                dtTemp.Columns.Add()
            End If
            Dim dr As DataRow = dtTemp.NewRow

            dr("PayDocument") = payDocument

            dtTemp.Rows.Add(dr)
        End If

    End Sub
    ''' <summary>
    ''' Replaces the text of the row at the index remembered by the grid selection. AcceptChanges
    ''' marks the edit as unchanged, and the table is written back to ViewState.
    ''' </summary>
    Private Sub UpdatePayDocRow(ByVal payDocument As String, ByVal dtTemp As DataTable)
        With dtTemp
            .Rows(Integer.Parse(ViewState("Index")))("PayDocument") = payDocument
        End With
        dtTemp.AcceptChanges()
        ViewState("dtTempPayDoc") = dtTemp
    End Sub
    ''' <summary>
    ''' The index arrives as a string and is converted with CInt; an empty table is left alone.
    ''' </summary>
    Public Sub DeletePayDocRow(ByVal Index As String)

        Dim dtTemp As DataTable = DirectCast(ViewState("dtTempPayDoc"), DataTable)
        If dtTemp IsNot Nothing AndAlso dtTemp.Rows.Count > 0 Then
            dtTemp.Rows.RemoveAt(CInt(Index))

        End If
        ViewState("dtTempPayDoc") = dtTemp
    End Sub


    ''' <summary>
    ''' Enclosure counterpart of PayDocDataTable, with the single column EnclosureDoc.
    ''' </summary>
    Private Function EnclosureDocDataTable() As DataTable
        Dim dt As New DataTable
        Dim dcDocument As DataColumn

        dcDocument = New DataColumn


        dcDocument.DataType = Type.GetType("System.String")
        dcDocument.ColumnName = "EnclosureDoc"

        dt.Columns.Add(dcDocument)

        Return dt
    End Function

    ''' <summary>
    ''' Enclosure counterpart of AddPayDocRow; a Nothing table is ignored.
    ''' </summary>
    Private Sub AddEnclosureDocRow(ByVal enclosureDoc As String, ByVal dtTemp As DataTable)
        If Not dtTemp Is Nothing Then


            Dim dr As DataRow = dtTemp.NewRow
            dr("EnclosureDoc") = enclosureDoc

            dtTemp.Rows.Add(dr)
        End If

    End Sub
    ''' <summary>
    ''' Replaces the enclosure row at the stored EnclosureIndex, then writes the table back to
    ''' ViewState.
    ''' </summary>
    Private Sub UpdateEnclosureDocRow(ByVal enclosureDoc As String, ByVal dtTemp As DataTable)
        With dtTemp
            .Rows(Integer.Parse(ViewState("EnclosureIndex")))("EnclosureDoc") = enclosureDoc
        End With
        dtTemp.AcceptChanges()
        ViewState("dtTempEnclosureDoc") = dtTemp
    End Sub
    ''' <summary>
    ''' Removes the enclosure row at the given index from the ViewState table.
    ''' </summary>
    Public Sub DeleteEnclosureDocRow(ByVal Index As String)

        Dim dtTemp As DataTable = DirectCast(ViewState("dtTempEnclosureDoc"), DataTable)
        If dtTemp IsNot Nothing AndAlso dtTemp.Rows.Count > 0 Then
            dtTemp.Rows.RemoveAt(CInt(Index))

        End If
        ViewState("dtTempEnclosureDoc") = dtTemp
    End Sub


    ''' <summary>
    ''' Fills applicant name and address from the second table of the session account list, using
    ''' the row whose AccountId matches the selected value. If several rows match, the last one
    ''' wins.
    ''' </summary>
    Protected Sub uxAccountNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxAccountNumber.SelectedIndexChanged

        Try
            Dim _accountList As DataSet = CType(Session("HelpDesk_AccountList"), DataSet)
            For Each row As System.Data.DataRow In _accountList.Tables(1).Rows
                If row("AccountId") = uxAccountNumber.SelectedValue Then
                    uxApplicantName.Text = CType(row("CustomerName"), String)
                    uxAppAddrLine1.Text = CType(row("Address"), String)
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Loads only the four listed types. A null dataset shows a configuration message instead of
    ''' binding.
    ''' </summary>
    Private Sub BindLcType()
        Try
            Dim _dtLcType As DataSet = AdDataAccessComponent.Select("SELECT LcTypeId,TypeName FROM LcType WHERE LcTypeId IN(3,6,7,8)", SessionHelper.BranchConnectionStringName)

            If Not _dtLcType Is Nothing Then
                uxLCType.DataSource = _dtLcType
                uxLCType.DataBind()
            Else
                MessageBox.Show("LcType Is not configured.")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Display text is CurrencyCode and value is CurrencyId. An empty result leaves the list
    ''' unbound.
    ''' </summary>
    Private Sub BindCurrency()
        Try
            Dim _Currency As DataSet
            Dim _requestClient As New MelleLio.WsHelpDesk.Proxy.RequestClient
            _Currency = _requestClient.BindCurrency()
            If _Currency.Tables.Count > 0 Then
                If _Currency.Tables(0).Rows.Count > 0 Then
                    uxCurrency.DataSource = _Currency.Tables(0)
                    uxCurrency.DataTextField = "CurrencyCode"
                    uxCurrency.DataValueField = "CurrencyId"
                    uxCurrency.DataBind()
                End If
            End If
            _requestClient.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Sets the last shipment date to the server's current date plus the period in days, like the
    ''' expiry date. Bad text shows a message.
    ''' </summary>
    Protected Sub uxNewShipmentPeriod_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxNewShipmentPeriod.TextChanged
        Try
            uxLastShipmentDate.Text = DateTime.Now.AddDays(Integer.Parse(uxNewShipmentPeriod.Text)).ToString("dd-MMM-yyyy")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Paging reruns the search procedure rather than reusing a stored result.
    ''' </summary>
    Protected Sub uxLCApplicationGrid_PageIndexChanging(ByVal sender As Object, ByVal e As GridViewPageEventArgs) Handles uxLCApplicationGrid.PageIndexChanging
        uxLCApplicationGrid.PageIndex = e.NewPageIndex
        LoadSearchView()
    End Sub


    ''' <summary>
    ''' Each radio redirects: LC reloads this page in import mode, while SG and BG go to their own
    ''' pages.
    ''' </summary>
    Protected Sub uxLC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxLC.CheckedChanged
        Response.Redirect("~/LCApplication.aspx?Isimport=1")
    End Sub

    Protected Sub uxSG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxSG.CheckedChanged
        Response.Redirect("~/SG/SGApplication.aspx?")
    End Sub

    Protected Sub uxBG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBG.CheckedChanged
        Response.Redirect("~/BG/BGApplication.aspx?")
    End Sub
    ''' <summary>
    ''' The type-switch radios are enabled only for a new entry and disabled while a record or the
    ''' search list is shown.
    ''' </summary>
    Protected Sub EnableMenuRadio()
        uxLC.Enabled = True
        uxSG.Enabled = True
        uxBG.Enabled = True

    End Sub
    Protected Sub DisableMenuRadio()
        uxLC.Enabled = False
        uxSG.Enabled = False
        uxBG.Enabled = False
    End Sub
    ''' <summary>
    ''' Writes the beneficiary branch and account number with a direct UPDATE on the caller's
    ''' transaction. Nothing becomes an empty string and each single quote is doubled, so a text
    ''' like a'b is stored as a'b. The id is an Integer.
    ''' </summary>
    Private Sub SaveBeneficiary(ByVal BeneficiaryBranchName As String, ByVal BeneficiaryAccountNo As String, ByVal lcApplicationId As Integer, ByVal transaction As System.Data.Common.DbTransaction)
        Dim _dac As New AdDataAccessOptions
        Dim _sql As New StringBuilder
        _sql.Append(String.Format("UPDATE hd_lc_application SET BeneficiaryBranchName='{0}' , BeneficiaryAccountNo='{1}' WHERE LCApplicationId={2}", If(BeneficiaryBranchName, String.Empty).Replace("'", "''"), If(BeneficiaryAccountNo, String.Empty).Replace("'", "''"), lcApplicationId))

        With _dac
            .Query = _sql.ToString()

            .ConnectionInfo = New AdConnectionInfo(SessionHelper.BranchConnectionStringName)
            .Transaction = transaction

        End With
        AdDataAccessComponent.ExecuteNonQuery(_dac)
    End Sub

End Class
