' Stand-in for the host's Logic.NET.Shared library: the connections shared by the program's forms.
Imports Logic.NET.Global
Imports Logic.NET.Win.Base
Imports LogicADONET

Namespace Logic.NET.[Shared]

    Public NotInheritable Class SharedMethods
        Public Shared ClsLOGICGlobal As ClassLOGICGlobal
        Public Shared ClsGlobalBaseShared As ClassGlobalBase
        Public Shared DbLogicDb As LogicDataConnection

        ''' <summary>
        ''' Opens the session's company for its branch, once.
        ''' </summary>
        Public Shared Sub OpenConnections()
            If DbLogicDb IsNot Nothing Then Exit Sub
            ClsLOGICGlobal = New ClassLOGICGlobal
            ClsLOGICGlobal.DataPath("", "")
            ClsLOGICGlobal.ConnectToCompany(ClsLOGICGlobal.Cod_Code, ClsLOGICGlobal.Financial_Year, ClsLOGICGlobal.Cod_BranchCode)
            ClsGlobalBaseShared = New ClassGlobalBase(ClsLOGICGlobal)
            DbLogicDb = ClsLOGICGlobal.PropLogicDB
        End Sub

        Public Shared Sub DisplayError(ByVal ex As Exception)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub
    End Class

End Namespace
