' Stand-in for the host's LogicADONET library: its data connection and record set, here over a
' SQLite company database through Mono.Data.Sqlite. The program writes SQL Server's dialect, which
' SQLite runs as written once the table hint "with (nolock)" is dropped.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace LogicADONET

    Public Enum LogicDataSetOpenType
        RunSelect
        Updateable
    End Enum

    ''' <summary>
    ''' Builds SQL conditions in the connection's dialect.
    ''' </summary>
    Public Class LogicDataParse
        Public Function ToBoolean(ByVal paraField As String, ByVal paraValue As Boolean) As String
            Return paraField & " = " & If(paraValue, "1", "0")
        End Function
    End Class

    ''' <summary>
    ''' One open connection to a company database. Values bind as @p0, @p1... in the order given.
    ''' InsertRecord or EditRecord, then SetFieldValue for each field, then Update writes one row.
    ''' </summary>
    Public Class LogicDataConnection
        Private VarConnection As SqliteConnection
        Private VarTransaction As SqliteTransaction
        Private VarRecordTable As String
        Private VarRecordWhere As String
        Private VarRecordWhereValues() As Object
        Private VarRecordFields As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal paraDatabaseFile As String)
            VarConnection = New SqliteConnection("Data Source=" & paraDatabaseFile & ";FailIfMissing=True")
            VarConnection.Open()
        End Sub

        Public ReadOnly Property IsSqlDatabase As Boolean = True

        Public ReadOnly Property Parse As New LogicDataParse

        Private Function NewCommand(ByVal paraSql As String, ByVal paraValues() As Object) As SqliteCommand
            Dim VarCommand As SqliteCommand = VarConnection.CreateCommand()
            VarCommand.CommandText = Regex.Replace(paraSql, "\s+with\s*\(\s*nolock\s*\)", " ", RegexOptions.IgnoreCase)
            VarCommand.Transaction = VarTransaction
            If paraValues IsNot Nothing Then
                For VarIndex As Integer = 0 To paraValues.Length - 1
                    VarCommand.Parameters.AddWithValue("@p" & VarIndex, paraValues(VarIndex))
                Next
            End If
            Return VarCommand
        End Function

        ''' <summary>
        ''' Runs any statement; a SELECT's rows come back as a DataTable, others give an empty one.
        ''' </summary>
        Public Function ExecuteQuery(ByVal paraSql As String, ByVal ParamArray paraValues() As Object) As DataTable
            Dim VarTable As New DataTable
            Using VarAdapter As New SqliteDataAdapter(NewCommand(paraSql, paraValues))
                VarAdapter.Fill(VarTable)
            End Using
            ' SQLite's integer keys come back as Int64. They come back as Int32, as SQL Server's int
            ' columns do, since the program compares them with its Integer values.
            Dim VarIntTable As DataTable = VarTable.Clone()
            For Each VarColumn As DataColumn In VarIntTable.Columns
                If VarColumn.DataType Is GetType(Long) Then VarColumn.DataType = GetType(Integer)
            Next
            For Each VarRow As DataRow In VarTable.Rows
                VarIntTable.Rows.Add(VarRow.ItemArray)
            Next
            VarIntTable.AcceptChanges()
            Return VarIntTable
        End Function

        ''' <summary>
        ''' The first value of the first row; Nothing when there is no row.
        ''' </summary>
        Public Function ExecuteScaler(ByVal paraSql As String, ByVal ParamArray paraValues() As Object) As Object
            Using VarCommand As SqliteCommand = NewCommand(paraSql, paraValues)
                Return VarCommand.ExecuteScalar()
            End Using
        End Function

        Public Sub Execute(ByVal paraSql As String, ByVal paraValues() As Object)
            Using VarCommand As SqliteCommand = NewCommand(paraSql, paraValues)
                VarCommand.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub BeginTransaction()
            VarTransaction = VarConnection.BeginTransaction()
        End Sub

        Public Sub CommitTransaction()
            VarTransaction.Commit()
            VarTransaction = Nothing
        End Sub

        Public Sub RollBackTransaction()
            If VarTransaction IsNot Nothing Then
                VarTransaction.Rollback()
                VarTransaction = Nothing
            End If
        End Sub

        Public Sub BeginTrans()
            BeginTransaction()
        End Sub

        Public Sub CommitTrans()
            CommitTransaction()
        End Sub

        Public Sub InsertRecord(ByVal paraTable As String)
            EditRecord(paraTable, Nothing)
        End Sub

        ''' <summary>
        ''' paraWhere is the row's condition, starting with WHERE; its values bind as @p0, @p1...
        ''' </summary>
        Public Sub EditRecord(ByVal paraTable As String, ByVal paraWhere As String, ByVal ParamArray paraWhereValues() As Object)
            VarRecordTable = paraTable
            VarRecordWhere = paraWhere
            VarRecordWhereValues = paraWhereValues
            VarRecordFields.Clear()
        End Sub

        Public Sub SetFieldValue(ByVal paraField As String, ByVal paraValue As Object)
            VarRecordFields(paraField) = paraValue
        End Sub

        ''' <summary>
        ''' Writes the record begun by InsertRecord or EditRecord. After an insert paraNewKey holds
        ''' the new row's key.
        ''' </summary>
        Public Sub Update(Optional ByRef paraNewKey As Integer = 0)
            Dim VarNames As New List(Of String)
            Dim VarSql As String
            For Each VarField As String In VarRecordFields.Keys
                VarNames.Add("[" & VarField & "]")
            Next
            If VarRecordWhere Is Nothing Then
                VarSql = "INSERT INTO " & VarRecordTable & " (" & String.Join(",", VarNames) & ") VALUES (" & String.Join(",", VarNames.Select(Function(VarName, VarIndex) "@f" & VarIndex)) & ")"
            Else
                VarSql = "UPDATE " & VarRecordTable & " SET " & String.Join(",", VarNames.Select(Function(VarName, VarIndex) VarName & "=@f" & VarIndex)) & " " & VarRecordWhere
            End If
            Using VarCommand As SqliteCommand = NewCommand(VarSql, VarRecordWhereValues)
                Dim VarIndex As Integer = 0
                For Each VarValue As Object In VarRecordFields.Values
                    VarCommand.Parameters.AddWithValue("@f" & VarIndex, VarValue)
                    VarIndex += 1
                Next
                VarCommand.ExecuteNonQuery()
            End Using
            If VarRecordWhere Is Nothing Then paraNewKey = GetIdentityCol()
        End Sub

        ''' <summary>
        ''' The key of the row last inserted on this connection.
        ''' </summary>
        Public Function GetIdentityCol() As Integer
            Return ExecuteScaler("SELECT last_insert_rowid()")
        End Function
    End Class

    ''' <summary>
    ''' The rows of one SELECT, walked with MoveFirst, MoveNext and EOF. Rows added with AddNew are
    ''' written by Update into the table that the SELECT reads, on the connection it was opened on.
    ''' </summary>
    Public Class LogicDataSet
        Private VarDb As LogicDataConnection
        Private VarRows As DataTable
        Private VarTableName As String
        Private VarPosition As Integer

        Public Sub OpenRecordset(ByVal paraSql As String, ByVal paraOpenType As LogicDataSetOpenType, ByVal paraDb As LogicDataConnection)
            VarDb = paraDb
            VarRows = paraDb.ExecuteQuery(paraSql)
            VarTableName = Regex.Match(paraSql, "\bfrom\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
            VarPosition = 0
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                Return VarRows.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return VarPosition >= VarRows.Rows.Count
            End Get
        End Property

        Public Sub MoveFirst()
            VarPosition = 0
        End Sub

        Public Sub MoveNext()
            VarPosition += 1
        End Sub

        Public Function GetFieldValue(ByVal paraField As String) As Object
            Return VarRows.Rows(VarPosition)(paraField)
        End Function

        Public Sub AddNew()
            VarRows.Rows.Add(VarRows.NewRow())
            VarPosition = VarRows.Rows.Count - 1
        End Sub

        Public Sub SetFieldValue(ByVal paraField As String, ByVal paraValue As Object)
            VarRows.Rows(VarPosition)(paraField) = If(paraValue, DBNull.Value)
        End Sub

        ''' <summary>
        ''' Inserts the added rows, each with the fields that hold a value.
        ''' </summary>
        Public Sub Update(ByVal paraAcceptChanges As Boolean)
            For Each VarRow As DataRow In VarRows.Rows
                If VarRow.RowState <> DataRowState.Added Then Continue For
                VarDb.InsertRecord(VarTableName)
                For Each VarColumn As DataColumn In VarRows.Columns
                    If Not IsDBNull(VarRow(VarColumn)) Then VarDb.SetFieldValue(VarColumn.ColumnName, VarRow(VarColumn))
                Next
                VarDb.Update()
            Next
            If paraAcceptChanges Then VarRows.AcceptChanges()
        End Sub
    End Class

End Namespace
