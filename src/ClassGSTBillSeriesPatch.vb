' Creates GST bill series and purchase configurations by cloning existing ones inside a database
' transaction, and seeds their tax calculation rows from a template dataset. SaveSaleBillSeries
' adds or reuses a bill_ser row and drives the sale configuration UI wrapper to create a
' configuration. Its code comes back through the SaveConfigurationComplete handler into
' VarNewSLConfigCode, which the rest of the method uses. SavePUConfig does the same for purchase
' configurations through SavePUConfiguration and UpdatePUConfig. GetGSTPatchFile must run before
' either save, because both read the CalculationConfig template from VarDsMainPatch through
' GetMasterTable. CreatePatchDataSet writes that template as an XML file with the same name as the
' resource that GetGSTPatchFile reads.
#Region "IMPORTS"
Imports Logic.NET.Win.Base
Imports Logic.NET.Global
Imports Logic.NET.LogicCommDll
Imports Logic.NET.UI.Wrapper.Sales
Imports Logic.NET.Forms.Common
Imports LogicADONET
Imports Logic.NET.Shared

#End Region

Public Class ClassGSTBillSeriesPatch
#Region "Dim's"
    Public Event ShowMessage(ByVal paraMsg As String)
    ''' <summary>
    ''' Template tables read from the embedded patch XML by GetGSTPatchFile. It is empty until that
    ''' call, and GetMasterTable returns Nothing for any table it does not hold.
    ''' </summary>
    Dim VarDsMainPatch As New DataSet
    ''' <summary>
    ''' Declared WithEvents so that _frmSaleConfiguration_SaveConfigurationComplete receives the
    ''' code of each configuration this wrapper saves.
    ''' </summary>
    Dim WithEvents _frmSaleConfiguration As ClassUISaleConfiguration
    Dim _frmCopySaleConfig As ClassUICopySaleConfig
    ''' <summary>
    ''' Sale configuration code used for every later step of SaveSaleBillSeries. It is reset to 0 at
    ''' the start of each call. The event handler sets it when a new series is created, and it takes
    ''' the source configuration code when an existing series is updated.
    ''' </summary>
    Dim VarNewSLConfigCode As Int32 = 0
    Dim _frmCopyPUConfig As ClassUICopySaleConfig
#End Region


    ''' <summary>
    ''' Returns True only when both a series code and a configuration code are positive at the end.
    ''' Returns False when the user declines to update an existing series. Any failure after the
    ''' transaction starts is rolled back and rethrown. paraUseFor selects the series type and the
    ''' template rows: SL, SR, CH or CHR.
    ''' </summary>
    Public Function SaveSaleBillSeries(ByVal paraBranchCode As Int32, ByVal paraSourceConfigCode As Int32, ByVal paraNewSeriesName As String, ByVal paraUseFor As String, ByVal paraTaxRegionCode As Int32, ByVal paraPrintCode As Int32, ByVal paraOrder As Int32) As Boolean
        Dim VarOK As Boolean = False
        Dim VarSeriesCode As Int32 = 0
        Dim VarOrder As Int32 = 0
        VarNewSLConfigCode = 0
        Dim VarClsLOGICGlobal As New ClassLOGICGlobal
        Dim VarClsGlobalBase As ClassGlobalBase
        Dim VarSameConfigurationAndSeries As Boolean = False
        Dim VarDTGSTAppSeries As DataRow()
        Dim VarSeriesName As String
        Dim VarDtGSTApp As DataTable
        Dim VarDtCalculationConfig As DataTable
        Dim VarGSTAppRow As DataRow
        Dim VarDtColumn As DataColumn
        Dim VarDefAccount As Double
        Dim VarDTSourceSeriesDefault As DataTable
        Dim VarCloneSeriesDefaultRow As DataRow
        Dim VarCloneSeriesDefaultColumn As DataColumn
        Dim VarDTTouchConfig As DataTable
        Dim VarTouchConfigCode As Double
        Dim VarTouchCloneRow As DataRow
        Dim VarTouchAppCloneColumn As DataColumn
        Dim VarResult As Object
        Dim ex As Exception

        Dim VarDb As LogicADONET.LogicDataConnection
        Dim VarPrintingList As String

        Try
            ' Opens the company database for the requested branch. Every query below runs on the
            ' connection taken from this global object, not on the shared connection.
            VarClsLOGICGlobal.DataPath("", "")
            VarClsLOGICGlobal.ConnectToCompany(VarClsLOGICGlobal.Cod_Code, VarClsLOGICGlobal.Financial_Year, paraBranchCode)
            VarClsGlobalBase = New ClassGlobalBase(VarClsLOGICGlobal)
            VarDb = VarClsGlobalBase.ClsLogicGlobal.PropLogicDB

            ' Doubling single quotes keeps a name such as O'Neil valid inside the literal.
            ' Appending an empty string before Val turns a missing row or a null into 0.
            VarSeriesCode = Val(VarDb.ExecuteScaler("SELECT Series_Code FROM bill_ser WHERE Series ='" & paraNewSeriesName.Trim.Replace("'", "''") & "' AND Branch_Code = " & paraBranchCode & "") & "")
            ' A series with this name already exists in the branch. On Yes, its code is kept, and
            ' the source configuration itself becomes the configuration to update. On No, the
            ' method leaves before any transaction is opened, so there is nothing to roll back.
            If VarSeriesCode > 0 Then
                If MessageBox.Show("Calculation Mode Will be Updated in Current Series, Are You Sure to Update Existing Bill Series?", "Confirm Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                    VarSameConfigurationAndSeries = True
                    VarNewSLConfigCode = paraSourceConfigCode
                Else
                    Return False
                End If
            End If
            ' VarOK is set only after BeginTransaction, so the catch block rolls back only when a
            ' transaction is actually open.
            VarDb.BeginTransaction()
            VarOK = True
            If Not VarSameConfigurationAndSeries Then
                If paraOrder <= 0 Then
                    ' The new series goes after the highest existing order. An empty table gives
                    ' MAX = NULL, which Val reads as 0, so the first series gets order 1.
                    VarOrder = Val(VarDb.ExecuteScaler("SELECT MAX(Order_) FROM bill_ser ") & "") + 1
                Else
                    VarOrder = paraOrder
                End If
                VarDb.InsertRecord("bill_ser")
                VarDb.SetFieldValue("Series", paraNewSeriesName.Trim)
                VarDb.SetFieldValue("Branch_Code", paraBranchCode)
                ' A CHR series is stored with type CH plus the Show_In_Chal_SR flag, rather than
                ' with its own type code.
                If paraUseFor = "CHR" Then
                    VarDb.SetFieldValue("Type", "CH")
                    VarDb.SetFieldValue("Show_In_Chal_SR", True)
                Else
                    VarDb.SetFieldValue("Type", paraUseFor.Trim)
                End If
                VarDb.SetFieldValue("Visible", True)
                VarDb.SetFieldValue("Order_", VarOrder)
                VarDb.SetFieldValue("Number", 0)
                ' VarSeriesCode is 0 on this path before the call, so the check below passes only
                ' if Update sets it to the new series code.
                VarDb.Update(VarSeriesCode)

                If VarSeriesCode > 0 Then
                    ' Registers the new series for the financial year the company connection was
                    ' opened with.
                    VarDb.InsertRecord("bill_ser_fin_year")
                    VarDb.SetFieldValue("Series_Code", VarSeriesCode)
                    VarDb.SetFieldValue("FinYear", VarClsLOGICGlobal.Financial_Year)
                    VarDb.Update()

                    'COPY SALE CONFIGURATION

                    _frmSaleConfiguration = New ClassUISaleConfiguration(VarClsGlobalBase)
                    _frmSaleConfiguration.PropDoNotBeginTrans = True
                    ' Loads the wrapper and puts the series name into its configuration combo.
                    ' Validating the combo and saving with Yes then creates the configuration.
                    ' SaveConfigurationComplete must fire during SaveConfigurationForGST, because
                    ' the next check reads the code that the handler stores.
                    _frmSaleConfiguration.RaiseFormLoad(Nothing)
                    _frmSaleConfiguration.DBComboConfiguration.Text = paraNewSeriesName.Trim
                    _frmSaleConfiguration.DBComboConfiguration.RaiseValidated()
                    _frmSaleConfiguration.SaveConfigurationForGST(LogicMsgBoxResult.Yes)


                    ' Zero means the save event either reported failure or never set a code.
                    If VarNewSLConfigCode > 0 Then
                        _frmCopySaleConfig = New ClassUICopySaleConfig(VarClsGlobalBase)
                        _frmCopySaleConfig.PropDestConfigCode = VarNewSLConfigCode
                        _frmCopySaleConfig.PropDestSeriesCode = VarSeriesCode
                        _frmCopySaleConfig.PropRpt_Category = "SALE"
                        _frmCopySaleConfig.RaiseFormLoad(Nothing)
                        ' Copies the source configuration's settings into the new configuration
                        ' and attaches it to the new series.
                        If Not _frmCopySaleConfig.CopyConfigurationForGST(paraSourceConfigCode, True) Then
                            ' The WarningException lands in the outer catch, which rolls back the
                            ' series and year rows already inserted.
                            Throw New System.ComponentModel.WarningException("Copy Configuration Failed...")
                        End If
                    Else
                        Throw New System.ComponentModel.WarningException("Configuration Creation Process Failed...")
                    End If
                Else
                    Throw New System.ComponentModel.WarningException("Sereis Creation Process Failed...")
                End If
            End If

            'IF TYPES SL, SR, CHR, SH CONFIG IN TABLE CALCULATION CONFIG

            VarDtGSTApp = New DataTable
            ' Comes from the patch dataset. This is Nothing unless GetGSTPatchFile has loaded it,
            ' and then the Select below fails.
            VarDtCalculationConfig = GetMasterTable("CalculationConfig")
            ' Maps the series type to the template series held in the patch: SL to LD, SR to SR,
            ' CH to SH, CHR to CHR. Any other value stays NN, matches no rows and leaves
            ' VarDtGSTApp empty, so no calculation rows are written.
            VarSeriesName = "NN"
            Select Case paraUseFor
                Case "SL"
                    VarSeriesName = "LD"
                Case "SR"
                    VarSeriesName = "SR"
                Case "CH"
                    VarSeriesName = "SH"
                Case "CHR"
                    VarSeriesName = "CHR"
            End Select

            VarDTGSTAppSeries = VarDtCalculationConfig.Select(" Series = '" & VarSeriesName & "'")
            ' CopyToDataTable throws on an empty array, so it runs only when at least one template
            ' row matched.
            If (VarDTGSTAppSeries IsNot Nothing) AndAlso (VarDTGSTAppSeries.Count > 0) Then
                VarDtGSTApp = VarDTGSTAppSeries.CopyToDataTable
            End If

            ' One CalculationConfig row per template category, keyed by the series code and the
            ' category name. An existing row is edited, so running again for the same series
            ' updates the row instead of adding a duplicate.
            For Each VarGSTAppRow In VarDtGSTApp.Rows
                If Not (Val(VarDb.ExecuteScaler(" SELECT Code FROM CalculationConfig WHERE rpt_code=" & VarSeriesCode & " and category_name='" & VarGSTAppRow("Category_Name").ToString.Replace("'", "''") & "'") & "") > 0) Then
                    VarDb.InsertRecord("CalculationConfig")
                    VarDb.SetFieldValue("Rpt_Code", VarSeriesCode)
                    VarDb.SetFieldValue("Category_Name", VarGSTAppRow("Category_Name"))
                Else
                    VarDb.EditRecord("CalculationConfig", " WHERE rpt_code=" & VarSeriesCode & " and category_name='" & VarGSTAppRow("Category_Name").ToString.Replace("'", "''") & "'")
                End If
                For Each VarDtColumn In VarDtGSTApp.Columns
                    ' The key columns and the joined Series column are skipped. Rpt_Code and
                    ' Category_Name were already set on insert or fixed by the edit filter.
                    If VarDtColumn.ColumnName.ToUpper = "Series".ToUpper Then Continue For
                    If VarDtColumn.ColumnName.ToUpper = "Code".ToUpper Then Continue For
                    If VarDtColumn.ColumnName.ToUpper = "Rpt_Code".ToUpper Then Continue For
                    If VarDtColumn.ColumnName.ToUpper = "Category_Name".ToUpper Then Continue For
                    ' A positive template Default_Account is never copied. For the EXCISE/UNIT
                    ' category only, it is replaced by the code of the account named ADD CESS
                    ' CHARGE when one exists. Example: template value 57, lookup returns 12, so 12
                    ' is written. If the lookup finds nothing, or the category differs, the field
                    ' is left as inserted or as stored. Values of zero or below go through the
                    ' Else branch and are copied as they are.
                    If VarDtColumn.ColumnName.ToUpper = "Default_Account".ToUpper AndAlso VarGSTAppRow(VarDtColumn.ColumnName) > 0 Then
                        If VarGSTAppRow("Category_Name").ToString.Trim.ToUpper = "EXCISE/UNIT" Then
                            VarDefAccount = Val(VarDb.ExecuteScaler("SELECT Act_Code FROM Accounts WHERE Act_Name = 'ADD CESS CHARGE'") & "")
                            If VarDefAccount > 0 Then
                                VarDb.SetFieldValue(VarDtColumn.ColumnName, CInt(VarDefAccount))
                            End If
                        End If
                    Else
                        VarDb.SetFieldValue(VarDtColumn.ColumnName, VarGSTAppRow(VarDtColumn.ColumnName))
                    End If
                Next
                VarDb.Update()
            Next

            'copy ser default:
            VarDTSourceSeriesDefault = VarDb.ExecuteQuery("SELECT * FROM ser_defaults Where Rpt_Code =" & paraSourceConfigCode)
            If VarDTSourceSeriesDefault.Rows.Count > 0 Then
                For Each VarCloneSeriesDefaultRow In VarDTSourceSeriesDefault.Rows
                    ' Checked once per source row. After the first row is written, any further
                    ' source rows edit that same destination row.
                    If Not (Val(VarDb.ExecuteScaler("select rpt_code from ser_defaults where rpt_code = " & VarNewSLConfigCode & "") & "") > 0) Then
                        VarDb.InsertRecord("ser_defaults")
                        VarDb.SetFieldValue("Rpt_Code", VarNewSLConfigCode)
                    Else
                        'COPY SERIES
                        VarDb.EditRecord("ser_defaults", " WHERE rpt_code=" & VarNewSLConfigCode & "")
                    End If
                    For Each VarCloneSeriesDefaultColumn In VarDTSourceSeriesDefault.Columns
                        If VarCloneSeriesDefaultColumn.ColumnName.ToUpper = "Rpt_Code".ToUpper Then
                            Continue For
                        End If
                        ' The tax region and the print type come from the caller instead of the
                        ' source.
                        If VarCloneSeriesDefaultColumn.ColumnName.ToUpper = "Tax_Region_Code".ToUpper Then
                            VarDb.SetFieldValue("Tax_Region_Code", paraTaxRegionCode)
                            Continue For
                        End If
                        If VarCloneSeriesDefaultColumn.ColumnName.ToUpper = "Default_Print_Type".ToUpper Then
                            VarDb.SetFieldValue("Default_Print_Type", paraPrintCode)
                            Continue For
                        End If

                        ' The printing list is never copied from the source. An existing
                        ' destination list gets the print code appended: "3,5" with code 7 becomes
                        ' "3,5,7". A blank list, or no stored destination row yet, leaves the
                        ' field unset.
                        If VarCloneSeriesDefaultColumn.ColumnName.ToUpper = "Default_Printing_List".ToUpper Then
                            VarPrintingList = VarDb.ExecuteScaler("select Default_Printing_List from ser_defaults where rpt_code = " & VarNewSLConfigCode & "") & ""
                            If VarPrintingList.Trim <> "" Then
                                VarPrintingList = VarPrintingList & "," & paraPrintCode
                                VarDb.SetFieldValue("Default_Printing_List", VarPrintingList)
                            End If
                            Continue For
                        End If
                        VarDb.SetFieldValue(VarCloneSeriesDefaultColumn.ColumnName, VarCloneSeriesDefaultRow(VarCloneSeriesDefaultColumn.ColumnName))
                    Next
                    VarDb.Update()
                Next
            Else
                ' With no source defaults, a row is inserted with single-space placeholders.
                ' Default_Item_Groups gets "|0" instead, and the print type and tax region come
                ' from the caller.
                VarDb.InsertRecord("ser_defaults")
                VarDb.SetFieldValue("Rpt_Code", VarNewSLConfigCode)
                VarDb.SetFieldValue("Comp_Code", " ")
                VarDb.SetFieldValue("Godown_Code", " ")
                VarDb.SetFieldValue("Remarks_1", " ")
                VarDb.SetFieldValue("Remarks_2", " ")
                VarDb.SetFieldValue("Remarks_3", " ")
                VarDb.SetFieldValue("Default_Print_Type", paraPrintCode)
                VarDb.SetFieldValue("Tax_Region_Code", paraTaxRegionCode)
                VarDb.SetFieldValue("Default_Price_List", " ")
                VarDb.SetFieldValue("Cust_Codes_For_Cash_Cust", " ")
                VarDb.SetFieldValue("Default_Printing_List", " ")
                VarDb.SetFieldValue("Default_Account_Groups", " ")
                VarDb.SetFieldValue("Profit_Settings", " ")
                VarDb.SetFieldValue("Barcode_Qty_Seperator", " ")
                VarDb.SetFieldValue("Default_Item_Groups", "|0")
                VarDb.SetFieldValue("Default_Lot_PreFix", " ")
                VarDb.SetFieldValue("Default_Tax_Type_Codes", " ")
                VarDb.Update()
            End If


            'TOUCH SCREEN
            VarDTTouchConfig = VarDb.ExecuteQuery("SELECT * FROM Rpt_Cfg Where Rpt_Category ='SALE-TOUCH' AND Rpt_Name IN(SELECT Rpt_Name FROM Rpt_Cfg Where Rpt_Code = " & paraSourceConfigCode & ")")
            For Each VarTouchCloneRow In VarDTTouchConfig.Rows
                ' The check uses the new series name. Once one clone is inserted, later rows in
                ' the loop find it and add nothing, and a series that already has a touch
                ' configuration gets no new one.
                VarTouchConfigCode = Val(VarDb.ExecuteScaler("select rpt_code from Rpt_Cfg where Rpt_Category ='SALE-TOUCH' AND Rpt_Name ='" & paraNewSeriesName.Replace("'", "''") & "'") & "")
                If VarTouchConfigCode <= 0 Then
                    VarDb.InsertRecord("Rpt_Cfg")
                    For Each VarTouchAppCloneColumn In VarDTTouchConfig.Columns
                        If VarTouchAppCloneColumn.ColumnName.ToUpper = "Rpt_Code".ToUpper Then
                            Continue For
                        End If
                        If VarTouchAppCloneColumn.ColumnName.ToUpper = "Rpt_Name".ToUpper Then
                            VarDb.SetFieldValue(VarTouchAppCloneColumn.ColumnName, paraNewSeriesName)
                            Continue For
                        End If
                        If VarTouchAppCloneColumn.ColumnName.ToUpper = "Rpt_Category".ToUpper Then
                            VarDb.SetFieldValue(VarTouchAppCloneColumn.ColumnName, "SALE-TOUCH")
                            Continue For
                        End If
                        ' The clone is linked to the new sale configuration through
                        ' Parent_rpt_Code. The category is forced to SALE-TOUCH and the key column
                        ' is left to the database.
                        If VarTouchAppCloneColumn.ColumnName.ToUpper = "Parent_rpt_Code".ToUpper Then
                            VarDb.SetFieldValue(VarTouchAppCloneColumn.ColumnName, VarNewSLConfigCode)
                            Continue For
                        End If
                        VarDb.SetFieldValue(VarTouchAppCloneColumn.ColumnName, VarTouchCloneRow(VarTouchAppCloneColumn.ColumnName))
                    Next
                    VarDb.Update()
                End If
            Next

            ' Sets character 86 (1-based) of Config_2 to "f" for the new configuration. A null
            ' value or a string shorter than 86 characters makes Mid throw. The empty catch
            ' absorbs that, so the transaction still commits.
            Try
                VarResult = VarDb.ExecuteScaler("SELECT Config_2 FROM Rpt_Cfg WHERE Rpt_Code = " & VarNewSLConfigCode)
                Dim VarConfig2 As String
                VarConfig2 = VarResult
                Mid(VarConfig2, 86, 1) = "f"
                VarDb.ExecuteQuery("Update Rpt_Cfg Set Config_2 ='" & VarConfig2.Trim.Replace("'", "''") & "' WHERE Rpt_Code = " & VarNewSLConfigCode)
            Catch ex
            End Try

            ' Commits the series, configuration, calculation, defaults and touch rows together.
            VarDb.CommitTransaction()
            VarOK = True
            VarDb = Nothing

            If VarSeriesCode > 0 AndAlso VarNewSLConfigCode > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex
            ' Failures before BeginTransaction, such as the connection or the confirm dialog, skip
            ' the rollback because VarOK is still False.
            If VarOK Then
                VarClsLOGICGlobal.PropLogicDB.RollBackTransaction()
            End If
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Purchase counterpart of SaveSaleBillSeries. It uses the shared connection, has no bill
    ''' series, and keys every row by the new configuration code. paraUseFor PU or PR selects the
    ''' template and the Number value.
    ''' </summary>
    Public Function SavePUConfig(ByVal paraSourceConfigCode As Int32, ByVal paraConfigName As String, ByVal paraTaxRegionCode As Int32, ByVal paraUseFor As String) As Boolean
        Dim VarOK As Boolean = False
        Dim VarNewConfigCode As Int32
        Dim VarDTGSTAppSeries As DataRow()
        Dim VarSeriesName As String
        Dim VarDtGSTApp As DataTable
        Dim VarDtCalculationConfig As DataTable
        Dim VarGSTAppRow As DataRow
        Dim VarDtColumn As DataColumn
        Dim VarDefAccount As Double
        Dim VarDTSourceConfigDefault As DataTable
        Dim VarCloneConfigDefaultRow As DataRow
        Dim VarCloneConfigDefaultColumn As DataColumn

        Dim VarDb As LogicADONET.LogicDataConnection

        Try
            VarDb = SharedMethods.DbLogicDb
            VarDb.BeginTransaction()
            VarOK = True

            ' Returns the new code, -1 when a PU configuration with this name already exists, or 0
            ' when the source is not a single PU configuration. Both non-positive results throw
            ' here and roll back.
            VarNewConfigCode = SavePUConfiguration(paraSourceConfigCode, paraConfigName)
            If VarNewConfigCode > 0 Then
                ' The copy has no destination series code, unlike the sale path. Only the
                ' configuration code and the PU category are set before loading.
                _frmCopyPUConfig = New ClassUICopySaleConfig(SharedMethods.ClsGlobalBaseShared)
                _frmCopyPUConfig.PropDestConfigCode = VarNewConfigCode
                _frmCopyPUConfig.PropRpt_Category = "PU"
                _frmCopyPUConfig.RaiseFormLoad(Nothing)
                If Not _frmCopyPUConfig.CopyConfigurationForGST(paraSourceConfigCode, True) Then
                    Throw New System.ComponentModel.WarningException("Copy Configuration Failed...")
                End If
            Else
                If VarNewConfigCode <> -1 Then
                    Throw New System.ComponentModel.WarningException("Configuration Creation Process Failed...")
                Else
                    Throw New System.ComponentModel.WarningException("Configuration Already Updated...")
                End If
            End If
            VarDtGSTApp = New DataTable
            VarDtCalculationConfig = GetMasterTable("CalculationConfig")
            VarSeriesName = "NN"
            ' PU uses template LD and sets Number 1. PR uses template SR and sets Number 3. Any
            ' other value uses NN, which writes no calculation rows and leaves Number untouched.
            Select Case paraUseFor
                Case "PU"
                    VarSeriesName = "LD"
                    VarDb.ExecuteQuery("UPDATE Rpt_Cfg SET [Number] = 1 WHERE Rpt_Code =" & VarNewConfigCode)
                Case "PR"
                    VarSeriesName = "SR"
                    VarDb.ExecuteQuery("UPDATE Rpt_Cfg SET [Number] = 3 WHERE Rpt_Code =" & VarNewConfigCode)

            End Select

            VarDTGSTAppSeries = VarDtCalculationConfig.Select(" Series = '" & VarSeriesName & "'")
            If (VarDTGSTAppSeries IsNot Nothing) AndAlso (VarDTGSTAppSeries.Count > 0) Then
                VarDtGSTApp = VarDTGSTAppSeries.CopyToDataTable
            End If

            For Each VarGSTAppRow In VarDtGSTApp.Rows
                ' Same insert-or-edit by category as the sale path. Here rpt_code is the
                ' configuration code.
                If Not (Val(VarDb.ExecuteScaler(" SELECT Code FROM CalculationConfig WHERE rpt_code=" & VarNewConfigCode & " and category_name='" & VarGSTAppRow("Category_Name").ToString.Replace("'", "''") & "'") & "") > 0) Then
                    VarDb.InsertRecord("CalculationConfig")
                    VarDb.SetFieldValue("Rpt_Code", VarNewConfigCode)
                    VarDb.SetFieldValue("Category_Name", VarGSTAppRow("Category_Name"))
                Else
                    VarDb.EditRecord("CalculationConfig", " WHERE rpt_code=" & VarNewConfigCode & " and category_name='" & VarGSTAppRow("Category_Name").ToString.Replace("'", "''") & "'")
                End If
                For Each VarDtColumn In VarDtGSTApp.Columns
                    If VarDtColumn.ColumnName.ToUpper = "Series".ToUpper Then Continue For
                    If VarDtColumn.ColumnName.ToUpper = "Code".ToUpper Then Continue For
                    If VarDtColumn.ColumnName.ToUpper = "Rpt_Code".ToUpper Then Continue For
                    If VarDtColumn.ColumnName.ToUpper = "Category_Name".ToUpper Then Continue For
                    ' Positive Default_Account values are handled as in SaveSaleBillSeries: only
                    ' EXCISE/UNIT is remapped to ADD CESS CHARGE, and the others are not copied.
                    If VarDtColumn.ColumnName.ToUpper = "Default_Account".ToUpper AndAlso VarGSTAppRow(VarDtColumn.ColumnName) > 0 Then
                        If VarGSTAppRow("Category_Name").ToString.Trim.ToUpper = "EXCISE/UNIT" Then
                            VarDefAccount = Val(VarDb.ExecuteScaler("SELECT Act_Code FROM Accounts WHERE Act_Name = 'ADD CESS CHARGE'") & "")
                            If VarDefAccount > 0 Then
                                VarDb.SetFieldValue(VarDtColumn.ColumnName, CInt(VarDefAccount))
                            End If
                        End If
                    Else
                        VarDb.SetFieldValue(VarDtColumn.ColumnName, VarGSTAppRow(VarDtColumn.ColumnName))
                    End If
                Next
                VarDb.Update()
            Next

            ' Only Tax_Region_Code is overridden here. The print type and printing list are copied
            ' from the source as they are.
            VarDTSourceConfigDefault = VarDb.ExecuteQuery("SELECT * FROM ser_defaults Where Rpt_Code =" & paraSourceConfigCode)
            If VarDTSourceConfigDefault.Rows.Count > 0 Then
                For Each VarCloneConfigDefaultRow In VarDTSourceConfigDefault.Rows
                    If Not (Val(VarDb.ExecuteScaler("select rpt_code from ser_defaults where rpt_code = " & VarNewConfigCode & "") & "") > 0) Then
                        VarDb.InsertRecord("ser_defaults")
                        VarDb.SetFieldValue("Rpt_Code", VarNewConfigCode)
                    Else
                        'COPY SERIES
                        VarDb.EditRecord("ser_defaults", " WHERE rpt_code=" & VarNewConfigCode & "")
                    End If
                    For Each VarCloneConfigDefaultColumn In VarDTSourceConfigDefault.Columns
                        If VarCloneConfigDefaultColumn.ColumnName.ToUpper = "Rpt_Code".ToUpper Then
                            Continue For
                        End If
                        If VarCloneConfigDefaultColumn.ColumnName.ToUpper = "Tax_Region_Code".ToUpper Then
                            VarDb.SetFieldValue("Tax_Region_Code", paraTaxRegionCode)
                            Continue For
                        End If
                        VarDb.SetFieldValue(VarCloneConfigDefaultColumn.ColumnName, VarCloneConfigDefaultRow(VarCloneConfigDefaultColumn.ColumnName))
                    Next
                    VarDb.Update()
                Next
            Else
                ' Fallback defaults row with the same placeholders as the sale path, but without
                ' Default_Print_Type.
                VarDb.InsertRecord("ser_defaults")
                VarDb.SetFieldValue("Rpt_Code", VarNewConfigCode)
                VarDb.SetFieldValue("Comp_Code", " ")
                VarDb.SetFieldValue("Godown_Code", " ")
                VarDb.SetFieldValue("Remarks_1", " ")
                VarDb.SetFieldValue("Remarks_2", " ")
                VarDb.SetFieldValue("Remarks_3", " ")
                VarDb.SetFieldValue("Tax_Region_Code", paraTaxRegionCode)
                VarDb.SetFieldValue("Default_Price_List", " ")
                VarDb.SetFieldValue("Cust_Codes_For_Cash_Cust", " ")
                VarDb.SetFieldValue("Default_Printing_List", " ")
                VarDb.SetFieldValue("Default_Account_Groups", " ")
                VarDb.SetFieldValue("Profit_Settings", " ")
                VarDb.SetFieldValue("Barcode_Qty_Seperator", " ")
                VarDb.SetFieldValue("Default_Item_Groups", "|0")
                VarDb.SetFieldValue("Default_Lot_PreFix", " ")
                VarDb.SetFieldValue("Default_Tax_Type_Codes", " ")
                VarDb.Update()
            End If

            ' Applies the Config_1 flag inside the same transaction. UpdatePUConfig swallows its
            ' own errors, so a failure there does not stop the commit.
            UpdatePUConfig(VarNewConfigCode)

            VarDb.CommitTransaction()
            VarOK = True
            VarDb = Nothing

            If VarNewConfigCode > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            If VarOK Then
                SharedMethods.DbLogicDb.RollBackTransaction()
            End If
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Renames four purchase configurations with the old names to the new names and applies
    ''' UpdatePUConfig to each, in one transaction. Any exception rolls back and is swallowed, so
    ''' the caller gets no sign of failure.
    ''' </summary>
    Public Sub UpdateOldConfigName()
        Dim VarOK As Boolean = False
        Dim VardtConfigName As DataTable
        Dim VarDr As DataRow
        Dim VarDb As LogicADONET.LogicDataConnection
        Dim VarRptName As String

        Try
            VarDb = SharedMethods.DbLogicDb
            VardtConfigName = VarDb.ExecuteQuery("select Rpt_Code,rpt_name from rpt_cfg where rpt_name IN('Purchase Configuratio-CGST/SGST','Purchase Configuratio-IGST', 'Purchase Return Configuratio-CGST/SGST','Purchase Return Configuratio-IGST')")
            If VardtConfigName.Rows.Count > 0 Then
                ' The transaction opens only when at least one old name is present. With no
                ' matches, nothing is written.
                VarDb.BeginTrans()
                VarOK = True
                For Each VarDr In VardtConfigName.Rows
                    VarRptName = VarDr("rpt_name") & ""
                    ' The trimmed, upper-cased name is compared with upper-cased literals, so the
                    ' match ignores case and surrounding spaces.
                    VarRptName = VarRptName.Trim.ToUpper
                    If VarRptName = "Purchase Configuratio-CGST/SGST".ToUpper Then
                        VarDb.ExecuteQuery("UPDATE Rpt_Cfg SET Rpt_Name ='PURCHASE VOUCHER - CGST/SGST' WHERE Rpt_Code = " & VarDr("Rpt_Code"))
                        'UPDATE TO REQ FIELDS

                        UpdatePUConfig(VarDr("Rpt_Code"))

                    ElseIf VarRptName = "Purchase Configuratio-IGST".ToUpper Then
                        VarDb.ExecuteQuery("UPDATE Rpt_Cfg SET Rpt_Name ='PURCHASE VOUCHER - IGST' WHERE Rpt_Code = " & VarDr("Rpt_Code"))
                        'UPDATE TO REQ FIELDS
                        UpdatePUConfig(VarDr("Rpt_Code"))

                    ElseIf VarRptName = "Purchase Return Configuratio-CGST/SGST".ToUpper Then
                        VarDb.ExecuteQuery("UPDATE Rpt_Cfg SET Rpt_Name ='PURCHASE RETURN - CGST/SGST' WHERE Rpt_Code = " & VarDr("Rpt_Code"))
                        'UPDATE TO REQ FIELDS

                        UpdatePUConfig(VarDr("Rpt_Code"))

                    ElseIf VarRptName = "Purchase Return Configuratio-IGST".ToUpper Then
                        VarDb.ExecuteQuery("UPDATE Rpt_Cfg SET Rpt_Name ='PURCHASE RETURN - IGST' WHERE Rpt_Code = " & VarDr("Rpt_Code"))
                        'UPDATE TO REQ FIELDS
                        UpdatePUConfig(VarDr("Rpt_Code"))

                    End If
                Next
                VarDb.CommitTrans()
                ' Cleared after the commit so that a later exception cannot trigger a rollback of
                ' committed work.
                VarOK = False
            End If
            VarDb = Nothing


        Catch ex As Exception
            If VarOK Then
                SharedMethods.DbLogicDb.RollBackTransaction()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Sets character 199 (1-based) of the configuration's Config_1 to "3" and saves it trimmed. A
    ''' blank or null value is skipped. A string shorter than 199 characters makes Mid throw, and
    ''' the empty catch ignores it.
    ''' </summary>
    Private Sub UpdatePUConfig(ByVal paraRptCode As Int32)
        Try
            Dim Clsdb As LogicADONET.LogicDataConnection = SharedMethods.DbLogicDb
            Dim VarResult As Object = Clsdb.ExecuteScaler("SELECT Config_1 FROM Rpt_Cfg WHERE Rpt_Code = " & paraRptCode)
            If (VarResult & "").Trim <> "" Then
                Dim VarConfig1 As String = VarResult
                Mid(VarConfig1, 199, 1) = "3"
                Clsdb.ExecuteQuery("Update Rpt_Cfg Set Config_1 ='" & VarConfig1.Trim.Replace("'", "''") & "' WHERE Rpt_Code = " & paraRptCode)
            End If
            Clsdb = Nothing
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates a PU configuration named paraNewConfigName by copying the source's Rpt_Cfg strings,
    ''' then makes sure it has a RptRequiredcolumns row for every PU column in RptColumns. Returns
    ''' the new code, -1 if the name already exists, or 0 if the source is missing or duplicated.
    ''' </summary>
    Private Function SavePUConfiguration(ByVal paraSourcePUCode As Int32, ByVal paraNewConfigName As String) As Int32
        Dim dsrptRequiredCol As New LogicDataSet
        Dim dsrptRequiredCol2 As New LogicDataSet
        Dim dsrptconfig As New LogicDataSet
        Dim hashList As Dictionary(Of String, String)
        Dim VarColumnKey As String
        Dim VarQuery As String
        Dim NewRptCode As Int32 = 0

        ' The catalogue of every column defined for the PU category; each row is matched against
        ' the new configuration's required columns below.
        dsrptRequiredCol.OpenRecordset("select RPT_CATEGORY,DEFA_NAME,DEFA_LEN,DEFA_DEC,Type,Rpt_Columns_Code,Order_,VariableColumn,New_Order_,Updation_Code,Alias_Defa_Name,DE_Attributes" & _
        " from RptColumns where rpt_category='PU'", LogicDataSetOpenType.RunSelect, SharedMethods.DbLogicDb)
        Dim dtrptconfig As DataTable = SharedMethods.DbLogicDb.ExecuteQuery( _
            " select Rpt_Code, Rpt_Name, Rpt_Category, Config_1, Config_2," & _
            "General_1, General_2,Other_Info from rpt_cfg where rpt_Code = " & _
            paraSourcePUCode & " and rpt_category = 'PU'")

        ' The source must be exactly one row with category PU. Otherwise nothing is created and 0
        ' is returned.
        If dtrptconfig.Rows.Count = 1 Then
            dsrptconfig.OpenRecordset("select Rpt_Code, Rpt_Name, Rpt_Category, Config_1, Config_2," & _
     "General_1, General_2,Other_Info from rpt_cfg where rpt_name = '" & paraNewConfigName.Trim.Replace("'", "''") & "' and rpt_category = 'PU'", LogicDataSetOpenType.Updateable, SharedMethods.DbLogicDb)
            If dsrptconfig.RecordCount = 0 Then
                With dsrptconfig
                    .AddNew()
                    .SetFieldValue("rpt_name", paraNewConfigName.Trim)
                    .SetFieldValue("Rpt_Category", "PU")
                    .SetFieldValue("Config_1", dtrptconfig.Rows(0)("Config_1"))
                    .SetFieldValue("Config_2", dtrptconfig.Rows(0)("Config_2"))
                    .SetFieldValue("General_2", dtrptconfig.Rows(0)("General_2"))
                    .SetFieldValue("General_1", dtrptconfig.Rows(0)("General_1"))
                    .SetFieldValue("Other_Info", dtrptconfig.Rows(0)("Other_Info"))
                    .Update(True)
                    ' The identity generated by the insert above becomes the key for every
                    ' required-column row below.
                    NewRptCode = SharedMethods.DbLogicDb.GetIdentityCol
                End With
                hashList = New Dictionary(Of String, String)
                dsrptRequiredCol2.OpenRecordset("select RPT_CODE,DEFA_NAME,DEFA_LEN,DEFA_DEC,YOUR_NAME,YOUR_LEN,YOUR_DEC,USE_COLUMN,ORDER_,NEW_ORDER_,Type," & _
                  "COLUMN_CODE,Rpt_Columns_Code,Length_In_Grid,VariableColumn,Ctrl_Brk_Col,No_Of_Cols_Per_Page,Carry_Forward_Col,Col_Print_Type," & _
                  "Alias_Defa_Name,Other_Settings,De_Attributes,Fixed_Col " & _
                  " from RptRequiredcolumns where rpt_code=" & _
                  NewRptCode, LogicDataSetOpenType.RunSelect, SharedMethods.DbLogicDb)
                If dsrptRequiredCol2.RecordCount > 0 Then
                    dsrptRequiredCol2.MoveFirst()
                    While Not dsrptRequiredCol2.EOF
                        ' Keys combine the configuration code and the column code. For example,
                        ' code 120 with column 7 gives "120|7". Add throws if the same column code
                        ' appears twice.
                        VarColumnKey = NewRptCode & "|" & dsrptRequiredCol2.GetFieldValue("rpt_columns_code")
                        hashList.Add(VarColumnKey, VarColumnKey)
                        dsrptRequiredCol2.MoveNext()
                    End While
                End If

                'InsertPattern
                dsrptRequiredCol2.OpenRecordset("Select RPT_CODE,DEFA_NAME,DEFA_LEN,DEFA_DEC,YOUR_NAME,YOUR_LEN,YOUR_DEC,USE_COLUMN,ORDER_,NEW_ORDER_,Type," & _
                  "COLUMN_CODE,Rpt_Columns_Code,Length_In_Grid,VariableColumn,Ctrl_Brk_Col,No_Of_Cols_Per_Page,Carry_Forward_Col,Col_Print_Type" & _
                  ",Alias_Defa_Name,Other_Settings,De_Attributes,Fixed_Col from RptRequiredcolumns where COLUMN_CODE=-1", LogicDataSetOpenType.Updateable, SharedMethods.DbLogicDb)
                If dsrptRequiredCol.RecordCount > 0 Then
                    dsrptRequiredCol.MoveFirst()
                    While Not dsrptRequiredCol.EOF
                        VarColumnKey = NewRptCode & "|" & dsrptRequiredCol.GetFieldValue("rpt_columns_code")
                        ' Existing rows get only their default name, length, decimals, type and
                        ' variable flag refreshed, so other settings already on them are kept.
                        ' Missing rows are added with Use_Column False and Your_Dec null.
                        If hashList.ContainsKey(VarColumnKey) Then
                            VarQuery = "Update RptRequiredcolumns Set Defa_Name='" & (dsrptRequiredCol.GetFieldValue("Defa_Name") & "").Replace("'", "''") & "'"
                            VarQuery = VarQuery & ",Defa_Len=" & dsrptRequiredCol.GetFieldValue("Defa_Len") & ""
                            VarQuery = VarQuery & ",Defa_Dec=" & dsrptRequiredCol.GetFieldValue("Defa_Dec") & ""
                            VarQuery = VarQuery & ",[Type]='" & (dsrptRequiredCol.GetFieldValue("Type") & "").Replace("'", "''") & "'"
                            VarQuery = VarQuery & ",VariableColumn=" & dsrptRequiredCol.GetFieldValue("VariableColumn") & ""
                            VarQuery = VarQuery & " Where rpt_code=" & NewRptCode & " and rpt_columns_code=" & dsrptRequiredCol.GetFieldValue("rpt_columns_code")
                            SharedMethods.DbLogicDb.Execute(VarQuery, Nothing)
                        Else
                            With dsrptRequiredCol2
                                .AddNew()
                                .SetFieldValue("Rpt_Code", NewRptCode)
                                .SetFieldValue("Use_Column", False)
                                .SetFieldValue("rpt_columns_code", dsrptRequiredCol.GetFieldValue("rpt_columns_code"))
                                .SetFieldValue("Your_Dec", DBNull.Value)
                                .SetFieldValue("Order_", dsrptRequiredCol.GetFieldValue("Order_"))
                                .SetFieldValue("Defa_Name", dsrptRequiredCol.GetFieldValue("Defa_Name"))
                                .SetFieldValue("Defa_Len", dsrptRequiredCol.GetFieldValue("Defa_Len"))
                                .SetFieldValue("Defa_Dec", dsrptRequiredCol.GetFieldValue("Defa_Dec"))
                                .SetFieldValue("Type", dsrptRequiredCol.GetFieldValue("Type"))
                                .SetFieldValue("VariableColumn", dsrptRequiredCol.GetFieldValue("VariableColumn"))
                                .Update(True)
                            End With
                        End If
                        dsrptRequiredCol.MoveNext()

                    End While
                End If
            Else
                ' A PU configuration with this name already exists, and the caller reports -1 as
                ' already updated.
                NewRptCode = -1
            End If
        End If

        Return NewRptCode
    End Function

    ''' <summary>
    ''' Returns the named template table loaded by GetGSTPatchFile, or Nothing when no table of that
    ''' name is loaded.
    ''' </summary>
    Public Function GetMasterTable(ByVal paraTableName As String) As DataTable
        If VarDsMainPatch.Tables.Contains(paraTableName) = True Then
            Return VarDsMainPatch.Tables(paraTableName)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Reads the embedded patch XML, schema included, into VarDsMainPatch. Returns True when at
    ''' least one table loaded. Errors are shown to the user and reported as False.
    ''' </summary>
    Public Function GetGSTPatchFile() As Boolean
        Try
            Dim LoadPatchXml As System.IO.StringReader
            LoadPatchXml = New System.IO.StringReader(My.Resources.GST_Series_Patch)
            VarDsMainPatch.ReadXml(LoadPatchXml)
            If VarDsMainPatch.Tables.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            SharedMethods.DisplayError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the CalculationConfig template from the current company: every calculation row of the
    ''' LD, SR, SH and CHR series, with the series name added as a Series column. This is the column
    ''' that SaveSaleBillSeries and SavePUConfig filter on.
    ''' </summary>
    Public Sub CreatePatchDataSet()
        Dim VarDsPatch As New DataSet
        Dim VarQueryString As String
        Dim VarDtCalculationConfig As DataTable
        VarQueryString = "Select Bill_Ser.Series, CalculationConfig.* From CalculationConfig, Bill_Ser  WHERE CalculationConfig.Rpt_Code = Bill_Ser.Series_Code  AND  Bill_Ser.Series IN('LD','SR','SH','CHR')"
        VarDtCalculationConfig = SharedMethods.ClsLOGICGlobal.PropLogicDB.ExecuteQuery(VarQueryString)
        ' The table name must be CalculationConfig, because GetMasterTable is called with that
        ' name once the XML is loaded back.
        VarDtCalculationConfig.TableName = "CalculationConfig"
        VarDsPatch.Tables.Add(VarDtCalculationConfig)

        ' Writing with the schema keeps the column types, so the copied values keep their types
        ' when they are written back through SetFieldValue. The file is written to a fixed path.
        VarDsPatch.WriteXml("D:\DotNetProjects\Logic.GSTPatch\Logic.GSTSeriesCopyPatch\GST_Series_Patch.xml", XmlWriteMode.WriteSchema)


    End Sub

    ''' <summary>
    ''' Passes the outcome of the wrapper's configuration save to SaveSaleBillSeries. A failed save
    ''' stores 0, which makes that method throw "Configuration Creation Process Failed...".
    ''' </summary>
    Private Sub _frmSaleConfiguration_SaveConfigurationComplete(ByVal ParaSuccess As Boolean, ByVal ParaRpt_Code As Integer) Handles _frmSaleConfiguration.SaveConfigurationComplete
        If ParaSuccess Then
            VarNewSLConfigCode = ParaRpt_Code
        Else
            VarNewSLConfigCode = 0
        End If
    End Sub

End Class
