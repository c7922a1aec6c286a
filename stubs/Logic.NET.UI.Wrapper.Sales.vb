' Stand-in for the host's Logic.NET.UI.Wrapper.Sales library: its sale-configuration screens, driven
' by the program without being shown. They work on the connection of the session handed to them.
Imports Logic.NET.LogicCommDll
Imports Logic.NET.UI.Controls
Imports Logic.NET.Win.Base
Imports LogicADONET

Namespace Logic.NET.UI.Wrapper.Sales

    ''' <summary>
    ''' The sale configuration screen: the configuration named in DBComboConfiguration is picked when
    ''' the combo is validated, and saved, as a new one when no configuration has that name.
    ''' </summary>
    Public Class ClassUISaleConfiguration
        Public Event SaveConfigurationComplete(ByVal ParaSuccess As Boolean, ByVal ParaRpt_Code As Integer)
        Public WithEvents DBComboConfiguration As New ucLogicCombo(New System.ComponentModel.Container)
        Public Property PropDoNotBeginTrans As Boolean
        Private VarGlobalBase As ClassGlobalBase
        Private VarConfigurations As DataTable
        Private VarRptCode As Integer

        Public Sub New(ByVal paraGlobalBase As ClassGlobalBase)
            VarGlobalBase = paraGlobalBase
        End Sub

        ''' <summary>
        ''' Loads the branch's sale configurations into DBComboConfiguration.
        ''' </summary>
        Public Sub RaiseFormLoad(ByVal e As EventArgs)
            VarConfigurations = VarGlobalBase.ClsLogicGlobal.PropLogicDB.ExecuteQuery("SELECT Rpt_Code, Rpt_Name FROM Rpt_Cfg WHERE Rpt_Category = @p0 AND Branch_Code = @p1 ORDER BY Rpt_Name", "SALE", VarGlobalBase.ClsLogicGlobal.Cod_BranchCode)
            DBComboConfiguration.Items.Clear()
            For Each VarRow As DataRow In VarConfigurations.Rows
                DBComboConfiguration.Items.Add(VarRow("Rpt_Name"))
            Next
        End Sub

        Private Sub DBComboConfiguration_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles DBComboConfiguration.Validated
            VarRptCode = 0
            For Each VarRow As DataRow In VarConfigurations.Rows
                If String.Equals(VarRow("Rpt_Name") & "", DBComboConfiguration.Text.Trim, StringComparison.OrdinalIgnoreCase) Then VarRptCode = VarRow("Rpt_Code")
            Next
        End Sub

        ''' <summary>
        ''' Saves the picked configuration when the answer is Yes, then raises SaveConfigurationComplete.
        ''' </summary>
        Public Sub SaveConfigurationForGST(ByVal paraAnswer As LogicMsgBoxResult)
            If paraAnswer <> LogicMsgBoxResult.Yes Then Exit Sub
            Dim VarDb As LogicDataConnection = VarGlobalBase.ClsLogicGlobal.PropLogicDB
            Try
                If Not PropDoNotBeginTrans Then VarDb.BeginTransaction()
                If VarRptCode = 0 Then
                    VarDb.InsertRecord("Rpt_Cfg")
                    VarDb.SetFieldValue("Rpt_Name", DBComboConfiguration.Text.Trim)
                    VarDb.SetFieldValue("Rpt_Category", "SALE")
                    VarDb.SetFieldValue("Branch_Code", VarGlobalBase.ClsLogicGlobal.Cod_BranchCode)
                    VarDb.Update(VarRptCode)
                End If
                If Not PropDoNotBeginTrans Then VarDb.CommitTransaction()
            Catch ex As Exception
                If Not PropDoNotBeginTrans Then VarDb.RollBackTransaction()
                VarRptCode = 0
            End Try
            RaiseEvent SaveConfigurationComplete(VarRptCode > 0, VarRptCode)
        End Sub
    End Class

    ''' <summary>
    ''' The copy configuration screen: copies one configuration of PropRpt_Category onto
    ''' PropDestConfigCode.
    ''' </summary>
    Public Class ClassUICopySaleConfig
        Public Property PropDestConfigCode As Integer
        Public Property PropDestSeriesCode As Integer
        Public Property PropRpt_Category As String
        Private VarGlobalBase As ClassGlobalBase
        Private VarSources As DataTable

        Public Sub New(ByVal paraGlobalBase As ClassGlobalBase)
            VarGlobalBase = paraGlobalBase
        End Sub

        ''' <summary>
        ''' Loads the configurations of PropRpt_Category to copy from.
        ''' </summary>
        Public Sub RaiseFormLoad(ByVal e As EventArgs)
            VarSources = VarGlobalBase.ClsLogicGlobal.PropLogicDB.ExecuteQuery("SELECT Rpt_Code, Config_1, Config_2, General_1, General_2, Other_Info FROM Rpt_Cfg WHERE Rpt_Category = @p0", PropRpt_Category)
        End Sub

        ''' <summary>
        ''' Copies the source's settings and, with paraWithColumns, its required columns, matched on
        ''' Rpt_Columns_Code. False when there is no such source.
        ''' </summary>
        Public Function CopyConfigurationForGST(ByVal paraSourceCode As Integer, ByVal paraWithColumns As Boolean) As Boolean
            Dim VarDb As LogicDataConnection = VarGlobalBase.ClsLogicGlobal.PropLogicDB
            Dim VarSource() As DataRow = VarSources.Select("Rpt_Code = " & paraSourceCode)
            If VarSource.Length = 0 Then Return False
            VarDb.EditRecord("Rpt_Cfg", "WHERE Rpt_Code = @p0", PropDestConfigCode)
            For Each VarField As String In {"Config_1", "Config_2", "General_1", "General_2", "Other_Info"}
                VarDb.SetFieldValue(VarField, VarSource(0)(VarField))
            Next
            VarDb.Update()
            If paraWithColumns Then
                Dim VarDestColumns As DataTable = VarDb.ExecuteQuery("SELECT Rpt_Columns_Code FROM RptRequiredcolumns WHERE Rpt_Code = @p0", PropDestConfigCode)
                For Each VarColumn As DataRow In VarDb.ExecuteQuery("SELECT * FROM RptRequiredcolumns WHERE Rpt_Code = @p0", paraSourceCode).Rows
                    If VarDestColumns.Select("Rpt_Columns_Code = " & VarColumn("Rpt_Columns_Code")).Length > 0 Then
                        VarDb.EditRecord("RptRequiredcolumns", "WHERE Rpt_Code = @p0 AND Rpt_Columns_Code = @p1", PropDestConfigCode, VarColumn("Rpt_Columns_Code"))
                    Else
                        VarDb.InsertRecord("RptRequiredcolumns")
                    End If
                    For Each VarField As DataColumn In VarColumn.Table.Columns
                        If VarField.ColumnName.ToUpper <> "COLUMN_CODE" Then VarDb.SetFieldValue(VarField.ColumnName, VarColumn(VarField))
                    Next
                    VarDb.SetFieldValue("Rpt_Code", PropDestConfigCode)
                    VarDb.Update()
                Next
            End If
            Return True
        End Function
    End Class

End Namespace
