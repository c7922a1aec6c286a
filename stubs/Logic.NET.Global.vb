' Stand-in for the host's Logic.NET.Global library: the login session. The host signs the user in;
' this stand-in reads the session from environment variables instead: LOGIC_DB (the company
' database file, which stands as the company's code), LOGIC_COMPANY, LOGIC_FIN_YEAR, LOGIC_BRANCH
' and LOGIC_SUPERVISOR (1 for a supervisor).
Imports LogicADONET

Namespace Logic.NET.[Global]

    Public Class ClassCompanyDetails
        Public Property CompanyName As String
    End Class

    Public Class ClassLOGICGlobal
        Public Property Cod_Code As String
        Public Property Financial_Year As String
        Public Property Cod_BranchCode As Integer
        Public Property Cod_OutletCode As Integer
        Public Property IsSupervisorUser As Boolean
        Public Property PropClsCompanyDetails As New ClassCompanyDetails
        Public Property PropLogicDB As LogicDataConnection

        ''' <summary>
        ''' Reads the signed-in session.
        ''' </summary>
        Public Sub DataPath(ByVal paraDataPath As String, ByVal paraUser As String)
            Cod_Code = Environment.GetEnvironmentVariable("LOGIC_DB")
            PropClsCompanyDetails.CompanyName = Environment.GetEnvironmentVariable("LOGIC_COMPANY")
            Financial_Year = Environment.GetEnvironmentVariable("LOGIC_FIN_YEAR")
            Cod_BranchCode = Val(Environment.GetEnvironmentVariable("LOGIC_BRANCH") & "")
            IsSupervisorUser = Environment.GetEnvironmentVariable("LOGIC_SUPERVISOR") = "1"
        End Sub

        ''' <summary>
        ''' Opens the company's database for the financial year and branch given.
        ''' </summary>
        Public Sub ConnectToCompany(ByVal paraCompanyCode As String, ByVal paraFinancialYear As String, ByVal paraBranchCode As Integer)
            Financial_Year = paraFinancialYear
            Cod_BranchCode = paraBranchCode
            PropLogicDB = New LogicDataConnection(paraCompanyCode)
        End Sub
    End Class

End Namespace
