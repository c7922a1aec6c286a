' Runs a multi-page wizard that lets a supervisor add new bill series for sale, sale return,
' challan and challan return, and assign GST tax regions to purchase and purchase-return
' configurations. Load checks supervisor rights, removes the finish page, fills the branch list
' and creates a ClassGSTBillSeriesPatch. Next stays disabled unless that object's GetGSTPatchFile
' returns True. Next moves forward a page and reloads that page's combos from the database. Each
' save button checks its inputs, finds the report code of the chosen series and passes the work to
' the patch object, then reloads the page and moves focus on. VarInProgress keeps the form open
' while a save runs, and VarForLoad blocks branch-change reloads while Load runs.
Imports System.Data.SqlClient
Imports Logic.NET.LogicCommDll
Imports Logic.NET.Shared.SharedMethods
Imports Logic.NET.Shared
Imports Logic.NET.Forms.Common

Public Class FrmBillSeriesGSTPatch
    Sub New()
        InitializeComponent()
    End Sub
    
    ''' <summary>
    ''' Created in Load, so every save handler depends on Load having got that far. WithEvents lets
    ''' ObjClassGSTPatch_ShowMessage show each ShowMessage the object raises.
    ''' </summary>
    Private WithEvents ObjClassGSTPatch As ClassGSTBillSeriesPatch
    ''' <summary>
    ''' True only while a save handler runs. btnFinish_Click and btnExit_Click check it, so the form
    ''' cannot be closed from those buttons in the middle of a save.
    ''' </summary>
    Private VarInProgress As Boolean = False
    ''' <summary>
    ''' True only for the length of Load. Binding the branch combo in GetAllBranches raises
    ''' SelectedIndexChanged, and this flag makes that handler return before it calls
    ''' RefreshBillSeries against a half-built form.
    ''' </summary>
    Private VarForLoad As Boolean = False

    Private Sub frmGSTPatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set before any combo is bound. The Finally block clears it again on every exit path,
            ' including the early return for a non-supervisor.
            VarForLoad = True
            ' Connections are opened before GetAllBranches and the patch object run their first
            ' queries.
            OpenConnections()
            ' A non-supervisor gets an error and the form closes before any data is loaded or
            ' changed.
            If Not ClsLOGICGlobal.IsSupervisorUser Then
                MessageBox.Show("Supervisor LogIn Required To Run This Patch.", "Invalid LogIn", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            ' With the finish page gone, the last remaining page becomes the final tab, where
            ' btnNext_Click disables Next.
            Me.TabControlMain.TabPages.Remove(TabControlMain.TabPages("tpFinish"))


            GetAllBranches()
            ' Next stays disabled unless GetGSTPatchFile below succeeds, so the wizard cannot go
            ' past the first page.
            btnNext.Enabled = False

            Me.Text = "LOGIC GST Patch [" & ClsLOGICGlobal.PropClsCompanyDetails.CompanyName & "]"
            ObjClassGSTPatch = New ClassGSTBillSeriesPatch()
            ' UpdateOldConfigName is called before GetGSTPatchFile on the same object, once for
            ' each time the form is opened.
            ObjClassGSTPatch.UpdateOldConfigName()
            If ObjClassGSTPatch.GetGSTPatchFile() Then
                btnNext.Enabled = True
            End If


        Catch ex As Exception
            ' On an exception the form stays open. If it was thrown before GetGSTPatchFile
            ' returned True, Next stays disabled.
            DisplayError(ex)
        Finally
            VarForLoad = False
        End Try
    End Sub

    ''' <summary>
    ''' Chooses between two modes. If Branch_Mst has no row with a code above zero, all rows are
    ''' listed and the combo is locked to the logged-in branch. Otherwise all branches are listed,
    ''' and the combo is also locked to the logged-in branch when a CURR_BRNCH row exists in
    ''' Rpt_Cfg. Example: a database whose only branch has code 0 takes the first path.
    ''' </summary>
    Private Sub GetAllBranches()
        ' The DataSource is cleared before Items.Clear, because a bound ComboBox does not allow
        ' its Items to be changed.
        cmbBranchSelection.DataSource = Nothing
        cmbBranchSelection.Items.Clear()
        ' Only used to test whether any branch code above zero exists. The lists actually bound
        ' come from the later queries.
        Dim dtB1 As DataTable = DbLogicDb.ExecuteQuery("SELECT Branch_Code,Branch_Name FROM Branch_Mst WHERE Branch_Code > 0 ORDER BY Branch_Name ")
        If dtB1.Rows.Count = 0 Then
            Dim dtB As DataTable = DbLogicDb.ExecuteQuery("SELECT Branch_Code,Branch_Name FROM Branch_Mst   ORDER BY Branch_Name ")
            cmbBranchSelection.DataSource = dtB
            cmbBranchSelection.DisplayMember = "Branch_Name"
            cmbBranchSelection.ValueMember = "Branch_Code"
            cmbBranchSelection.SelectedValue = ClsLOGICGlobal.Cod_BranchCode
            cmbBranchSelection.Enabled = False
        Else
            ' All branches are listed here as well, including code 0. The user may pick any of
            ' them unless the CURR_BRNCH check below locks the combo.
            Dim dtB As DataTable = DbLogicDb.ExecuteQuery("SELECT Branch_Code,Branch_Name FROM Branch_Mst ORDER BY Branch_Name ")
            cmbBranchSelection.DataSource = dtB
            cmbBranchSelection.DisplayMember = "Branch_Name"
            cmbBranchSelection.ValueMember = "Branch_Code"

            ' Only the presence of a CURR_BRNCH row matters. None of its selected columns are
            ' read.
            Dim dtCurrBranch As DataTable = DbLogicDb.ExecuteQuery("SELECT Rpt_Name,Rpt_Code,General_1,Number FROM Rpt_Cfg WHERE Rpt_Name='CURR_BRNCH' and Rpt_Category='CURR_BRNCH'")
            If dtCurrBranch.Rows.Count > 0 Then
                cmbBranchSelection.DataSource = dtB
                cmbBranchSelection.SelectedValue = ClsLOGICGlobal.Cod_BranchCode
                cmbBranchSelection.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Moves forward one page and runs that page's reload through TabIndexChangedCustom. Only this
    ''' button triggers reloads: going back, or clicking a tab header, does not.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            btnBack.Enabled = True
            ' On the last page the index is not changed. Next is disabled as soon as the last page
            ' is reached.
            If Me.TabControlMain.SelectedIndex < Me.TabControlMain.TabCount - 1 Then
                TabControlMain.SelectedIndex = TabControlMain.SelectedIndex + 1
                TabIndexChangedCustom(TabControlMain.SelectedIndex)
            End If
            If Me.TabControlMain.SelectedIndex = Me.TabControlMain.TabCount - 1 Then
                btnNext.Enabled = False
            End If
        Catch ex As Exception
            DisplayError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Steps back one page without reloading it, so the earlier page keeps whatever state it had.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            btnNext.Enabled = True
            If Me.TabControlMain.SelectedIndex > 0 Then TabControlMain.SelectedIndex = TabControlMain.SelectedIndex - 1

            If Me.TabControlMain.SelectedIndex = 0 Then
                btnBack.Enabled = False
            End If
        Catch ex As Exception
            DisplayError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works from the currently selected page's Name, not from the argument. Names are compared in
    ''' upper case so the match does not depend on letter case.
    ''' </summary>
    Private Sub TabIndexChangedCustom(ByVal paraIndex As Short)
        Try
            ' The wait cursor is restored in Finally even if a reload throws.
            Me.Cursor = Cursors.WaitCursor


            Select Case TabControlMain.TabPages(TabControlMain.SelectedIndex).Name.ToUpper
                Case "tpStart".ToUpper
                Case "tpFinish".ToUpper
                Case "tpBillSeries".ToUpper
                    ' All four save buttons are enabled again each time the page is entered,
                    ' because each successful save disables its own button.
                    btnSaveSLBillSeries.Enabled = True
                    btnSaveSRSeries.Enabled = True
                    btnSaveCHSeries.Enabled = True
                    btnSaveCHRSeries.Enabled = True
                    ' An unlocked branch combo is set back to the logged-in branch. The page is
                    ' then refreshed here directly, since cmbBranchSelection_SelectedIndexChanged
                    ' fires only when the value actually changes.
                    If cmbBranchSelection.Items.Count > 0 Then
                        If cmbBranchSelection.Enabled Then
                            cmbBranchSelection.SelectedValue = ClsLOGICGlobal.Cod_BranchCode
                        End If
                        RefreshBillSeries(cmbBranchSelection.SelectedValue)
                    End If
                Case "tpPuConfig".ToUpper
                    ' Enabled here first, then RefreshPUConfig sets it again depending on whether
                    ' any configuration list was loaded.
                    btnSavePUConfig.Enabled = True
                    RefreshPUConfig()

            End Select

        Catch ex As Exception
            DisplayError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the CGST/SGST tax regions (GST_Type 1) and IGST regions (GST_Type 2). Then, for
    ''' purchase voucher and purchase return separately, it lists PU configurations only while fewer
    ''' than two of that kind's GST-named configurations exist. Save is enabled only when at least
    ''' one of the two lists was bound.
    ''' </summary>
    Private Sub RefreshPUConfig()
        Dim varHasSource As Boolean = False
        Dim SQLPUConfig As String
        Dim SQLPRConfig As String

        ' Only the two configuration combos are cleared. The tax-region combos are simply rebound
        ' below, so if a query returns no rows the region combo keeps its earlier binding.
        cmbPUConfig.DataSource = Nothing
        cmbPUConfig.Items.Clear()
        cmbPRConfig.DataSource = Nothing
        cmbPRConfig.Items.Clear()

        Dim dttaxRegion As DataTable
        dttaxRegion = DbLogicDb.ExecuteQuery("SELECT * FROM Tax_Regions Where GST_Type = 1")
        If dttaxRegion.Rows.Count > 0 Then
            cmbPUCGSTSGST.DataSource = dttaxRegion
            cmbPUCGSTSGST.DisplayMember = "Tax_Reg_Name"
            cmbPUCGSTSGST.ValueMember = "Tax_Reg_Code"
            cmbPUCGSTSGST.SelectedIndex = 0
        End If

        Dim dttaxRegionIGST As DataTable
        dttaxRegionIGST = DbLogicDb.ExecuteQuery("SELECT * FROM Tax_Regions Where GST_Type = 2")
        If dttaxRegionIGST.Rows.Count > 0 Then
            cmbPUIGST.DataSource = dttaxRegionIGST
            cmbPUIGST.DisplayMember = "Tax_Reg_Name"
            cmbPUIGST.ValueMember = "Tax_Reg_Code"
            cmbPUIGST.SelectedIndex = 0
        End If

        SQLPRConfig = ""
        SQLPUConfig = ""

        ' SQL Server gets SUBSTRING and WITH (NOLOCK), and the other engine gets Mid. Both are
        ' 1-based, so each version tests character 64 of config_1 for '0' or '1'. Number 0 or 1
        ' selects voucher configurations, and Number 0 or 3 selects return configurations.
        If ClsLOGICGlobal.PropLogicDB.IsSqlDatabase Then
            SQLPUConfig = "select Rpt_Name,Rpt_Code from rpt_cfg with (nolock) where rpt_category='PU' and (substring(config_1,64,1)='1' or substring(config_1,64,1)='0') and (Number=0 or Number=1)  Order By Rpt_Code"
            SQLPRConfig = "select Rpt_Name,Rpt_Code from rpt_cfg with (nolock) where rpt_category='PU' and (substring(config_1,64,1)='1' or substring(config_1,64,1)='0') and (Number=0 or Number=3)  Order By Rpt_Code"
        Else
            SQLPUConfig = "select Rpt_Name,Rpt_Code from rpt_cfg where rpt_category='PU' and (Mid(config_1,64,1)='1' or Mid(config_1,64,1)='0') and (Number=0 or Number=1)  Order By Rpt_Code"
            SQLPRConfig = "select Rpt_Name,Rpt_Code from rpt_cfg where rpt_category='PU' and (Mid(config_1,64,1)='1' or Mid(config_1,64,1)='0') and (Number=0 or Number=3)  Order By Rpt_Code"
        End If


        Dim dtPURConfig As DataTable
        Dim dtPRConfig As DataTable

        ' Counts rows, not distinct names. Example: if both the CGST/SGST and the IGST voucher
        ' configurations exist, the count is 2 and the voucher list stays empty. With one or none,
        ' the candidate list is offered.
        dtPURConfig = DbLogicDb.ExecuteQuery("select Rpt_Code from rpt_cfg where rpt_name IN('PURCHASE VOUCHER - CGST/SGST','PURCHASE VOUCHER - IGST') and rpt_category = 'PU'")
        If dtPURConfig.Rows.Count < 2 Then

            Dim dtPuConfig As DataTable
            dtPuConfig = DbLogicDb.ExecuteQuery(SQLPUConfig)

            If dtPuConfig.Rows.Count > 0 Then
                cmbPUConfig.DataSource = dtPuConfig
                cmbPUConfig.DisplayMember = "Rpt_Name"
                cmbPUConfig.ValueMember = "Rpt_Code"
                cmbPUConfig.SelectedIndex = 0
                varHasSource = True
            End If
        End If

        ' Same test for the two purchase-return names. It is independent of the voucher result, so
        ' either list can be empty while the other is filled.
        dtPRConfig = DbLogicDb.ExecuteQuery("select Rpt_Code from rpt_cfg where rpt_name IN('PURCHASE RETURN - CGST/SGST','PURCHASE RETURN - IGST') and rpt_category = 'PU'")
        If dtPRConfig.Rows.Count < 2 Then
            Dim dtPRPConfig As DataTable
            dtPRPConfig = DbLogicDb.ExecuteQuery(SQLPRConfig)

            If dtPRPConfig.Rows.Count > 0 Then
                cmbPRConfig.DataSource = dtPRPConfig
                cmbPRConfig.DisplayMember = "Rpt_Name"
                cmbPRConfig.ValueMember = "Rpt_Code"
                cmbPRConfig.SelectedIndex = 0
                varHasSource = True
            End If
        End If
        ' False when neither list was bound. This stops saves once all four GST configurations
        ' exist.
        btnSavePUConfig.Enabled = varHasSource
    End Sub
    ''' <summary>
    ''' Reloads the four series combos for the given branch. A group box is disabled when GetSeries
    ''' finds no series of its kind. Tax regions and print formats are queried once here and shared
    ''' by all four kinds.
    ''' </summary>
    Private Sub RefreshBillSeries(ByVal paraBranchCode As Integer)
        cmbSaleBillSeries.DataSource = Nothing
        cmbSaleBillSeries.Items.Clear()

        cmbSRBillSeries.DataSource = Nothing
        cmbSRBillSeries.Items.Clear()

        cmbChallanSeries.DataSource = Nothing
        cmbChallanSeries.Items.Clear()


        cmbChallanReturnSeries.DataSource = Nothing
        cmbChallanReturnSeries.Items.Clear()

        txtNewSLSeries.Text = ""
        txtNewSRSeries.Text = ""
        txtNewChallanSeries.Text = ""
        txtNewChallanReturnSeries.Text = ""


        GroupBoxSaleSeries.Enabled = True
        GroupBoxSRSeries.Enabled = True
        GroupBoxChSeries.Enabled = True
        GroupBoxCHRSeries.Enabled = True

        Dim dtTaxRegions As DataTable
        ' These start as empty tables so their Rows.Count checks below still work when Tax_Regions
        ' or the print list is empty and no copy is made.
        Dim dtSRTaxRegions As New DataTable
        Dim dtCHTaxRegions As New DataTable
        Dim dtCHRTaxRegions As New DataTable

        Dim dtSLPrints As DataTable
        Dim dtSRPrints As New DataTable
        Dim dtCHPrints As New DataTable
        Dim dtCHRPrints As New DataTable

        dtTaxRegions = DbLogicDb.ExecuteQuery("SELECT * FROM Tax_Regions")
        If dtTaxRegions.Rows.Count > 0 Then
            ' Each combo gets its own copy. Combos bound to the same DataTable on one form share a
            ' CurrencyManager, so picking a region in one would change all the others.
            dtSRTaxRegions = dtTaxRegions.Copy
            dtCHTaxRegions = dtTaxRegions.Copy
            dtCHRTaxRegions = dtTaxRegions.Copy
        End If

        ' The same SALE-PRIN print list feeds the default-print combos of all four kinds, copied
        ' for the same reason as the tax regions.
        dtSLPrints = DbLogicDb.ExecuteQuery("Select Rpt_Code,Rpt_Name From Rpt_Cfg Where Rpt_Category ='SALE-PRIN'")
        If dtSLPrints.Rows.Count > 0 Then
            dtSRPrints = dtSLPrints.Copy
            dtCHPrints = dtSLPrints.Copy
            dtCHRPrints = dtSLPrints.Copy
        End If

        ' Sale series: type SL, not filtered by outlet, and only series not flagged
        ' Show_In_Chal_SR.
        Dim dtSLSeries As DataTable = GetSeries(paraBranchCode, False, "SL", False)
        If dtSLSeries.Rows.Count > 0 Then
            If dtTaxRegions.Rows.Count > 0 Then
                cmbDefaultSLTaxRegion.DataSource = dtTaxRegions
                cmbDefaultSLTaxRegion.DisplayMember = "Tax_Reg_Name"
                cmbDefaultSLTaxRegion.ValueMember = "Tax_Reg_Code"
                ' Index 0 is a placeholder choice. Leaving the combo triggers GetDefaults, which
                ' may replace it with the stored defaults.
                cmbDefaultSLTaxRegion.SelectedIndex = 0
            End If

            If dtSLPrints.Rows.Count > 0 Then
                cmbSLDefaultPring.DataSource = dtSLPrints
                cmbSLDefaultPring.DisplayMember = "Rpt_Name"
                cmbSLDefaultPring.ValueMember = "Rpt_Code"
                If cmbSLDefaultPring.Items.Count > 0 Then
                    cmbSLDefaultPring.SelectedIndex = 0
                End If
            End If

            cmbSaleBillSeries.DataSource = dtSLSeries
            cmbSaleBillSeries.DisplayMember = "series"
            cmbSaleBillSeries.ValueMember = "series_code"
            ' Selects the first series by order_. GetDefaults runs only later, when the combo is
            ' validated.
            cmbSaleBillSeries.SelectedIndex = 0
        Else
            GroupBoxSaleSeries.Enabled = False
        End If

        ' Sale-return series are loaded the same way, with type SR and the return-flag condition
        ' set to 0.
        Dim dtSRSeries As DataTable = GetSeries(paraBranchCode, False, "SR", False)
        If dtSRSeries.Rows.Count > 0 Then
            If dtSRTaxRegions.Rows.Count > 0 Then
                cmbDefaultSRTaxRegion.DataSource = dtSRTaxRegions
                cmbDefaultSRTaxRegion.DisplayMember = "Tax_Reg_Name"
                cmbDefaultSRTaxRegion.ValueMember = "Tax_Reg_Code"
                cmbDefaultSRTaxRegion.SelectedIndex = 0
            End If

            If dtSRPrints.Rows.Count > 0 Then
                cmbSrDefaultPring.DataSource = dtSRPrints
                cmbSrDefaultPring.DisplayMember = "Rpt_Name"
                cmbSrDefaultPring.ValueMember = "Rpt_Code"
                If cmbSrDefaultPring.Items.Count > 0 Then
                    cmbSrDefaultPring.SelectedIndex = 0
                End If
            End If

            cmbSRBillSeries.DataSource = dtSRSeries
            cmbSRBillSeries.DisplayMember = "series"
            cmbSRBillSeries.ValueMember = "series_code"
            cmbSRBillSeries.SelectedIndex = 0
        Else
            GroupBoxSRSeries.Enabled = False
        End If


        ' Challan series are type CH with Show_In_Chal_SR false. The challan-return list below
        ' uses the same type with the flag true, so each CH series appears in exactly one of the
        ' two lists.
        Dim dtCHSeries As DataTable = GetSeries(paraBranchCode, False, "CH", False)
        If dtCHSeries.Rows.Count > 0 Then
            If dtCHTaxRegions.Rows.Count > 0 Then
                cmbDefaultCHTaxRegion.DataSource = dtCHTaxRegions
                cmbDefaultCHTaxRegion.DisplayMember = "Tax_Reg_Name"
                cmbDefaultCHTaxRegion.ValueMember = "Tax_Reg_Code"
                cmbDefaultCHTaxRegion.SelectedIndex = 0
            End If

            If dtCHPrints.Rows.Count > 0 Then
                cmbCHDefaultPring.DataSource = dtCHPrints
                cmbCHDefaultPring.DisplayMember = "Rpt_Name"
                cmbCHDefaultPring.ValueMember = "Rpt_Code"
                If cmbCHDefaultPring.Items.Count > 0 Then
                    cmbCHDefaultPring.SelectedIndex = 0
                End If
            End If

            cmbChallanSeries.DataSource = dtCHSeries
            cmbChallanSeries.DisplayMember = "series"
            cmbChallanSeries.ValueMember = "series_code"
            cmbChallanSeries.SelectedIndex = 0
        Else
            GroupBoxChSeries.Enabled = False
        End If

        ' Challan-return series: type CH with Show_In_Chal_SR true. This is the only call that
        ' sets that flag.
        Dim dtCHRSeries As DataTable = GetSeries(paraBranchCode, False, "CH", True)
        If dtCHRSeries.Rows.Count > 0 Then
            If dtCHRTaxRegions.Rows.Count > 0 Then
                cmbDefaultCHRTaxRegion.DataSource = dtCHRTaxRegions
                cmbDefaultCHRTaxRegion.DisplayMember = "Tax_Reg_Name"
                cmbDefaultCHRTaxRegion.ValueMember = "Tax_Reg_Code"
                cmbDefaultCHRTaxRegion.SelectedIndex = 0
            End If
            If dtCHRPrints.Rows.Count > 0 Then
                cmbCHRDefaultPring.DataSource = dtCHRPrints
                cmbCHRDefaultPring.DisplayMember = "Rpt_Name"
                cmbCHRDefaultPring.ValueMember = "Rpt_Code"
                If cmbCHRDefaultPring.Items.Count > 0 Then
                    cmbCHRDefaultPring.SelectedIndex = 0
                End If
            End If


            cmbChallanReturnSeries.DataSource = dtCHRSeries
            cmbChallanReturnSeries.DisplayMember = "series"
            cmbChallanReturnSeries.ValueMember = "series_code"
            cmbChallanReturnSeries.SelectedIndex = 0
        Else
            GroupBoxCHRSeries.Enabled = False
        End If
        ' Focus goes to the first combo so the user can work through the groups in order.
        cmbSaleBillSeries.Focus()
    End Sub
    ''' <summary>
    ''' Joins bill_ser to its bill_ser_fin_year row for the current financial year. It keeps visible
    ''' series of the given type in the branch, filtered by challan-return flag, by Stock_Trans and
    ''' by the user's access list, and sorts by order_. SerNum joins series and year number, e.g.
    ''' series "A" with number 12 gives "A-12". The combos display the plain series column instead.
    ''' </summary>
    Private Function GetSeries(ByVal paraBranchCode As Integer, ByVal ParaOutletWise As Boolean, ByVal paraType As String, ByVal paraChallanReturn As Boolean) As DataTable
        Dim vsql As String
        Dim vNewSQL As String = ""
        vsql = ""
        If ClsLOGICGlobal.PropLogicDB.IsSqlDatabase Then
            ' SQL Server concatenates with + and CAST and compares flags to 1 and 0. The other
            ' engine's branch uses &, CStr and True and False to build the same filter.
            vsql = " SELECT series + '-' + cast(bsfy.number as VarChar) as SerNum,bill_ser.series_code,series FROM bill_ser,bill_ser_fin_year    bsfy WHERE bill_ser.series_code=bsfy.series_code and bsfy.finyear='" & ClsLOGICGlobal.Financial_Year & "' and visible = 1 and type IN ('" & paraType & "') AND Branch_Code=" & paraBranchCode
            If paraChallanReturn Then
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = 1"
            Else
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = 0"
            End If
        Else
            vsql = " SELECT series & '-' & cstr(bsfy.number) as SerNum,bill_ser.series_code,series FROM bill_ser,bill_ser_fin_year bsfy WHERE    bill_ser.series_code=bsfy.series_code and bsfy.finyear='" & ClsLOGICGlobal.Financial_Year & "' and visible = True and type IN ('" & paraType & "') AND Branch_Code=" & paraBranchCode
            If paraChallanReturn Then
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = True"
            Else
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = False"
            End If
        End If
        ' Every caller in this form passes False, so the outlet condition is not added for any
        ' list shown here.
        If ParaOutletWise Then
            vsql = vsql & " AND store_code = " & ClsLOGICGlobal.Cod_OutletCode
        End If
        ' The Stock_Trans condition text comes from the database's Parse helper, which gives the
        ' boolean comparison in the current engine's syntax.
        vsql = vsql & " and " & ClsLOGICGlobal.PropLogicDB.Parse.ToBoolean("Bill_Ser.Stock_Trans", False)

        ' A non-blank access list limits results to the series codes it contains. Nothing or a
        ' blank string leaves the query unrestricted.
        vNewSQL = ClsGlobalBaseShared.ClsAccessRights.GetAccessSQL(ClassAccessRights.Access_Rights.BILL_SERIES)
        If Not vNewSQL Is Nothing Then
            If vNewSQL.Trim.Length > 0 Then
                vsql = vsql & " and bill_ser.series_code in (" & vNewSQL & ")"
            End If
        End If

        ' Ascending order_ puts the lowest-ordered series first, and that is the one selected by
        ' default.
        vsql = vsql & " order by order_"


        Return ClsLOGICGlobal.PropLogicDB.ExecuteQuery(vsql)
    End Function

    ''' <summary>
    ''' Applies the same year, visibility, type, branch and return-flag filters as GetSeries and
    ''' reads Order_ through ExecuteScaler.
    ''' </summary>
    Private Function GetSeriesOrder(ByVal paraBranchCode As Integer, ByVal ParaOutletWise As Boolean, ByVal paraType As String, ByVal paraChallanReturn As Boolean) As Integer
        Dim vsql As String
        Dim vNewSQL As String = ""
        vsql = ""
        If ClsLOGICGlobal.PropLogicDB.IsSqlDatabase Then
            vsql = " SELECT Order_ FROM bill_ser,bill_ser_fin_year    bsfy WHERE bill_ser.series_code=bsfy.series_code and bsfy.finyear='" & ClsLOGICGlobal.Financial_Year & "' and visible = 1 and type IN ('" & paraType & "') AND Branch_Code=" & paraBranchCode
            If paraChallanReturn Then
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = 1"
            Else
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = 0"
            End If
        Else
            vsql = " SELECT Order_ FROM bill_ser,bill_ser_fin_year bsfy WHERE    bill_ser.series_code=bsfy.series_code and bsfy.finyear='" & ClsLOGICGlobal.Financial_Year & "' and visible = True and type IN ('" & paraType & "') AND Branch_Code=" & paraBranchCode
            If paraChallanReturn Then
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = True"
            Else
                vsql = vsql & " AND bill_ser.Show_In_Chal_SR = False"
            End If
        End If
        If Not vNewSQL Is Nothing Then
            If vNewSQL.Trim.Length > 0 Then
                vsql = vsql & " and bill_ser.series_code in (" & vNewSQL & ")"
            End If
        End If
        ' An empty result becomes "" through & "" and then 0 through Val. CShort throws an
        ' overflow for an Order_ above 32767.
        Return CShort(Val(ClsLOGICGlobal.PropLogicDB.ExecuteScaler(vsql) & ""))
    End Function

    ''' <summary>
    ''' Shows each message raised by the patch object as an information box.
    ''' </summary>
    Private Sub ObjClassGSTPatch_ShowMessage(ByVal paraMsg As String) Handles ObjClassGSTPatch.ShowMessage
        MessageBox.Show(paraMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Ignored while a save is running. Otherwise it just closes the form.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        If VarInProgress Then Exit Sub
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If VarInProgress Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any failure to open the help page, such as no browser being registered, is ignored.
    ''' </summary>
    Private Sub LinkLabelHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHelp.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://help.example/gst/userguide.html")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbSaleBillSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSaleBillSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    ''' <summary>
    ''' Finds the SALE report configuration named after series paraSerCode in the selected branch,
    ''' joined to its ser_defaults row. It then preselects that stored tax region and print type on
    ''' the combos picked by ParaUseFor. Example: series 5 named "A" with Tax_Region_Code 3 sets
    ''' cmbDefaultSLTaxRegion to 3. A stored zero, or an empty combo, leaves the current selection
    ''' unchanged.
    ''' </summary>
    Private Sub GetDefaults(ByVal paraSerCode As Integer, ByVal ParaUseFor As String)
        Dim varIntTaxRegion As Integer = 0
        Dim varIntPrintType As Integer = 0
        Dim varqry As String
        ' Every kind, including returns and challans, is looked up under the SALE category. The
        ' match is by series name, not series code.
        varqry = "select ser_defaults.Tax_Region_Code, ser_defaults.Default_Print_Type from rpt_cfg, ser_defaults  where rpt_cfg.Rpt_Code = ser_defaults.Rpt_Code AND rpt_name=(select series from bill_ser where series_code = " & paraSerCode & ") and rpt_category='SALE' AND rpt_cfg.Branch_Code = " & cmbBranchSelection.SelectedValue
        Dim ldt As DataTable
        ldt = DbLogicDb.ExecuteQuery(varqry)
        If ldt.Rows.Count > 0 Then
            ' Both columns must be non-null, because the conversion of DBNull to Integer throws.
            varIntTaxRegion = ldt.Rows(0).Item("Tax_Region_Code")
            varIntPrintType = ldt.Rows(0).Item("Default_Print_Type")
            Select Case ParaUseFor
                Case "SL"
                    If varIntTaxRegion > 0 AndAlso cmbDefaultSLTaxRegion.Items.Count > 0 Then cmbDefaultSLTaxRegion.SelectedValue = varIntTaxRegion
                    If varIntPrintType > 0 AndAlso cmbSLDefaultPring.Items.Count > 0 Then cmbSLDefaultPring.SelectedValue = varIntPrintType
                Case "SR"
                    If varIntTaxRegion > 0 AndAlso cmbDefaultSRTaxRegion.Items.Count > 0 Then cmbDefaultSRTaxRegion.SelectedValue = varIntTaxRegion
                    If varIntPrintType > 0 AndAlso cmbSrDefaultPring.Items.Count > 0 Then cmbSrDefaultPring.SelectedValue = varIntPrintType
                Case "CH"
                    If varIntTaxRegion > 0 AndAlso cmbDefaultCHTaxRegion.Items.Count > 0 Then cmbDefaultCHTaxRegion.SelectedValue = varIntTaxRegion
                    If varIntPrintType > 0 AndAlso cmbCHDefaultPring.Items.Count > 0 Then cmbCHDefaultPring.SelectedValue = varIntPrintType
                Case "CHR"
                    If varIntTaxRegion > 0 AndAlso cmbDefaultCHRTaxRegion.Items.Count > 0 Then cmbDefaultCHRTaxRegion.SelectedValue = varIntTaxRegion
                    If varIntPrintType > 0 AndAlso cmbCHRDefaultPring.Items.Count > 0 Then cmbCHRDefaultPring.SelectedValue = varIntPrintType
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs after focus leaves the combo. SelectedValue &amp; "" with Val gives 0 when nothing is
    ''' selected, so no lookup is made then.
    ''' </summary>
    Private Sub cmbSaleBillSeries_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSaleBillSeries.Validated
        If Val(cmbSaleBillSeries.SelectedValue & "") > 0 Then
            GetDefaults(Val(cmbSaleBillSeries.SelectedValue & ""), "SL")
        End If
    End Sub

    Private Sub txtNewSLSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewSLSeries.KeyPress
        ' Typed characters are turned to upper case. The save handlers also call ToUpper, which
        ' covers pasted text.
        e.KeyChar = UCase(e.KeyChar)
    End Sub

    Private Sub txtNewSRSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewSRSeries.KeyPress
        e.KeyChar = UCase(e.KeyChar)
    End Sub

    Private Sub txtNewChallanSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewChallanSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub txtNewChallanSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewChallanSeries.KeyPress
        e.KeyChar = UCase(e.KeyChar)
    End Sub
    Private Sub txtNewChallanReturnSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewChallanReturnSeries.KeyPress
        e.KeyChar = UCase(e.KeyChar)
    End Sub

    Private Sub txtNewSLSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewSLSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)

    End Sub

    ''' <summary>
    ''' One handler serves both the tax-region and print combos of the sale group.
    ''' </summary>
    Private Sub cmbDefaultSLTaxRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDefaultSLTaxRegion.KeyDown, cmbSLDefaultPring.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub cmbSRBillSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSRBillSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub cmbDefaultSRTaxRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDefaultSRTaxRegion.KeyDown, cmbSrDefaultPring.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub txtNewSRSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewSRSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub cmbChallanSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbChallanSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub cmbChallanReturnSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbChallanReturnSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub txtNewChallanReturnSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewChallanReturnSeries.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub cmbDefaultCHTaxRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDefaultCHTaxRegion.KeyDown, cmbCHDefaultPring.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub

    Private Sub cmbDefaultCHRTaxRegion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDefaultCHRTaxRegion.KeyDown, cmbCHRDefaultPring.KeyDown
        ClsGlobalBaseShared.ClsCommFunc.EnterPress(e.KeyCode)
    End Sub
    Private Sub cmbSRBillSeries_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSRBillSeries.Validated
        If Val(cmbSRBillSeries.SelectedValue & "") > 0 Then
            GetDefaults(Val(cmbSRBillSeries.SelectedValue & ""), "SR")
        End If
    End Sub

    Private Sub cmbChallanSeries_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChallanSeries.Validated
        If Val(cmbChallanSeries.SelectedValue & "") > 0 Then
            GetDefaults(Val(cmbChallanSeries.SelectedValue & ""), "CH")
        End If
    End Sub

    Private Sub cmbChallanReturnSeries_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChallanReturnSeries.Validated
        If Val(cmbChallanReturnSeries.SelectedValue & "") > 0 Then
            GetDefaults(Val(cmbChallanReturnSeries.SelectedValue & ""), "CHR")
        End If
    End Sub

    ''' <summary>
    ''' Requires a selected sale series and a new name of one to four characters after trimming. The
    ''' new order is one less than the stored Order_ of the sale series, so the new series sorts
    ''' ahead of it; e.g. 3 gives 2, while 0 or no row gives -1. It then finds the SALE report code
    ''' of the selected series, with single quotes doubled, and calls SaveSaleBillSeries. A code of
    ''' 0 ends the handler with no save and no message.
    ''' </summary>
    Private Sub btnSaveSLBillSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSLBillSeries.Click
        Dim varSeriesSaved As Boolean = False
        Try
            VarInProgress = True
            Me.Cursor = Cursors.WaitCursor
            If cmbSaleBillSeries.Items.Count > 0 AndAlso Not txtNewSLSeries.Text.Trim = "" Then
                If Len(txtNewSLSeries.Text.Trim) > 4 Then
                    MessageBox.Show("Sale Bill Series Name Can Not Exceed 4 Characters...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNewSLSeries.Focus()
                    ' Leaving inside Try still runs Finally, which restores the cursor and clears
                    ' VarInProgress.
                    Exit Sub
                End If
                Dim varOrder As Integer = GetSeriesOrder(cmbBranchSelection.SelectedValue, False, "SL", False)
                If varOrder > 0 Then
                    varOrder = varOrder - 1
                Else
                    varOrder = -1
                End If


                Dim SeriesFromCode As Double = Val(DbLogicDb.ExecuteScaler("select Rpt_Code from rpt_cfg where rpt_Name=('" & cmbSaleBillSeries.Text.Trim.Replace("'", "''") & "') and Rpt_Category ='SALE' and Branch_Code=" & cmbBranchSelection.SelectedValue & "") & "")
                If SeriesFromCode > 0 Then
                    If ObjClassGSTPatch.SaveSaleBillSeries(cmbBranchSelection.SelectedValue, SeriesFromCode, txtNewSLSeries.Text.Trim.ToUpper, "SL", cmbDefaultSLTaxRegion.SelectedValue, Val(cmbSLDefaultPring.SelectedValue & ""), varOrder) Then
                        ' Reloading clears the new-name box and shows the new series in the list.
                        ' Disabling the button stops a second click from saving the same name
                        ' again.
                        RefreshBillSeries(cmbBranchSelection.SelectedValue)
                        btnSaveSLBillSeries.Enabled = False
                        varSeriesSaved = True
                    End If
                End If
            End If
        Catch ex As Exception
            DisplayError(ex)
        Finally
            Me.Cursor = Cursors.Default
            VarInProgress = False
            If varSeriesSaved Then
                ' Runs only after a successful save, and after VarInProgress has been cleared.
                MoveToNext("SL")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the sale save, for type SR. Its order and report code come from the selected
    ''' sale-return series.
    ''' </summary>
    Private Sub btnSaveSRSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSRSeries.Click
        Dim varSeriesSaved As Boolean = False
        Try
            VarInProgress = True
            Me.Cursor = Cursors.WaitCursor
            If cmbSRBillSeries.Items.Count > 0 AndAlso Not txtNewSRSeries.Text.Trim = "" Then
                If Len(txtNewSRSeries.Text.Trim) > 4 Then
                    MessageBox.Show("Sale Return Series Name Can Not Exceed 4 Characters...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNewSRSeries.Focus()
                    Exit Sub
                End If
                Dim varOrder As Integer = GetSeriesOrder(cmbBranchSelection.SelectedValue, False, "SR", False)
                If varOrder > 0 Then
                    varOrder = varOrder - 1
                Else
                    varOrder = -1
                End If
                Dim SeriesFromCode As Double = Val(DbLogicDb.ExecuteScaler("select Rpt_Code from rpt_cfg where rpt_Name=('" & cmbSRBillSeries.Text.Trim.Replace("'", "''") & "') and Rpt_Category ='SALE' and Branch_Code=" & cmbBranchSelection.SelectedValue & "") & "")
                If SeriesFromCode > 0 Then
                    If ObjClassGSTPatch.SaveSaleBillSeries(cmbBranchSelection.SelectedValue, SeriesFromCode, txtNewSRSeries.Text.Trim.ToUpper, "SR", cmbDefaultSRTaxRegion.SelectedValue, Val(cmbSrDefaultPring.SelectedValue & ""), varOrder) Then
                        RefreshBillSeries(cmbBranchSelection.SelectedValue)
                        btnSaveSRSeries.Enabled = False
                        varSeriesSaved = True
                    End If
                End If
            End If
        Catch ex As Exception
            DisplayError(ex)
        Finally
            Me.Cursor = Cursors.Default
            VarInProgress = False
            If varSeriesSaved Then
                MoveToNext("SR")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for challans. The order comes from CH series without the return flag, and "CH" is
    ''' passed to the save.
    ''' </summary>
    Private Sub btnSaveCHSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveCHSeries.Click
        Dim varSeriesSaved As Boolean = False
        Try
            VarInProgress = True
            Me.Cursor = Cursors.WaitCursor
            If cmbChallanSeries.Items.Count > 0 AndAlso Not txtNewChallanSeries.Text.Trim = "" Then
                If Len(txtNewChallanSeries.Text.Trim) > 4 Then
                    MessageBox.Show("Challan Series Name Can Not Exceed 4 Characters...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNewChallanSeries.Focus()
                    Exit Sub
                End If
                Dim varOrder As Integer = GetSeriesOrder(cmbBranchSelection.SelectedValue, False, "CH", False)
                If varOrder > 0 Then
                    varOrder = varOrder - 1
                Else
                    varOrder = -1
                End If

                Dim SeriesFromCode As Double = Val(DbLogicDb.ExecuteScaler("select Rpt_Code from rpt_cfg where rpt_Name=('" & cmbChallanSeries.Text.Trim.Replace("'", "''") & "') and Rpt_Category ='SALE' and Branch_Code=" & cmbBranchSelection.SelectedValue & "") & "")
                If SeriesFromCode > 0 Then
                    If ObjClassGSTPatch.SaveSaleBillSeries(cmbBranchSelection.SelectedValue, SeriesFromCode, txtNewChallanSeries.Text.Trim.ToUpper, "CH", cmbDefaultCHTaxRegion.SelectedValue, Val(cmbCHDefaultPring.SelectedValue & ""), varOrder) Then
                        RefreshBillSeries(cmbBranchSelection.SelectedValue)
                        btnSaveCHSeries.Enabled = False
                        varSeriesSaved = True
                    End If
                End If
            End If
        Catch ex As Exception
            DisplayError(ex)
        Finally
            Me.Cursor = Cursors.Default
            VarInProgress = False
            If varSeriesSaved Then
                MoveToNext("CH")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for challan returns. The order comes from CH series with the return flag set, and
    ''' "CHR" is passed to the save.
    ''' </summary>
    Private Sub btnSaveCHRSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveCHRSeries.Click
        Dim varSeriesSaved As Boolean = False
        Try
            VarInProgress = True
            Me.Cursor = Cursors.WaitCursor
            If cmbChallanReturnSeries.Items.Count > 0 AndAlso Not txtNewChallanReturnSeries.Text.Trim = "" Then
                If Len(txtNewChallanReturnSeries.Text.Trim) > 4 Then
                    MessageBox.Show("Challan Return Series Name Can Not Exceed 4 Characters...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNewChallanReturnSeries.Focus()
                    Exit Sub
                End If
                Dim varOrder As Integer = GetSeriesOrder(cmbBranchSelection.SelectedValue, False, "CH", True)
                If varOrder > 0 Then
                    varOrder = varOrder - 1
                Else
                    varOrder = -1
                End If
                Dim SeriesFromCode As Double = Val(DbLogicDb.ExecuteScaler("select Rpt_Code from rpt_cfg where rpt_Name=('" & cmbChallanReturnSeries.Text.Trim.Replace("'", "''") & "') and Rpt_Category ='SALE' and Branch_Code=" & cmbBranchSelection.SelectedValue & "") & "")
                If SeriesFromCode > 0 Then
                    If ObjClassGSTPatch.SaveSaleBillSeries(cmbBranchSelection.SelectedValue, SeriesFromCode, txtNewChallanReturnSeries.Text.Trim.ToUpper, "CHR", cmbDefaultCHRTaxRegion.SelectedValue, Val(cmbCHRDefaultPring.SelectedValue & ""), varOrder) Then
                        RefreshBillSeries(cmbBranchSelection.SelectedValue)
                        btnSaveCHRSeries.Enabled = False
                        varSeriesSaved = True
                    End If
                End If
            End If
        Catch ex As Exception
            DisplayError(ex)
        Finally
            Me.Cursor = Cursors.Default
            VarInProgress = False
            If varSeriesSaved Then
                MoveToNext("CHR")
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Moves focus to the next group's series combo only when that group is enabled. If it is
    ''' disabled, focus stays where it is rather than skipping ahead. After a challan-return save,
    ''' focus goes to Next if it is visible. Any focus error is ignored.
    ''' </summary>
    Private Sub MoveToNext(ByVal paraSeriesSave As String)
        Try
            Select Case paraSeriesSave
                Case "SL"
                    If GroupBoxSRSeries.Enabled Then
                        cmbSRBillSeries.Focus()
                        Exit Sub
                    End If
                Case "SR"
                    If GroupBoxChSeries.Enabled Then
                        cmbChallanSeries.Focus()
                        Exit Sub
                    End If
                Case "CH"
                    If GroupBoxCHRSeries.Enabled Then
                        cmbChallanReturnSeries.Focus()
                        Exit Sub
                    End If
                Case "CHR"
                    If (btnNext.Visible) Then
                        btnNext.Focus()
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reloads the series lists for the newly chosen branch, except while Load is running.
    ''' </summary>
    Private Sub cmbBranchSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBranchSelection.SelectedIndexChanged
        Try
            If VarForLoad Then Exit Sub
            If cmbBranchSelection.Items.Count > 0 Then
                RefreshBillSeries(cmbBranchSelection.SelectedValue)
            End If

        Catch ex As Exception
            DisplayError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For each bound list, makes two SavePUConfig calls: one for the CGST/SGST name with the
    ''' region from cmbPUCGSTSGST, and one for the IGST name with the region from cmbPUIGST. Both
    ''' use the configuration selected in that list.
    ''' </summary>
    Private Sub btnSavePUConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePUConfig.Click
        Dim varConfigSaved As Boolean = False
        Dim varPUConfigSaved As Boolean = False
        Try
            VarInProgress = True
            Me.Cursor = Cursors.WaitCursor
            If cmbPUConfig.Items.Count > 0 Then
                ' varPUConfigSaved ends up holding the result of the last SavePUConfig call made.
                ' Earlier results are overwritten, so a failed call followed by a successful one
                ' still counts as saved.
                varConfigSaved = ObjClassGSTPatch.SavePUConfig(cmbPUConfig.SelectedValue, "PURCHASE VOUCHER - CGST/SGST", cmbPUCGSTSGST.SelectedValue, "PU")
                If varConfigSaved Then varPUConfigSaved = True
                varConfigSaved = ObjClassGSTPatch.SavePUConfig(cmbPUConfig.SelectedValue, "PURCHASE VOUCHER - IGST", cmbPUIGST.SelectedValue, "PU")

                If varConfigSaved Then
                    varPUConfigSaved = True
                Else
                    varPUConfigSaved = False
                End If

            End If
            ' Purchase returns use the same two region combos as purchase vouchers, with "PR" in
            ' place of "PU".
            If cmbPRConfig.Items.Count > 0 Then

                varConfigSaved = ObjClassGSTPatch.SavePUConfig(cmbPRConfig.SelectedValue, "PURCHASE RETURN - CGST/SGST", cmbPUCGSTSGST.SelectedValue, "PR")
                If varConfigSaved Then
                    varPUConfigSaved = True
                Else
                    varPUConfigSaved = False
                End If

                varConfigSaved = ObjClassGSTPatch.SavePUConfig(cmbPRConfig.SelectedValue, "PURCHASE RETURN - IGST", cmbPUIGST.SelectedValue, "PR")
                If varConfigSaved Then
                    varPUConfigSaved = True
                Else
                    varPUConfigSaved = False
                End If

            End If

            ' RefreshPUConfig rechecks the GST-named configurations. Once both names of a kind
            ' exist, that kind's list stays empty on later reloads.
            If varPUConfigSaved Then
                RefreshPUConfig()
                btnSavePUConfig.Enabled = False
            End If


        Catch ex As Exception
            DisplayError(ex)
        Finally
            Me.Cursor = Cursors.Default
            VarInProgress = False
            If varPUConfigSaved Then
                MoveToNext("SL")
            End If
        End Try
    End Sub

End Class
