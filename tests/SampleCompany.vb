Imports System.IO
Imports System.Reflection
Imports Logic.NET.Shared
Imports LogicADONET

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh copy of the sample company (stubs/company.sql), signed in as the program's session:
''' branch 1 in financial year 2026, as a supervisor unless told otherwise.
''' </summary>
Friend Module SampleCompany
    Public Const CompanyName As String = "SAMPLE TRADERS"

    Public Sub Open(Optional ByVal paraSupervisor As Boolean = True)
        Dim VarFile As String = Path.Combine(Path.GetTempPath(), "company-" & Guid.NewGuid.ToString("N") & ".db")
        File.WriteAllBytes(VarFile, New Byte() {})
        Dim VarDb As New LogicDataConnection(VarFile)
        VarDb.Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "company.sql")), Nothing)
        Environment.SetEnvironmentVariable("LOGIC_DB", VarFile)
        Environment.SetEnvironmentVariable("LOGIC_COMPANY", CompanyName)
        Environment.SetEnvironmentVariable("LOGIC_FIN_YEAR", "2026")
        Environment.SetEnvironmentVariable("LOGIC_BRANCH", "1")
        Environment.SetEnvironmentVariable("LOGIC_SUPERVISOR", If(paraSupervisor, "1", "0"))
        ' A new session: the program opens the company again.
        SharedMethods.DbLogicDb = Nothing
    End Sub

    Public Function Query(ByVal paraSql As String, ByVal ParamArray paraValues() As Object) As DataTable
        Return New LogicDataConnection(Environment.GetEnvironmentVariable("LOGIC_DB")).ExecuteQuery(paraSql, paraValues)
    End Function

    Public Function Scalar(ByVal paraSql As String, ByVal ParamArray paraValues() As Object) As Object
        Return New LogicDataConnection(Environment.GetEnvironmentVariable("LOGIC_DB")).ExecuteScaler(paraSql, paraValues)
    End Function

    Public Function Texts(ByVal paraTable As DataTable, ByVal paraColumn As String) As String()
        Return paraTable.Rows.Cast(Of DataRow).Select(Function(VarRow) VarRow(paraColumn).ToString()).ToArray()
    End Function
End Module

''' <summary>
''' Answers the message boxes shown on the test's thread, in order, and keeps their texts. A box
''' with no answer left is cancelled, so no test waits on one.
''' </summary>
Friend Class MessageBoxes
    Implements IDisposable
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray paraAnswers() As DialogResult)
        For Each VarAnswer As DialogResult In paraAnswers
            Answers.Enqueue(VarAnswer)
        Next
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each VarForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If VarForm.GetType().Name <> "MessageBoxForm" OrElse Not VarForm.Visible Then Continue For
            Shown.Add(VarForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(VarForm))
            VarForm.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Cancel)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
