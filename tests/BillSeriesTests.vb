Imports Logic.GSTSeriesCopyPatch

''' <summary>
''' The Bill Series page of the wizard, shown on a fresh sample company. Its source series are S1
''' (sale), R1 (sale return), C1 (challan) and CR1 (challan return) in branch 1.
''' </summary>
Public Class BillSeriesTests

    Private Shared Function OpenBillSeriesPage() As FrmBillSeriesGSTPatch
        Dim VarForm As New FrmBillSeriesGSTPatch
        VarForm.Show()
        VarForm.btnNext.PerformClick()
        Return VarForm
    End Function

    ''' <summary>
    ''' Gives each item's shown text. GetItemText uses the combo's DisplayMember, so items from a
    ''' data source read as their display text rather than as their type name.
    ''' </summary>
    Private Shared Function Listed(ByVal paraCombo As ComboBox) As String()
        Return paraCombo.Items.Cast(Of Object).Select(Function(VarItem) paraCombo.GetItemText(VarItem)).ToArray()
    End Function

    <Fact>
    Public Sub NewSaleSeriesIsCopiedFromTheSourceWithThePatchCalculation()
        SampleCompany.Open()
        ' MessageBoxes collects the texts of the boxes the form shows. An empty Shown below means
        ' the save went through without a question or an error.
        Using VarBoxes As New MessageBoxes, VarForm As FrmBillSeriesGSTPatch = OpenBillSeriesPage()
            VarForm.txtNewSLSeries.Text = "gs1"
            VarForm.cmbDefaultSLTaxRegion.SelectedValue = 2
            VarForm.btnSaveSLBillSeries.PerformClick()

            Assert.Empty(VarBoxes.Shown)
            Dim VarSeries As DataRow = SampleCompany.Query("SELECT * FROM bill_ser WHERE Series = @p0", "GS1").Rows(0)
            ' Values go through ToString, so Booleans compare as True or False. The typed gs1 is
            ' stored upper-cased, as a sale (SL) series of branch 1 whose Number starts at 0.
            Assert.Equal({"GS1", "SL", "1", "True", "False", "4", "0"}, {VarSeries("Series"), VarSeries("Type"), VarSeries("Branch_Code"), VarSeries("Visible"), VarSeries("Show_In_Chal_SR"), VarSeries("Order_"), VarSeries("Number")}.Select(Function(VarValue) VarValue.ToString()))
            Dim VarSeriesCode As Integer = VarSeries("Series_Code")
            ' The new series gets exactly one financial-year row.
            Assert.Equal({"2026"}, SampleCompany.Texts(SampleCompany.Query("SELECT FinYear FROM bill_ser_fin_year WHERE Series_Code = @p0", VarSeriesCode), "FinYear"))

            Dim VarConfig As DataRow = SampleCompany.Query("SELECT * FROM Rpt_Cfg WHERE Rpt_Name = @p0 AND Rpt_Category = @p1 AND Branch_Code = @p2", "GS1", "SALE", 1).Rows(0)
            ' The configuration named GS1 copies S1's settings, except that Config_2 is 85 zeros,
            ' then f, then 14 zeros.
            Assert.Equal({"SALE BILL", New String("0"c, 85) & "f" & New String("0"c, 14), "S1 GENERAL 1", "S1 GENERAL 2", "S1 OTHER"}, {VarConfig("Config_1"), VarConfig("Config_2"), VarConfig("General_1"), VarConfig("General_2"), VarConfig("Other_Info")}.Select(Function(VarValue) VarValue.ToString()))
            Dim VarConfigCode As Integer = VarConfig("Rpt_Code")
            ' The required columns come over from S1's configuration, in Rpt_Columns_Code order.
            Assert.Equal({"Product", "Quantity"}, SampleCompany.Texts(SampleCompany.Query("SELECT YOUR_NAME FROM RptRequiredcolumns WHERE RPT_CODE = @p0 ORDER BY Rpt_Columns_Code", VarConfigCode), "YOUR_NAME"))

            ' The patch's LD rows, with EXCISE/UNIT's account replaced by ADD CESS CHARGE (3).
            Dim VarCalculation As DataTable = SampleCompany.Query("SELECT Category_Name, Calculation_Mode, Default_Account FROM CalculationConfig WHERE Rpt_Code = @p0 ORDER BY Code", VarSeriesCode)
            ' CalculationConfig rows are keyed by the series code, not by the configuration code
            ' that Rpt_Cfg, ser_defaults and the touch configuration use.
            Assert.Equal({"CGST", "SGST", "IGST", "EXCISE/UNIT"}, SampleCompany.Texts(VarCalculation, "Category_Name"))
            ' Each mode starts with the kind of the series, SALE here. The challan-return test
            ' below gets CHALLAN RETURN in the same place.
            Assert.Equal({"SALE % ON TAXABLE", "SALE % ON TAXABLE", "SALE % ON TAXABLE", "SALE PER UNIT"}, SampleCompany.Texts(VarCalculation, "Calculation_Mode"))
            Assert.Equal({"0", "0", "0", "3"}, SampleCompany.Texts(VarCalculation, "Default_Account"))

            Dim VarDefaults As DataRow = SampleCompany.Query("SELECT * FROM ser_defaults WHERE Rpt_Code = @p0", VarConfigCode).Rows(0)
            ' The defaults row sits under the new configuration's code. It takes tax region 2 from
            ' the combo set above, print type 9 and the remarks.
            Assert.Equal({"2", "9", "THANK YOU"}, {VarDefaults("Tax_Region_Code"), VarDefaults("Default_Print_Type"), VarDefaults("Remarks_1")}.Select(Function(VarValue) VarValue.ToString()))
            ' A SALE-TOUCH configuration, also named GS1, hangs off the new configuration through
            ' Parent_rpt_Code and carries S1's touch keys.
            Assert.Equal({"S1 TOUCH KEYS"}, SampleCompany.Texts(SampleCompany.Query("SELECT Config_1 FROM Rpt_Cfg WHERE Rpt_Name = @p0 AND Rpt_Category = @p1 AND Parent_rpt_Code = @p2", "GS1", "SALE-TOUCH", VarConfigCode), "Config_1"))

            ' After the save, the combo lists the new series beside its source and Save is
            ' disabled. Focus has moved on to the sale-return combo.
            Assert.Equal({"GS1", "S1"}, Listed(VarForm.cmbSaleBillSeries))
            Assert.False(VarForm.btnSaveSLBillSeries.Enabled)
            Assert.Same(VarForm.cmbSRBillSeries, VarForm.ActiveControl)
        End Using
    End Sub

    <Fact>
    Public Sub NewChallanReturnIsAChallanFlaggedForReturns()
        SampleCompany.Open()
        Using VarBoxes As New MessageBoxes, VarForm As FrmBillSeriesGSTPatch = OpenBillSeriesPage()
            VarForm.txtNewChallanReturnSeries.Text = "GCR1"
            VarForm.btnSaveCHRSeries.PerformClick()

            Assert.Empty(VarBoxes.Shown)
            ' A challan return is stored with type CH, like a challan. Only Show_In_Chal_SR being
            ' True tells it apart.
            Dim VarSeries As DataRow = SampleCompany.Query("SELECT * FROM bill_ser WHERE Series = @p0", "GCR1").Rows(0)
            ' CR1's Order_ is 1, so the new series takes MAX(Order_) + 1 rather than 0.
            Assert.Equal({"CH", "True", "8"}, {VarSeries("Type"), VarSeries("Show_In_Chal_SR"), VarSeries("Order_")}.Select(Function(VarValue) VarValue.ToString()))
            Assert.Equal({"CHALLAN RETURN % ON TAXABLE", "CHALLAN RETURN % ON TAXABLE", "CHALLAN RETURN % ON TAXABLE", "CHALLAN RETURN PER UNIT"}, SampleCompany.Texts(SampleCompany.Query("SELECT Calculation_Mode FROM CalculationConfig WHERE Rpt_Code = @p0 ORDER BY Code", VarSeries("Series_Code")), "Calculation_Mode"))
            ' The new series is listed only among challan returns; the challan combo still shows
            ' C1 alone.
            Assert.Equal({"CR1", "GCR1"}, Listed(VarForm.cmbChallanReturnSeries))
            Assert.Equal({"C1"}, Listed(VarForm.cmbChallanSeries))
        End Using
    End Sub

    <Fact>
    Public Sub ANameThatExistsIsUpdatedOnlyWhenConfirmed()
        SampleCompany.Open()
        ' Gives configuration 1 a printing list of its own, so the later check sees 9 appended
        ' after 5 rather than standing alone.
        SampleCompany.Scalar("UPDATE ser_defaults SET Default_Printing_List = @p0 WHERE Rpt_Code = @p1", "5", 1)
        Using VarBoxes As New MessageBoxes(DialogResult.No, DialogResult.Yes), VarForm As FrmBillSeriesGSTPatch = OpenBillSeriesPage()
            ' C1 is the branch's challan series (code 3); the sale source is S1 (configuration 1).
            VarForm.txtNewSLSeries.Text = "C1"
            VarForm.cmbDefaultSLTaxRegion.SelectedValue = 2
            VarForm.btnSaveSLBillSeries.PerformClick()
            ' Reusing an existing name asks before overwriting. The first answer declines, so the
            ' asserts below find nothing changed: no calculation rows for series 3, and tax region
            ' still 1.
            Assert.Equal({"Calculation Mode Will be Updated in Current Series, Are You Sure to Update Existing Bill Series?"}, VarBoxes.Shown)
            ' Expected numbers are Long because Scalar hands back SQLite's 64-bit integers as they
            ' come.
            Assert.Equal(0L, SampleCompany.Scalar("SELECT COUNT(*) FROM CalculationConfig WHERE Rpt_Code = @p0", 3))
            Assert.Equal(1L, SampleCompany.Scalar("SELECT Tax_Region_Code FROM ser_defaults WHERE Rpt_Code = @p0", 1))

            VarForm.btnSaveSLBillSeries.PerformClick()
            ' The second click asks the same question again. This time it is confirmed, and the
            ' update goes ahead.
            Assert.Equal(2, VarBoxes.Shown.Count)
            ' The calculation rows are written under C1's own series code 3. The defaults and
            ' Config_2 change on the sale source's configuration 1.
            Assert.Equal({"CGST", "SGST", "IGST", "EXCISE/UNIT"}, SampleCompany.Texts(SampleCompany.Query("SELECT Category_Name FROM CalculationConfig WHERE Rpt_Code = @p0 ORDER BY Code", 3), "Category_Name"))
            Assert.Equal(2L, SampleCompany.Scalar("SELECT Tax_Region_Code FROM ser_defaults WHERE Rpt_Code = @p0", 1))
            ' The existing printing list gains the chosen print format, SALE INVOICE (9).
            Assert.Equal("5,9", SampleCompany.Scalar("SELECT Default_Printing_List FROM ser_defaults WHERE Rpt_Code = @p0", 1))
            Assert.Equal("f", SampleCompany.Scalar("SELECT substr(Config_2, 86, 1) FROM Rpt_Cfg WHERE Rpt_Code = @p0", 1))
            ' These counts match those of the refused-name test, so updating an existing name adds
            ' no series and no configuration.
            Assert.Equal(8L, SampleCompany.Scalar("SELECT COUNT(*) FROM bill_ser"))
            Assert.Equal(11L, SampleCompany.Scalar("SELECT COUNT(*) FROM Rpt_Cfg"))
        End Using
    End Sub

    <Fact>
    Public Sub ANameOverFourCharactersIsRefusedAndAnEmptyOneIgnored()
        SampleCompany.Open()
        Using VarBoxes As New MessageBoxes, VarForm As FrmBillSeriesGSTPatch = OpenBillSeriesPage()
            ' GST12 has five characters, one over the limit of four.
            VarForm.txtNewSLSeries.Text = "GST12"
            VarForm.btnSaveSLBillSeries.PerformClick()
            ' A blank name is ignored without a message.
            VarForm.txtNewSLSeries.Text = " "
            VarForm.btnSaveSLBillSeries.PerformClick()

            Assert.Equal({"Sale Bill Series Name Can Not Exceed 4 Characters..."}, VarBoxes.Shown)
            Assert.Equal(8L, SampleCompany.Scalar("SELECT COUNT(*) FROM bill_ser"))
            Assert.Equal(11L, SampleCompany.Scalar("SELECT COUNT(*) FROM Rpt_Cfg"))
            ' Neither attempt saved anything, so Save stays enabled.
            Assert.True(VarForm.btnSaveSLBillSeries.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ExciseUnitKeepsNoAccountWhenThereIsNoAddCessCharge()
        SampleCompany.Open()
        ' Without the ADD CESS CHARGE account, EXCISE/UNIT has nothing to take in place of account
        ' 0.
        SampleCompany.Scalar("DELETE FROM Accounts WHERE Act_Name = @p0", "ADD CESS CHARGE")
        Using VarBoxes As New MessageBoxes, VarForm As FrmBillSeriesGSTPatch = OpenBillSeriesPage()
            VarForm.txtNewSRSeries.Text = "GR1"
            VarForm.btnSaveSRSeries.PerformClick()

            Assert.Empty(VarBoxes.Shown)
            ' The calculation rows are reached through bill_ser, since they are keyed by series
            ' code.
            Assert.Equal(0L, SampleCompany.Scalar("SELECT c.Default_Account FROM CalculationConfig c, bill_ser b WHERE c.Rpt_Code = b.Series_Code AND b.Series = @p0 AND c.Category_Name = @p1", "GR1", "EXCISE/UNIT"))
        End Using
    End Sub

    <Fact>
    Public Sub AKindWithNoSourceSeriesLeavesItsGroupDisabled()
        SampleCompany.Open()
        ' Series 4 loses its financial-year row. That leaves the challan-return group with nothing
        ' to copy from, while the challan group keeps C1.
        SampleCompany.Scalar("DELETE FROM bill_ser_fin_year WHERE Series_Code = @p0", 4)
        Using VarBoxes As New MessageBoxes, VarForm As FrmBillSeriesGSTPatch = OpenBillSeriesPage()
            Assert.False(VarForm.GroupBoxCHRSeries.Enabled)
            Assert.True(VarForm.GroupBoxChSeries.Enabled)
            Assert.Empty(VarForm.cmbChallanReturnSeries.Items)
        End Using
    End Sub

End Class
