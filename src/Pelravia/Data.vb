Namespace Pelravia.Practices.EnterpriseLibrary.Data

    ''' <summary>
    ''' Shared by all requests; Run reads it only when the options carry neither Transaction nor
    ''' ConnectionInfo.
    ''' </summary>
    Public NotInheritable Class ConfigManager
        ' The connection string that data access uses when a call names neither a transaction nor a connection.
        Public Shared Property ConnectionStringName As String
    End Class

    Public Class Database

        Private ReadOnly _settings As ConnectionStringSettings

        Public Sub New(ByVal connectionStringName As String)
            ' An unknown name yields Nothing here, so the failure shows only when CreateConnection
            ' reads the settings.
            _settings = ConfigurationManager.ConnectionStrings(connectionStringName)
        End Sub

        Public Function CreateConnection() As DbConnection
            ' The factory is chosen by the entry's ProviderName; the connection is returned closed
            ' and Run opens it.
            Dim connection As DbConnection = DbProviderFactories.GetFactory(_settings.ProviderName).CreateConnection()
            connection.ConnectionString = _settings.ConnectionString
            Return connection
        End Function

    End Class

    Public Class AdConnectionInfo

        Public Sub New(ByVal connectionStringName As String)
            Me.ConnectionStringName = connectionStringName
        End Sub

        Public ReadOnly Property ConnectionStringName As String

    End Class

    ''' <summary>
    ''' One call's request: Run takes StoredProcedureName when it is not empty and Query otherwise,
    ''' and a set Transaction outranks ConnectionInfo.
    ''' </summary>
    Public Class AdDataAccessOptions
        Public Property Query As String
        Public Property StoredProcedureName As String
        ' The stored procedure's parameters, or the query's, by name ("@name").
        Public Property StoredProcedureParamList As Dictionary(Of String, Object)
        Public Property Transaction As DbTransaction
        Public Property ConnectionInfo As AdConnectionInfo
    End Class

    ''' <summary>
    ''' Every public method goes through Run, passing it the step that executes the prepared
    ''' command.
    ''' </summary>
    Public NotInheritable Class AdDataAccessComponent

        Public Shared Function [Select](ByVal query As String, ByVal connectionStringName As String) As DataSet
            Return [Select](New AdDataAccessOptions With {.Query = query, .ConnectionInfo = New AdConnectionInfo(connectionStringName)})
        End Function

        Public Shared Function [Select](ByVal options As AdDataAccessOptions) As DataSet
            ' Each result set becomes one table of the DataSet, in order, so the first result set
            ' is Tables(0).
            Return Run(options, Function(command) Fill(command))
        End Function

        Public Shared Function ExecuteNonQuery(ByVal options As AdDataAccessOptions) As Integer
            Return Run(options, Function(command) command.ExecuteNonQuery())
        End Function

        ' Runs the stored procedure and writes each output parameter's value back into the parameter list.
        Public Shared Function Execute(ByVal options As AdDataAccessOptions) As DataSet
            Return Run(options,
                Function(command)
                    Dim result As DataSet = Fill(command)
                    ' Parameters are read only after Fill has consumed the results; a named
                    ' procedure needs a list that is not Nothing, since AddProcedureParameters
                    ' reads it.
                    For Each parameter As DbParameter In command.Parameters
                        If parameter.Direction <> ParameterDirection.Input Then
                            ' The keys are the '@' names AddProcedureParameters used, so the
                            ' caller's dictionary receives Output and InputOutput values under its
                            ' own keys; NULL becomes Nothing.
                            options.StoredProcedureParamList(parameter.ParameterName) = If(IsDBNull(parameter.Value), Nothing, parameter.Value)
                        End If
                    Next
                    Return result
                End Function)
        End Function

        ' A given transaction is used with its own connection; else the named connection is opened and closed.
        Private Shared Function Run(Of T)(ByVal options As AdDataAccessOptions, ByVal work As Func(Of DbCommand, T)) As T
            Dim connection As DbConnection
            If options.Transaction IsNot Nothing Then
                connection = options.Transaction.Connection
            Else
                ' With ConnectionInfo Nothing the name in ConfigManager.ConnectionStringName is
                ' used; the new connection belongs to this call alone.
                connection = New Database(If(options.ConnectionInfo, New AdConnectionInfo(ConfigManager.ConnectionStringName)).ConnectionStringName).CreateConnection()
                connection.Open()
            End If
            Try
                ' The command is disposed when work returns, so work must return a finished
                ' result, such as a DataSet or a count.
                Using command As DbCommand = connection.CreateCommand()
                    command.Transaction = options.Transaction
                    ' A procedure name wins over Query; query parameters are added just as the
                    ' dictionary holds them, names included.
                    If String.IsNullOrEmpty(options.StoredProcedureName) Then
                        command.CommandText = options.Query
                        If options.StoredProcedureParamList IsNot Nothing Then
                            For Each parameter As KeyValuePair(Of String, Object) In options.StoredProcedureParamList
                                AddParameter(command, parameter.Key, parameter.Value)
                            Next
                        End If
                    Else
                        command.CommandText = options.StoredProcedureName
                        command.CommandType = CommandType.StoredProcedure
                        AddProcedureParameters(command, options.StoredProcedureParamList)
                    End If
                    Return work(command)
                End Using
            Finally
                ' A caller's transaction keeps its connection open for its further commands and
                ' its commit or rollback; only a connection opened here is closed, even if work
                ' throws.
                If options.Transaction Is Nothing Then connection.Close()
            End Try
        End Function

        ' Every parameter the procedure declares is sent, in its direction, NULL where the list has no value;
        ' a text value for a date parameter is read as a date.
        Private Shared Sub AddProcedureParameters(ByVal command As DbCommand, ByVal parameterList As Dictionary(Of String, Object))
            Dim declared As DataTable
            Using lookup As DbCommand = command.Connection.CreateCommand()
                lookup.Transaction = command.Transaction
                ' DATABASE() limits the search to the connection's current schema; rows without a
                ' PARAMETER_MODE are dropped, and the rest come in declaration order.
                lookup.CommandText = "SELECT PARAMETER_NAME, PARAMETER_MODE, DATA_TYPE FROM information_schema.PARAMETERS " &
                    "WHERE SPECIFIC_SCHEMA = DATABASE() AND SPECIFIC_NAME = @name AND PARAMETER_MODE IS NOT NULL ORDER BY ORDINAL_POSITION"
                AddParameter(lookup, "@name", command.CommandText)
                declared = Fill(lookup).Tables(0)
            End Using
            For Each row As DataRow In declared.Rows
                Dim name As String = "@" & row("PARAMETER_NAME").ToString()
                Dim value As Object = Nothing
                ' A declared parameter missing from the list keeps value Nothing and is sent as
                ' NULL; keys the procedure does not declare are ignored.
                parameterList.TryGetValue(name, value)
                ' Contains matches any type name holding 'date', such as date and datetime; CDate
                ' parses the text with the current culture and throws on text that is not a date.
                If TypeOf value Is String AndAlso row("DATA_TYPE").ToString().Contains("date") Then value = CDate(value)
                Dim parameter As DbParameter = AddParameter(command, name, value)
                Select Case row("PARAMETER_MODE").ToString()
                    Case "OUT" : parameter.Direction = ParameterDirection.Output
                    Case "INOUT" : parameter.Direction = ParameterDirection.InputOutput
                End Select
            Next
        End Sub

        Private Shared Function AddParameter(ByVal command As DbCommand, ByVal name As String, ByVal value As Object) As DbParameter
            Dim parameter As DbParameter = command.CreateParameter()
            parameter.ParameterName = name
            ' A Nullable argument without a value arrives boxed as Nothing and is sent as
            ' DBNull.Value, that is, NULL.
            parameter.Value = If(value, DBNull.Value)
            command.Parameters.Add(parameter)
            Return parameter
        End Function

        ''' <summary>
        ''' Fill leaves an already open connection open, as Run needs for the commands after it.
        ''' </summary>
        Private Shared Function Fill(ByVal command As DbCommand) As DataSet
            Dim result As New DataSet
            Using adapter As DbDataAdapter = DbProviderFactories.GetFactory(command.Connection).CreateDataAdapter()
                adapter.SelectCommand = command
                adapter.Fill(result)
            End Using
            Return result
        End Function

    End Class

End Namespace
