Imports System.IO
Imports Logic.GSTSeriesCopyPatch

''' <summary>
''' Clicks Finish on the patch-creation form and reads the XML it writes. Then checks that
''' ClassGSTBillSeriesPatch's embedded CalculationConfig table holds the same rows.
''' </summary>
Public Class PatchExportTests

    <Fact>
    Public Sub FinishExportsTheTemplateRowsThatTheWizardReadsBack()
        SampleCompany.Open()
        ' CreatePatchDataSet's Windows path is, under Mono, a file of that name in the working folder.
        Dim VarFile As String = Path.Combine(Environment.CurrentDirectory, "D:\DotNetProjects\Logic.GSTPatch\Logic.GSTSeriesCopyPatch\GST_Series_Patch.xml")
        ' A file left from an earlier run is removed first, so the read below sees this export;
        ' File.Delete does nothing when the file is absent.
        File.Delete(VarFile)
        Using VarBoxes As New MessageBoxes, VarForm As New FrmCreateBillSeriesGSTPatch
            VarForm.Show()
            VarForm.btnFinish.PerformClick()
            Assert.Equal({"Done"}, VarBoxes.Shown)
        End Using

        Dim VarExported As New DataSet
        Using VarStream As FileStream = File.OpenRead(VarFile)
            VarExported.ReadXml(VarStream)
        End Using
        Dim VarRows As DataTable = VarExported.Tables("CalculationConfig")
        ' Each row carries the kind of the series first, then the CalculationConfig fields.
        Assert.Equal({"Series", "Code", "Rpt_Code", "Category_Name", "Calculation_Mode", "Default_Account"}, VarRows.Columns.Cast(Of DataColumn).Select(Function(VarColumn) VarColumn.ColumnName))
        ' Default_Account is Int32, as ExecuteQuery turns SQLite's Int64 columns into Integer.
        Assert.Equal(GetType(Integer), VarRows.Columns("Default_Account").DataType)
        Assert.Equal({"CHR", "LD", "SH", "SR"}, VarRows.Rows.Cast(Of DataRow).Select(Function(VarRow) VarRow("Series").ToString()).Distinct().OrderBy(Function(VarSeries) VarSeries))
        Assert.Equal(16, VarRows.Rows.Count)

        Dim VarPatch As New ClassGSTBillSeriesPatch
        Assert.True(VarPatch.GetGSTPatchFile())
        Dim VarEmbedded As DataTable = VarPatch.GetMasterTable("CalculationConfig")
        ' Rows are compared in order, each joined with bars, so every value and the row order must
        ' match.
        Assert.Equal(VarRows.Rows.Cast(Of DataRow).Select(Function(VarRow) String.Join("|", VarRow.ItemArray)), VarEmbedded.Rows.Cast(Of DataRow).Select(Function(VarRow) String.Join("|", VarRow.ItemArray)))
    End Sub

End Class
