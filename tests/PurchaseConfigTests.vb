Imports Logic.GSTSeriesCopyPatch

''' <summary>
''' The PU Config page of the wizard, shown on a fresh sample company. Its purchase configurations
''' to copy from are PURCHASE (10) and PURCHASE RETURN (11).
''' </summary>
Public Class PurchaseConfigTests

    <Fact>
    Public Sub GSTPurchaseConfigurationsAreCopiedOnceFromTheSources()
        SampleCompany.Open()
        Using VarBoxes As New MessageBoxes, VarForm As New FrmBillSeriesGSTPatch
            VarForm.Show()
            VarForm.btnNext.PerformClick()
            VarForm.btnNext.PerformClick()
            VarForm.cmbPUConfig.SelectedValue = 10
            VarForm.cmbPRConfig.SelectedValue = 11
            VarForm.btnSavePUConfig.PerformClick()

            Assert.Empty(VarBoxes.Shown)
            Dim VarConfigs As DataTable = SampleCompany.Query("SELECT Rpt_Code, Rpt_Name, Number, General_1, substr(Config_1, 199, 1) AS Char199, length(Config_1) AS Length1 FROM Rpt_Cfg WHERE Rpt_Category = @p0 AND Rpt_Code > @p1 ORDER BY Rpt_Code", "PU", 11)
            Assert.Equal({"PURCHASE VOUCHER - CGST/SGST", "PURCHASE VOUCHER - IGST", "PURCHASE RETURN - CGST/SGST", "PURCHASE RETURN - IGST"}, SampleCompany.Texts(VarConfigs, "Rpt_Name"))
            Assert.Equal({"1", "1", "3", "3"}, SampleCompany.Texts(VarConfigs, "Number"))
            Assert.Equal({"PURCHASE GENERAL 1", "PURCHASE GENERAL 1", "RETURN GENERAL 1", "RETURN GENERAL 1"}, SampleCompany.Texts(VarConfigs, "General_1"))
            Assert.Equal({"3", "3", "3", "3"}, SampleCompany.Texts(VarConfigs, "Char199"))
            Assert.Equal({"200", "200", "200", "200"}, SampleCompany.Texts(VarConfigs, "Length1"))
            Dim VarCodes() As Integer = VarConfigs.Rows.Cast(Of DataRow).Select(Function(VarRow) CInt(VarRow("Rpt_Code"))).ToArray()

            ' Every PU column, with the source's own settings where it has them.
            Dim VarColumns As DataTable = SampleCompany.Query("SELECT Rpt_Columns_Code, YOUR_NAME, USE_COLUMN FROM RptRequiredcolumns WHERE RPT_CODE = @p0 ORDER BY Rpt_Columns_Code", VarCodes(0))
            Assert.Equal({"3", "4", "5"}, SampleCompany.Texts(VarColumns, "Rpt_Columns_Code"))
            Assert.Equal({"Purchased Item", "Purchased Qty", ""}, SampleCompany.Texts(VarColumns, "YOUR_NAME"))
            Assert.Equal({"True", "True", "False"}, SampleCompany.Texts(VarColumns, "USE_COLUMN"))

            Assert.Equal("SALE PER UNIT", SampleCompany.Scalar("SELECT Calculation_Mode FROM CalculationConfig WHERE Rpt_Code = @p0 AND Category_Name = @p1", VarCodes(1), "EXCISE/UNIT"))
            Assert.Equal("RETURN PER UNIT", SampleCompany.Scalar("SELECT Calculation_Mode FROM CalculationConfig WHERE Rpt_Code = @p0 AND Category_Name = @p1", VarCodes(2), "EXCISE/UNIT"))

            ' The purchase source's defaults are copied; the return source has none, so its copies get blank ones.
            Dim VarDefaults As DataTable = SampleCompany.Query("SELECT Rpt_Code, Tax_Region_Code, Remarks_1 FROM ser_defaults WHERE Rpt_Code > @p0 ORDER BY Rpt_Code", 11)
            Assert.Equal(VarCodes.Select(Function(VarCode) VarCode.ToString()), SampleCompany.Texts(VarDefaults, "Rpt_Code"))
            Assert.Equal({"1", "2", "1", "2"}, SampleCompany.Texts(VarDefaults, "Tax_Region_Code"))
            Assert.Equal({"PURCHASE", "PURCHASE", " ", " "}, SampleCompany.Texts(VarDefaults, "Remarks_1"))

            Assert.Empty(VarForm.cmbPUConfig.Items)
            Assert.Empty(VarForm.cmbPRConfig.Items)
            Assert.False(VarForm.btnSavePUConfig.Enabled)

            ' With one purchase voucher configuration gone, the page offers a source again, but
            ' the one still there stops the save.
            SampleCompany.Scalar("DELETE FROM Rpt_Cfg WHERE Rpt_Code = @p0", VarCodes(1))
            VarForm.btnBack.PerformClick()
            VarForm.btnNext.PerformClick()
            VarForm.btnSavePUConfig.PerformClick()
            Assert.Equal({"Configuration Already Updated..."}, VarBoxes.Shown)
            Assert.Equal(3L, SampleCompany.Scalar("SELECT COUNT(*) FROM Rpt_Cfg WHERE Rpt_Code > @p0", 11))
        End Using
    End Sub

End Class
