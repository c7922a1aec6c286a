Imports System.Reflection
Imports Logic.GSTSeriesCopyPatch

''' <summary>
''' Tests the opening and navigation of the FrmBillSeriesGSTPatch wizard against a fresh sample
''' company. Each test first calls SampleCompany.Open, which sets the session environment and clears
''' the shared connection. It then creates a MessageBoxes watcher before the form, so any box the
''' form raises is recorded and answered instead of blocking the test. The tests cover three things:
''' the renames done on show followed by the bill series page, the refusal without a supervisor, and
''' moving with Next, Back, keys and Finish.
''' </summary>
Public Class WizardStartTests

    <Fact>
    Public Sub StartOpensOnTheCompanyAndNextShowsTheBranchSeries()
        SampleCompany.Open()
        ' These four PU configurations get the older names and a Config_1 of 200 zeros, so the
        ' checks after Show can tell that opening the form renamed them and set character 199 to
        ' 3.
        For Each VarOldName As String In {"Purchase Configuratio-CGST/SGST", "Purchase Configuratio-IGST", "Purchase Return Configuratio-CGST/SGST", "Purchase Return Configuratio-IGST"}
            SampleCompany.Scalar("INSERT INTO Rpt_Cfg (Rpt_Name, Rpt_Category, Config_1, Number) VALUES (@p0, @p1, @p2, @p3)", VarOldName, "PU", New String("0"c, 200), 0)
        Next
        Using VarBoxes As New MessageBoxes, VarForm As New FrmBillSeriesGSTPatch
            VarForm.Show()
            Assert.Contains(SampleCompany.CompanyName, VarForm.Text)
            Assert.Equal(2, VarForm.cmbBranchSelection.Items.Count)
            Assert.True(VarForm.btnNext.Enabled)
            ' The pattern matches only the new-style names, and ordering by name puts the RETURN
            ' rows before the VOUCHER rows.
            Dim VarRenamed As DataTable = SampleCompany.Query("SELECT Rpt_Name, substr(Config_1, 199, 1) AS Char199 FROM Rpt_Cfg WHERE Rpt_Name LIKE 'PURCHASE % - %' ORDER BY Rpt_Name")
            Assert.Equal({"PURCHASE RETURN - CGST/SGST", "PURCHASE RETURN - IGST", "PURCHASE VOUCHER - CGST/SGST", "PURCHASE VOUCHER - IGST"}, SampleCompany.Texts(VarRenamed, "Rpt_Name"))
            Assert.Equal({"3", "3", "3", "3"}, SampleCompany.Texts(VarRenamed, "Char199"))

            VarForm.btnNext.PerformClick()
            Assert.Equal("tpBillSeries", VarForm.TabControlMain.SelectedTab.Name)
            Assert.Equal("S1", VarForm.cmbSaleBillSeries.Text)
            Assert.Equal("R1", VarForm.cmbSRBillSeries.Text)
            Assert.Equal("C1", VarForm.cmbChallanSeries.Text)
            Assert.Equal("CR1", VarForm.cmbChallanReturnSeries.Text)
            For Each VarRegions As ComboBox In {VarForm.cmbDefaultSLTaxRegion, VarForm.cmbDefaultSRTaxRegion, VarForm.cmbDefaultCHTaxRegion, VarForm.cmbDefaultCHRTaxRegion}
                Assert.Equal(2, VarRegions.Items.Count)
            Next
            For Each VarPrints As ComboBox In {VarForm.cmbSLDefaultPring, VarForm.cmbSrDefaultPring, VarForm.cmbCHDefaultPring, VarForm.cmbCHRDefaultPring}
                Assert.Equal("SALE INVOICE", VarPrints.Text)
            Next
            Assert.Empty(VarBoxes.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutASupervisorTheWizardSaysSoAndCloses()
        SampleCompany.Open(paraSupervisor:=False)
        Using VarBoxes As New MessageBoxes, VarForm As New FrmBillSeriesGSTPatch
            VarForm.Show()
            ' Pumping pending messages lets the watcher's timer tick, record the box and close it
            ' before the asserts read Shown and Visible.
            Application.DoEvents()
            Assert.Equal({"Supervisor LogIn Required To Run This Patch."}, VarBoxes.Shown)
            Assert.False(VarForm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub NextBackAndKeysMoveThroughTheWizardAndFinishClosesIt()
        SampleCompany.Open()
        Using VarBoxes As New MessageBoxes, VarForm As New FrmBillSeriesGSTPatch
            VarForm.Show()
            VarForm.btnNext.PerformClick()
            VarForm.btnNext.PerformClick()
            ' Two Next clicks reach the PU Config page, where Next is off until Back leaves it.
            Assert.Equal("tpPuConfig", VarForm.TabControlMain.SelectedTab.Name)
            Assert.False(VarForm.btnNext.Enabled)
            VarForm.btnBack.PerformClick()
            Assert.True(VarForm.btnNext.Enabled)

            ' A letter typed into a new name comes out in capitals; Enter moves on.
            Dim VarLetter As New KeyPressEventArgs("a"c)
            ' OnKeyPress is protected, so reflection raises it directly; the handler's change to
            ' KeyChar is read back from the same args object.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(VarForm.txtNewSLSeries, {VarLetter})
            Assert.Equal("A"c, VarLetter.KeyChar)
            VarForm.txtNewSLSeries.Focus()
            ' Focus comes first so that Enter moves on from the series box to the sale tax region
            ' combo.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(VarForm.txtNewSLSeries, {New KeyEventArgs(Keys.Enter)})
            Assert.Same(VarForm.cmbDefaultSLTaxRegion, VarForm.ActiveControl)

            ' From the bill series page, Back returns to the start page, where Back itself is
            ' disabled.
            VarForm.btnBack.PerformClick()
            Assert.Equal("tpStart", VarForm.TabControlMain.SelectedTab.Name)
            Assert.False(VarForm.btnBack.Enabled)
            VarForm.btnFinish.PerformClick()
            Assert.False(VarForm.Visible)
        End Using
    End Sub

End Class
