' STAND-IN for MelleLio.WsHelpDesk.Proxy.RequestClient, the client of the bank's help-desk web service,
' which can't be had here. This replacement answers from the database that the connection string
' "WsHelpDesk" names: the working date and the currencies kept in the tables that stubs/helpdesk.sql
' creates and fills.
Imports Pelravia.Practices.EnterpriseLibrary.Data

Namespace MelleLio.WsHelpDesk.Proxy

    Public Class RequestClient

        Private Const ServiceConnectionStringName As String = "WsHelpDesk"

        ' The bank's working date, in column WorkingDate.
        Public Function GetWorkingDate() As DataSet
            Return AdDataAccessComponent.Select("SELECT WorkingDate FROM hd_WorkingDate", ServiceConnectionStringName)
        End Function

        ' The currencies, in columns CurrencyId and CurrencyCode.
        Public Function BindCurrency() As DataSet
            Return AdDataAccessComponent.Select("SELECT CurrencyId, CurrencyCode FROM hd_Currency ORDER BY CurrencyCode", ServiceConnectionStringName)
        End Function

        ' Each call opens and closes its own connection: there is no channel left to close.
        Public Sub Close()
        End Sub

    End Class

End Namespace
