' Stand-in for the ERP's LogicADONET library: the database class behind DbLogicDb, on any
' ADO.NET provider registered under the connection string's providerName (here Mono.Data.Sqlite).
Namespace LogicADONET
    Public Class ClsLogicDb
        Private VarFactory As DbProviderFactory
        Private VarConnection As DbConnection
        Private VarTransaction As DbTransaction
        Private VarTableName As String
        Private VarFieldValues As New Dictionary(Of String, Object)

        Public ReadOnly Property Parse As New ClsParse

        Public Sub New(ByVal paraConnectionString As String, ByVal paraProviderName As String)
            VarFactory = DbProviderFactories.GetFactory(paraProviderName)
            VarConnection = VarFactory.CreateConnection()
            VarConnection.ConnectionString = paraConnectionString
            VarConnection.Open()
        End Sub

        Private Function NewCommand(ByVal paraSql As String) As DbCommand
            Dim VarCommand As DbCommand = VarConnection.CreateCommand()
            VarCommand.CommandText = paraSql
            VarCommand.Transaction = VarTransaction
            Return VarCommand
        End Function

        Public Function ExecuteQuery(ByVal paraSql As String) As DataTable
            Dim VarTable As New DataTable
            Dim VarAdapter As DbDataAdapter = VarFactory.CreateDataAdapter()
            VarAdapter.SelectCommand = NewCommand(paraSql)
            VarAdapter.Fill(VarTable)
            Return VarTable
        End Function

        Public Function ExecuteScaler(ByVal paraSql As String) As Object
            Return NewCommand(paraSql).ExecuteScalar()
        End Function

        Public Sub BeginTransaction()
            VarTransaction = VarConnection.BeginTransaction()
        End Sub

        Public Sub CommitTransaction()
            VarTransaction.Commit()
            VarTransaction = Nothing
        End Sub

        Public Sub RollBackTransaction()
            VarTransaction.Rollback()
            VarTransaction = Nothing
        End Sub

        ''' <summary>Starts a new row for paraTableName; SetFieldValue fills it and Update inserts it.</summary>
        Public Sub InsertRecord(ByVal paraTableName As String)
            VarTableName = paraTableName
            VarFieldValues.Clear()
        End Sub

        Public Sub SetFieldValue(ByVal paraFieldName As String, ByVal paraValue As Object)
            VarFieldValues(paraFieldName) = paraValue
        End Sub

        ''' <summary>Inserts the row built so far and hands back its new key in paraNewCode.</summary>
        Public Sub Update(Optional ByRef paraNewCode As Integer = 0)
            Dim VarCommand As DbCommand = NewCommand("INSERT INTO " & VarTableName & " (" & String.Join(",", VarFieldValues.Keys) & ") VALUES (@" & String.Join(",@", VarFieldValues.Keys) & ")")
            For Each VarField As KeyValuePair(Of String, Object) In VarFieldValues
                Dim VarParameter As DbParameter = VarCommand.CreateParameter()
                VarParameter.ParameterName = "@" & VarField.Key
                VarParameter.Value = If(VarField.Value, DBNull.Value)
                VarCommand.Parameters.Add(VarParameter)
            Next
            VarCommand.ExecuteNonQuery()
            paraNewCode = CInt(ExecuteScaler("SELECT last_insert_rowid()"))
        End Sub
    End Class

    Public Class ClsParse
        Public ReadOnly Property WildCardChar As String = "%"
    End Class
End Namespace
