Imports Pelravia.Bank.Model
Imports Pelravia.Practices.EnterpriseLibrary.Data

Namespace Pelravia.Bank.BusinessLogicLayer

    ''' <summary>
    ''' Account rows of an application, kept in hd_lc_AccountInfo column AccountId; the Save
    ''' overload without lastModifyBy stores NULL there.
    ''' </summary>
    Public Class LCAccountInfoBLLC

        Public Shared Sub SaveLCAccountInfo(ByVal lcApplicationId As Integer, ByVal accountId As Integer, ByVal enteredBy As Integer, ByVal transaction As DbTransaction)
            SaveLCAccountInfo(lcApplicationId, accountId, enteredBy, Nothing, transaction)
        End Sub

        Public Shared Sub SaveLCAccountInfo(ByVal lcApplicationId As Integer, ByVal accountId As Integer, ByVal enteredBy As Integer, ByVal lastModifyBy As Integer?, ByVal transaction As DbTransaction)
            LCRecords.Save("hd_lc_AccountInfo", "AccountId", lcApplicationId, accountId, enteredBy, lastModifyBy, transaction)
        End Sub

        ''' <summary>
        ''' An instance method though it uses no instance state, so callers need an
        ''' LCAccountInfoBLLC object.
        ''' </summary>
        Public Sub DeleteLCAccountInfo(ByVal lcApplicationId As Integer, ByVal transaction As DbTransaction)
            LCRecords.Delete("hd_lc_AccountInfo", lcApplicationId, transaction)
        End Sub

        Public Function SearchLCAccountInfo(ByVal lcApplicationId As Integer) As List(Of hd_lc_AccountInfo)
            ' Only AccountId is read back, ordered by LCAccountInfoId, the name Search derives
            ' from hd_lc_AccountInfo.
            Return (From row In LCRecords.Search("hd_lc_AccountInfo", "AccountId", lcApplicationId)
                    Select New hd_lc_AccountInfo With {.AccountId = CInt(row("AccountId"))}).ToList()
        End Function

    End Class

    ''' <summary>
    ''' Payment documents of an application in hd_lc_PaymentDetail column PaymentDoc, one row per
    ''' document.
    ''' </summary>
    Public Class LCPaymentDetailBLLC

        Public Shared Sub SaveLCPaymentDetail(ByVal lcApplicationId As Integer, ByVal paymentDoc As String, ByVal enteredBy As Integer, ByVal transaction As DbTransaction)
            SaveLCPaymentDetail(lcApplicationId, paymentDoc, enteredBy, Nothing, transaction)
        End Sub

        Public Shared Sub SaveLCPaymentDetail(ByVal lcApplicationId As Integer, ByVal paymentDoc As String, ByVal enteredBy As Integer, ByVal lastModifyBy As Integer?, ByVal transaction As DbTransaction)
            LCRecords.Save("hd_lc_PaymentDetail", "PaymentDoc", lcApplicationId, paymentDoc, enteredBy, lastModifyBy, transaction)
        End Sub

        Public Sub DeleteLCPaymentDetail(ByVal lcApplicationId As Integer, ByVal transaction As DbTransaction)
            ' Removes every payment row of the application at once, not a single document.
            LCRecords.Delete("hd_lc_PaymentDetail", lcApplicationId, transaction)
        End Sub

        Public Function SearchLCPaymentDetail(ByVal lcApplicationId As Integer) As List(Of hd_lc_PaymentDetail)
            Return (From row In LCRecords.Search("hd_lc_PaymentDetail", "PaymentDoc", lcApplicationId)
                    Select New hd_lc_PaymentDetail With {.PaymentDoc = row("PaymentDoc").ToString()}).ToList()
        End Function

    End Class

    ''' <summary>
    ''' Enclosure documents in hd_lc_Enclosure column EnclosureDoc; its methods only name the table
    ''' and column and leave the SQL to LCRecords.
    ''' </summary>
    Public Class LCEnclosureBLLC

        Public Shared Sub SaveLCEnclosure(ByVal lcApplicationId As Integer, ByVal enclosureDoc As String, ByVal enteredBy As Integer, ByVal transaction As DbTransaction)
            SaveLCEnclosure(lcApplicationId, enclosureDoc, enteredBy, Nothing, transaction)
        End Sub

        Public Shared Sub SaveLCEnclosure(ByVal lcApplicationId As Integer, ByVal enclosureDoc As String, ByVal enteredBy As Integer, ByVal lastModifyBy As Integer?, ByVal transaction As DbTransaction)
            LCRecords.Save("hd_lc_Enclosure", "EnclosureDoc", lcApplicationId, enclosureDoc, enteredBy, lastModifyBy, transaction)
        End Sub

        Public Sub DeleteLCEnclosure(ByVal lcApplicationId As Integer, ByVal transaction As DbTransaction)
            LCRecords.Delete("hd_lc_Enclosure", lcApplicationId, transaction)
        End Sub

        Public Function SearchLCEnclosure(ByVal lcApplicationId As Integer) As List(Of hd_lc_Enclosure)
            ' ToString turns a NULL EnclosureDoc into an empty string.
            Return (From row In LCRecords.Search("hd_lc_Enclosure", "EnclosureDoc", lcApplicationId)
                    Select New hd_lc_Enclosure With {.EnclosureDoc = row("EnclosureDoc").ToString()}).ToList()
        End Function

    End Class

    ' The records kept per application (account, payment and enclosure documents): one value each, in entry order.
    Friend Module LCRecords

        ''' <summary>
        ''' Table and column names go into the SQL text and the values go as parameters; e.g.
        ''' hd_lc_Enclosure and EnclosureDoc give INSERT INTO hd_lc_Enclosure (LCApplicationId,
        ''' EnclosureDoc, EnteredBy, LastModifyBy).
        ''' </summary>
        Public Sub Save(ByVal table As String, ByVal column As String, ByVal lcApplicationId As Integer, ByVal value As Object,
                        ByVal enteredBy As Integer, ByVal lastModifyBy As Integer?, ByVal transaction As DbTransaction)
            ' Every save adds a row; nothing checks for an existing one, so saving one value twice
            ' stores two rows.
            AdDataAccessComponent.ExecuteNonQuery(New AdDataAccessOptions With {.Transaction = transaction,
                .Query = String.Format("INSERT INTO {0} (LCApplicationId, {1}, EnteredBy, LastModifyBy) VALUES (@LCApplicationId, @Value, @EnteredBy, @LastModifyBy)", table, column),
                .StoredProcedureParamList = New Dictionary(Of String, Object) From {
                    {"@LCApplicationId", lcApplicationId}, {"@Value", value}, {"@EnteredBy", enteredBy}, {"@LastModifyBy", lastModifyBy}}})
        End Sub

        Public Sub Delete(ByVal table As String, ByVal lcApplicationId As Integer, ByVal transaction As DbTransaction)
            ' Rows of the application in the given table go, whatever their value; zero matches is
            ' not an error.
            AdDataAccessComponent.ExecuteNonQuery(New AdDataAccessOptions With {.Transaction = transaction,
                .Query = String.Format("DELETE FROM {0} WHERE LCApplicationId = @LCApplicationId", table),
                .StoredProcedureParamList = New Dictionary(Of String, Object) From {{"@LCApplicationId", lcApplicationId}}})
        End Sub

        ''' <summary>
        ''' The ordering column comes from the table name: hd_lc_PaymentDetail becomes
        ''' LCPaymentDetailId, so each table needs an id column named so.
        ''' </summary>
        Public Function Search(ByVal table As String, ByVal column As String, ByVal lcApplicationId As Integer) As IEnumerable(Of DataRow)
            ' The rows are loaded before this returns; only the Cast over them is lazy.
            Return AdDataAccessComponent.Select(New AdDataAccessOptions With {
                .Query = String.Format("SELECT {1} FROM {0} WHERE LCApplicationId = @LCApplicationId ORDER BY {2}Id", table, column, table.Replace("hd_lc_", "LC")),
                .StoredProcedureParamList = New Dictionary(Of String, Object) From {{"@LCApplicationId", lcApplicationId}}}).Tables(0).Rows.Cast(Of DataRow)()
        End Function

    End Module

End Namespace
