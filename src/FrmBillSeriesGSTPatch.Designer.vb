<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillSeriesGSTPatch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBillSeriesGSTPatch))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.tpStart = New System.Windows.Forms.TabPage()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tpBillSeries = New System.Windows.Forms.TabPage()
        Me.cmbBranchSelection = New Logic.NET.UI.Controls.ucLogicCombo(Me.components)
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBoxChSeries = New System.Windows.Forms.GroupBox()
        Me.txtNewChallanSeries = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbChallanSeries = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCHDefaultPring = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbDefaultCHTaxRegion = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnSaveCHSeries = New System.Windows.Forms.Button()
        Me.GroupBoxCHRSeries = New System.Windows.Forms.GroupBox()
        Me.txtNewChallanReturnSeries = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbChallanReturnSeries = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbCHRDefaultPring = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbDefaultCHRTaxRegion = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnSaveCHRSeries = New System.Windows.Forms.Button()
        Me.GroupBoxSRSeries = New System.Windows.Forms.GroupBox()
        Me.txtNewSRSeries = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbSRBillSeries = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbSrDefaultPring = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbDefaultSRTaxRegion = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnSaveSRSeries = New System.Windows.Forms.Button()
        Me.GroupBoxSaleSeries = New System.Windows.Forms.GroupBox()
        Me.txtNewSLSeries = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbSLDefaultPring = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbDefaultSLTaxRegion = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbSaleBillSeries = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnSaveSLBillSeries = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tpPuConfig = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbPUIGST = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbPUCGSTSGST = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbPRConfig = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbPUConfig = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSavePUConfig = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpFinish = New System.Windows.Forms.TabPage()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblDoneFinish = New System.Windows.Forms.Label()
        Me.lblFinishMsg = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnFinish = New System.Windows.Forms.Button()
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel()
        Me.TabControlMain.SuspendLayout()
        Me.tpStart.SuspendLayout()
        Me.tpBillSeries.SuspendLayout()
        Me.GroupBoxChSeries.SuspendLayout()
        Me.GroupBoxCHRSeries.SuspendLayout()
        Me.GroupBoxSRSeries.SuspendLayout()
        Me.GroupBoxSaleSeries.SuspendLayout()
        Me.tpPuConfig.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpFinish.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(55, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(528, 314)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.tpStart)
        Me.TabControlMain.Controls.Add(Me.tpBillSeries)
        Me.TabControlMain.Controls.Add(Me.tpPuConfig)
        Me.TabControlMain.Controls.Add(Me.tpFinish)
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.TabControlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(642, 578)
        Me.TabControlMain.TabIndex = 0
        '
        'tpStart
        '
        Me.tpStart.Controls.Add(Me.lblWarning)
        Me.tpStart.Controls.Add(Me.Label2)
        Me.tpStart.Controls.Add(Me.Label1)
        Me.tpStart.Location = New System.Drawing.Point(4, 22)
        Me.tpStart.Name = "tpStart"
        Me.tpStart.Padding = New System.Windows.Forms.Padding(3)
        Me.tpStart.Size = New System.Drawing.Size(634, 552)
        Me.tpStart.TabIndex = 0
        Me.tpStart.Text = "Start"
        Me.tpStart.UseVisualStyleBackColor = True
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(8, 462)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(617, 62)
        Me.lblWarning.TabIndex = 2
        Me.lblWarning.Text = resources.GetString("lblWarning.Text")
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(628, 56)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "LOGIC GST Bill Series"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpBillSeries
        '
        Me.tpBillSeries.Controls.Add(Me.cmbBranchSelection)
        Me.tpBillSeries.Controls.Add(Me.Label17)
        Me.tpBillSeries.Controls.Add(Me.GroupBoxChSeries)
        Me.tpBillSeries.Controls.Add(Me.GroupBoxCHRSeries)
        Me.tpBillSeries.Controls.Add(Me.GroupBoxSRSeries)
        Me.tpBillSeries.Controls.Add(Me.GroupBoxSaleSeries)
        Me.tpBillSeries.Controls.Add(Me.Label9)
        Me.tpBillSeries.Location = New System.Drawing.Point(4, 22)
        Me.tpBillSeries.Name = "tpBillSeries"
        Me.tpBillSeries.Size = New System.Drawing.Size(634, 552)
        Me.tpBillSeries.TabIndex = 4
        Me.tpBillSeries.Text = "Bill Series"
        Me.tpBillSeries.UseVisualStyleBackColor = True
        '
        'cmbBranchSelection
        '
        Me.cmbBranchSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBranchSelection.FormattingEnabled = True
        Me.cmbBranchSelection.ListIndex = -1
        Me.cmbBranchSelection.Location = New System.Drawing.Point(176, 30)
        Me.cmbBranchSelection.Name = "cmbBranchSelection"
        Me.cmbBranchSelection.Size = New System.Drawing.Size(445, 21)
        Me.cmbBranchSelection.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(2, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(173, 22)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Import Bill Series For"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBoxChSeries
        '
        Me.GroupBoxChSeries.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxChSeries.Controls.Add(Me.txtNewChallanSeries)
        Me.GroupBoxChSeries.Controls.Add(Me.Label5)
        Me.GroupBoxChSeries.Controls.Add(Me.cmbChallanSeries)
        Me.GroupBoxChSeries.Controls.Add(Me.Label4)
        Me.GroupBoxChSeries.Controls.Add(Me.cmbCHDefaultPring)
        Me.GroupBoxChSeries.Controls.Add(Me.Label13)
        Me.GroupBoxChSeries.Controls.Add(Me.cmbDefaultCHTaxRegion)
        Me.GroupBoxChSeries.Controls.Add(Me.Label24)
        Me.GroupBoxChSeries.Controls.Add(Me.btnSaveCHSeries)
        Me.GroupBoxChSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxChSeries.Location = New System.Drawing.Point(6, 302)
        Me.GroupBoxChSeries.Name = "GroupBoxChSeries"
        Me.GroupBoxChSeries.Size = New System.Drawing.Size(621, 120)
        Me.GroupBoxChSeries.TabIndex = 5
        Me.GroupBoxChSeries.TabStop = False
        Me.GroupBoxChSeries.Text = "Sale Challan Settings Import"
        '
        'txtNewChallanSeries
        '
        Me.txtNewChallanSeries.Location = New System.Drawing.Point(205, 43)
        Me.txtNewChallanSeries.Name = "txtNewChallanSeries"
        Me.txtNewChallanSeries.Size = New System.Drawing.Size(109, 20)
        Me.txtNewChallanSeries.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "New Sale Challan Series : "
        '
        'cmbChallanSeries
        '
        Me.cmbChallanSeries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChallanSeries.FormattingEnabled = True
        Me.cmbChallanSeries.Location = New System.Drawing.Point(205, 20)
        Me.cmbChallanSeries.Name = "cmbChallanSeries"
        Me.cmbChallanSeries.Size = New System.Drawing.Size(262, 21)
        Me.cmbChallanSeries.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Copy Sale Challan Series : "
        '
        'cmbCHDefaultPring
        '
        Me.cmbCHDefaultPring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCHDefaultPring.FormattingEnabled = True
        Me.cmbCHDefaultPring.Location = New System.Drawing.Point(205, 91)
        Me.cmbCHDefaultPring.Name = "cmbCHDefaultPring"
        Me.cmbCHDefaultPring.Size = New System.Drawing.Size(262, 21)
        Me.cmbCHDefaultPring.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(9, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Default Printing :"
        '
        'cmbDefaultCHTaxRegion
        '
        Me.cmbDefaultCHTaxRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultCHTaxRegion.FormattingEnabled = True
        Me.cmbDefaultCHTaxRegion.Location = New System.Drawing.Point(205, 66)
        Me.cmbDefaultCHTaxRegion.Name = "cmbDefaultCHTaxRegion"
        Me.cmbDefaultCHTaxRegion.Size = New System.Drawing.Size(262, 21)
        Me.cmbDefaultCHTaxRegion.TabIndex = 5
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(9, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(126, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Challan Tax Region :"
        '
        'btnSaveCHSeries
        '
        Me.btnSaveCHSeries.Location = New System.Drawing.Point(515, 82)
        Me.btnSaveCHSeries.Name = "btnSaveCHSeries"
        Me.btnSaveCHSeries.Size = New System.Drawing.Size(100, 25)
        Me.btnSaveCHSeries.TabIndex = 8
        Me.btnSaveCHSeries.Text = "&Save"
        Me.btnSaveCHSeries.UseVisualStyleBackColor = True
        '
        'GroupBoxCHRSeries
        '
        Me.GroupBoxCHRSeries.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxCHRSeries.Controls.Add(Me.txtNewChallanReturnSeries)
        Me.GroupBoxCHRSeries.Controls.Add(Me.Label22)
        Me.GroupBoxCHRSeries.Controls.Add(Me.cmbChallanReturnSeries)
        Me.GroupBoxCHRSeries.Controls.Add(Me.Label21)
        Me.GroupBoxCHRSeries.Controls.Add(Me.cmbCHRDefaultPring)
        Me.GroupBoxCHRSeries.Controls.Add(Me.Label12)
        Me.GroupBoxCHRSeries.Controls.Add(Me.cmbDefaultCHRTaxRegion)
        Me.GroupBoxCHRSeries.Controls.Add(Me.Label25)
        Me.GroupBoxCHRSeries.Controls.Add(Me.btnSaveCHRSeries)
        Me.GroupBoxCHRSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxCHRSeries.Location = New System.Drawing.Point(6, 427)
        Me.GroupBoxCHRSeries.Name = "GroupBoxCHRSeries"
        Me.GroupBoxCHRSeries.Size = New System.Drawing.Size(621, 120)
        Me.GroupBoxCHRSeries.TabIndex = 6
        Me.GroupBoxCHRSeries.TabStop = False
        Me.GroupBoxCHRSeries.Text = "Sale Challan Return Settings Import"
        '
        'txtNewChallanReturnSeries
        '
        Me.txtNewChallanReturnSeries.Location = New System.Drawing.Point(205, 45)
        Me.txtNewChallanReturnSeries.Name = "txtNewChallanReturnSeries"
        Me.txtNewChallanReturnSeries.Size = New System.Drawing.Size(109, 20)
        Me.txtNewChallanReturnSeries.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(9, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(151, 13)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "New SR Challan Series : "
        '
        'cmbChallanReturnSeries
        '
        Me.cmbChallanReturnSeries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChallanReturnSeries.FormattingEnabled = True
        Me.cmbChallanReturnSeries.Location = New System.Drawing.Point(205, 19)
        Me.cmbChallanReturnSeries.Name = "cmbChallanReturnSeries"
        Me.cmbChallanReturnSeries.Size = New System.Drawing.Size(262, 21)
        Me.cmbChallanReturnSeries.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(7, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(157, 13)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Copy SR Challan Series : "
        '
        'cmbCHRDefaultPring
        '
        Me.cmbCHRDefaultPring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCHRDefaultPring.FormattingEnabled = True
        Me.cmbCHRDefaultPring.Location = New System.Drawing.Point(205, 92)
        Me.cmbCHRDefaultPring.Name = "cmbCHRDefaultPring"
        Me.cmbCHRDefaultPring.Size = New System.Drawing.Size(262, 21)
        Me.cmbCHRDefaultPring.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Default Printing :"
        '
        'cmbDefaultCHRTaxRegion
        '
        Me.cmbDefaultCHRTaxRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultCHRTaxRegion.FormattingEnabled = True
        Me.cmbDefaultCHRTaxRegion.Location = New System.Drawing.Point(205, 68)
        Me.cmbDefaultCHRTaxRegion.Name = "cmbDefaultCHRTaxRegion"
        Me.cmbDefaultCHRTaxRegion.Size = New System.Drawing.Size(262, 21)
        Me.cmbDefaultCHRTaxRegion.TabIndex = 5
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(9, 73)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(168, 13)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Challan Return Tax Region :"
        '
        'btnSaveCHRSeries
        '
        Me.btnSaveCHRSeries.Location = New System.Drawing.Point(515, 85)
        Me.btnSaveCHRSeries.Name = "btnSaveCHRSeries"
        Me.btnSaveCHRSeries.Size = New System.Drawing.Size(100, 25)
        Me.btnSaveCHRSeries.TabIndex = 8
        Me.btnSaveCHRSeries.Text = "&Save"
        Me.btnSaveCHRSeries.UseVisualStyleBackColor = True
        '
        'GroupBoxSRSeries
        '
        Me.GroupBoxSRSeries.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxSRSeries.Controls.Add(Me.txtNewSRSeries)
        Me.GroupBoxSRSeries.Controls.Add(Me.Label19)
        Me.GroupBoxSRSeries.Controls.Add(Me.cmbSRBillSeries)
        Me.GroupBoxSRSeries.Controls.Add(Me.Label18)
        Me.GroupBoxSRSeries.Controls.Add(Me.cmbSrDefaultPring)
        Me.GroupBoxSRSeries.Controls.Add(Me.Label14)
        Me.GroupBoxSRSeries.Controls.Add(Me.cmbDefaultSRTaxRegion)
        Me.GroupBoxSRSeries.Controls.Add(Me.Label23)
        Me.GroupBoxSRSeries.Controls.Add(Me.btnSaveSRSeries)
        Me.GroupBoxSRSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxSRSeries.Location = New System.Drawing.Point(6, 178)
        Me.GroupBoxSRSeries.Name = "GroupBoxSRSeries"
        Me.GroupBoxSRSeries.Size = New System.Drawing.Size(621, 120)
        Me.GroupBoxSRSeries.TabIndex = 4
        Me.GroupBoxSRSeries.TabStop = False
        Me.GroupBoxSRSeries.Text = "Sale Return Settings Import"
        '
        'txtNewSRSeries
        '
        Me.txtNewSRSeries.Location = New System.Drawing.Point(205, 37)
        Me.txtNewSRSeries.Name = "txtNewSRSeries"
        Me.txtNewSRSeries.Size = New System.Drawing.Size(109, 20)
        Me.txtNewSRSeries.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(9, 42)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(125, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "New SR Bill Series : "
        '
        'cmbSRBillSeries
        '
        Me.cmbSRBillSeries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSRBillSeries.FormattingEnabled = True
        Me.cmbSRBillSeries.Location = New System.Drawing.Point(205, 12)
        Me.cmbSRBillSeries.Name = "cmbSRBillSeries"
        Me.cmbSRBillSeries.Size = New System.Drawing.Size(262, 21)
        Me.cmbSRBillSeries.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(7, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(131, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Copy SR Bill Series : "
        '
        'cmbSrDefaultPring
        '
        Me.cmbSrDefaultPring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSrDefaultPring.FormattingEnabled = True
        Me.cmbSrDefaultPring.Location = New System.Drawing.Point(205, 89)
        Me.cmbSrDefaultPring.Name = "cmbSrDefaultPring"
        Me.cmbSrDefaultPring.Size = New System.Drawing.Size(262, 21)
        Me.cmbSrDefaultPring.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(9, 97)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Default Printing :"
        '
        'cmbDefaultSRTaxRegion
        '
        Me.cmbDefaultSRTaxRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultSRTaxRegion.FormattingEnabled = True
        Me.cmbDefaultSRTaxRegion.Location = New System.Drawing.Point(205, 61)
        Me.cmbDefaultSRTaxRegion.Name = "cmbDefaultSRTaxRegion"
        Me.cmbDefaultSRTaxRegion.Size = New System.Drawing.Size(262, 21)
        Me.cmbDefaultSRTaxRegion.TabIndex = 5
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(9, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(99, 13)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "SR Tax Region :"
        '
        'btnSaveSRSeries
        '
        Me.btnSaveSRSeries.Location = New System.Drawing.Point(515, 85)
        Me.btnSaveSRSeries.Name = "btnSaveSRSeries"
        Me.btnSaveSRSeries.Size = New System.Drawing.Size(100, 25)
        Me.btnSaveSRSeries.TabIndex = 8
        Me.btnSaveSRSeries.Text = "&Save"
        Me.btnSaveSRSeries.UseVisualStyleBackColor = True
        '
        'GroupBoxSaleSeries
        '
        Me.GroupBoxSaleSeries.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxSaleSeries.Controls.Add(Me.txtNewSLSeries)
        Me.GroupBoxSaleSeries.Controls.Add(Me.Label8)
        Me.GroupBoxSaleSeries.Controls.Add(Me.cmbSLDefaultPring)
        Me.GroupBoxSaleSeries.Controls.Add(Me.Label15)
        Me.GroupBoxSaleSeries.Controls.Add(Me.cmbDefaultSLTaxRegion)
        Me.GroupBoxSaleSeries.Controls.Add(Me.Label20)
        Me.GroupBoxSaleSeries.Controls.Add(Me.cmbSaleBillSeries)
        Me.GroupBoxSaleSeries.Controls.Add(Me.Label16)
        Me.GroupBoxSaleSeries.Controls.Add(Me.btnSaveSLBillSeries)
        Me.GroupBoxSaleSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxSaleSeries.Location = New System.Drawing.Point(6, 54)
        Me.GroupBoxSaleSeries.Name = "GroupBoxSaleSeries"
        Me.GroupBoxSaleSeries.Size = New System.Drawing.Size(621, 120)
        Me.GroupBoxSaleSeries.TabIndex = 3
        Me.GroupBoxSaleSeries.TabStop = False
        Me.GroupBoxSaleSeries.Text = "Sale Bill Settings Import"
        '
        'txtNewSLSeries
        '
        Me.txtNewSLSeries.Location = New System.Drawing.Point(205, 38)
        Me.txtNewSLSeries.Name = "txtNewSLSeries"
        Me.txtNewSLSeries.Size = New System.Drawing.Size(109, 20)
        Me.txtNewSLSeries.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(14, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(134, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "New Sale Bill Series : "
        '
        'cmbSLDefaultPring
        '
        Me.cmbSLDefaultPring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSLDefaultPring.FormattingEnabled = True
        Me.cmbSLDefaultPring.Location = New System.Drawing.Point(205, 89)
        Me.cmbSLDefaultPring.Name = "cmbSLDefaultPring"
        Me.cmbSLDefaultPring.Size = New System.Drawing.Size(262, 21)
        Me.cmbSLDefaultPring.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(14, 93)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 13)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Default Printing :"
        '
        'cmbDefaultSLTaxRegion
        '
        Me.cmbDefaultSLTaxRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultSLTaxRegion.FormattingEnabled = True
        Me.cmbDefaultSLTaxRegion.Location = New System.Drawing.Point(205, 62)
        Me.cmbDefaultSLTaxRegion.Name = "cmbDefaultSLTaxRegion"
        Me.cmbDefaultSLTaxRegion.Size = New System.Drawing.Size(262, 21)
        Me.cmbDefaultSLTaxRegion.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(14, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(108, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Sale Tax Region :"
        '
        'cmbSaleBillSeries
        '
        Me.cmbSaleBillSeries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaleBillSeries.FormattingEnabled = True
        Me.cmbSaleBillSeries.Location = New System.Drawing.Point(205, 14)
        Me.cmbSaleBillSeries.Name = "cmbSaleBillSeries"
        Me.cmbSaleBillSeries.Size = New System.Drawing.Size(262, 21)
        Me.cmbSaleBillSeries.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(14, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(140, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Copy Sale Bill Series : "
        '
        'btnSaveSLBillSeries
        '
        Me.btnSaveSLBillSeries.Location = New System.Drawing.Point(515, 85)
        Me.btnSaveSLBillSeries.Name = "btnSaveSLBillSeries"
        Me.btnSaveSLBillSeries.Size = New System.Drawing.Size(100, 25)
        Me.btnSaveSLBillSeries.TabIndex = 7
        Me.btnSaveSLBillSeries.Text = "&Save"
        Me.btnSaveSLBillSeries.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.SteelBlue
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(634, 28)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "LOGIC GST Configuration - Bill Series Settings Import"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpPuConfig
        '
        Me.tpPuConfig.Controls.Add(Me.GroupBox1)
        Me.tpPuConfig.Controls.Add(Me.Label3)
        Me.tpPuConfig.Location = New System.Drawing.Point(4, 22)
        Me.tpPuConfig.Name = "tpPuConfig"
        Me.tpPuConfig.Size = New System.Drawing.Size(634, 552)
        Me.tpPuConfig.TabIndex = 8
        Me.tpPuConfig.Text = "PU Configuration"
        Me.tpPuConfig.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.cmbPUIGST)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cmbPUCGSTSGST)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbPRConfig)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmbPUConfig)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.btnSavePUConfig)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(5, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(621, 216)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Purchase Settings Import"
        '
        'cmbPUIGST
        '
        Me.cmbPUIGST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPUIGST.FormattingEnabled = True
        Me.cmbPUIGST.Location = New System.Drawing.Point(205, 130)
        Me.cmbPUIGST.Name = "cmbPUIGST"
        Me.cmbPUIGST.Size = New System.Drawing.Size(262, 21)
        Me.cmbPUIGST.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(14, 137)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(122, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Tax Region (IGST) :"
        '
        'cmbPUCGSTSGST
        '
        Me.cmbPUCGSTSGST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPUCGSTSGST.FormattingEnabled = True
        Me.cmbPUCGSTSGST.Location = New System.Drawing.Point(205, 103)
        Me.cmbPUCGSTSGST.Name = "cmbPUCGSTSGST"
        Me.cmbPUCGSTSGST.Size = New System.Drawing.Size(262, 21)
        Me.cmbPUCGSTSGST.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(163, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Tax Region (CGST/SGST) :"
        '
        'cmbPRConfig
        '
        Me.cmbPRConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPRConfig.FormattingEnabled = True
        Me.cmbPRConfig.Location = New System.Drawing.Point(205, 46)
        Me.cmbPRConfig.Name = "cmbPRConfig"
        Me.cmbPRConfig.Size = New System.Drawing.Size(262, 21)
        Me.cmbPRConfig.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Copy PR Config : "
        '
        'cmbPUConfig
        '
        Me.cmbPUConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPUConfig.FormattingEnabled = True
        Me.cmbPUConfig.Location = New System.Drawing.Point(205, 19)
        Me.cmbPUConfig.Name = "cmbPUConfig"
        Me.cmbPUConfig.Size = New System.Drawing.Size(262, 21)
        Me.cmbPUConfig.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(14, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Copy PU Config : "
        '
        'btnSavePUConfig
        '
        Me.btnSavePUConfig.Location = New System.Drawing.Point(515, 173)
        Me.btnSavePUConfig.Name = "btnSavePUConfig"
        Me.btnSavePUConfig.Size = New System.Drawing.Size(100, 25)
        Me.btnSavePUConfig.TabIndex = 8
        Me.btnSavePUConfig.Text = "&Save"
        Me.btnSavePUConfig.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(634, 38)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "LOGIC GST Configuration - Purchase Settings Import"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpFinish
        '
        Me.tpFinish.Controls.Add(Me.btnExit)
        Me.tpFinish.Controls.Add(Me.lblDoneFinish)
        Me.tpFinish.Controls.Add(Me.lblFinishMsg)
        Me.tpFinish.Location = New System.Drawing.Point(4, 22)
        Me.tpFinish.Name = "tpFinish"
        Me.tpFinish.Size = New System.Drawing.Size(634, 552)
        Me.tpFinish.TabIndex = 7
        Me.tpFinish.Text = "Finish"
        Me.tpFinish.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(545, 500)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(76, 29)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "&Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblDoneFinish
        '
        Me.lblDoneFinish.BackColor = System.Drawing.Color.SteelBlue
        Me.lblDoneFinish.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDoneFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoneFinish.ForeColor = System.Drawing.Color.White
        Me.lblDoneFinish.Location = New System.Drawing.Point(0, 0)
        Me.lblDoneFinish.Name = "lblDoneFinish"
        Me.lblDoneFinish.Size = New System.Drawing.Size(634, 56)
        Me.lblDoneFinish.TabIndex = 2
        Me.lblDoneFinish.Text = "Done"
        Me.lblDoneFinish.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFinishMsg
        '
        Me.lblFinishMsg.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinishMsg.Location = New System.Drawing.Point(9, 74)
        Me.lblFinishMsg.Name = "lblFinishMsg"
        Me.lblFinishMsg.Size = New System.Drawing.Size(528, 326)
        Me.lblFinishMsg.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlMain, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 93.98496!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.015038!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(642, 616)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 578)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(642, 38)
        Me.Panel1.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnBack, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnNext, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnFinish, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabelHelp, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(642, 38)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btnBack
        '
        Me.btnBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBack.Location = New System.Drawing.Point(357, 3)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(90, 32)
        Me.btnBack.TabIndex = 0
        Me.btnBack.Text = "<<Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNext.Location = New System.Drawing.Point(453, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 32)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Next>>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFinish.Location = New System.Drawing.Point(549, 3)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(90, 32)
        Me.btnFinish.TabIndex = 2
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelHelp.AutoSize = True
        Me.LinkLabelHelp.Location = New System.Drawing.Point(2, 2)
        Me.LinkLabelHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(98, 34)
        Me.LinkLabelHelp.TabIndex = 3
        Me.LinkLabelHelp.TabStop = True
        Me.LinkLabelHelp.Text = "Click For GST Help"
        Me.LinkLabelHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmBillSeriesGSTPatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 616)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmBillSeriesGSTPatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LOGIC GST Bill Series"
        Me.TabControlMain.ResumeLayout(False)
        Me.tpStart.ResumeLayout(False)
        Me.tpBillSeries.ResumeLayout(False)
        Me.GroupBoxChSeries.ResumeLayout(False)
        Me.GroupBoxChSeries.PerformLayout()
        Me.GroupBoxCHRSeries.ResumeLayout(False)
        Me.GroupBoxCHRSeries.PerformLayout()
        Me.GroupBoxSRSeries.ResumeLayout(False)
        Me.GroupBoxSRSeries.PerformLayout()
        Me.GroupBoxSaleSeries.ResumeLayout(False)
        Me.GroupBoxSaleSeries.PerformLayout()
        Me.tpPuConfig.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpFinish.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents tpStart As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tpBillSeries As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tpFinish As System.Windows.Forms.TabPage
    Friend WithEvents lblFinishMsg As System.Windows.Forms.Label
    Friend WithEvents lblDoneFinish As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSaleSeries As System.Windows.Forms.GroupBox
    Friend WithEvents txtNewSLSeries As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultSLTaxRegion As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbSaleBillSeries As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnSaveSLBillSeries As System.Windows.Forms.Button
    Friend WithEvents GroupBoxChSeries As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbChallanSeries As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultCHTaxRegion As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnSaveCHSeries As System.Windows.Forms.Button
    Friend WithEvents GroupBoxCHRSeries As System.Windows.Forms.GroupBox
    Friend WithEvents txtNewChallanReturnSeries As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbChallanReturnSeries As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultCHRTaxRegion As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnSaveCHRSeries As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSRSeries As System.Windows.Forms.GroupBox
    Friend WithEvents txtNewSRSeries As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbSRBillSeries As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultSRTaxRegion As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnSaveSRSeries As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNewChallanSeries As System.Windows.Forms.TextBox
    Friend WithEvents cmbBranchSelection As Logic.NET.UI.Controls.ucLogicCombo
    Friend WithEvents tpPuConfig As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPUConfig As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSavePUConfig As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPRConfig As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbPUCGSTSGST As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbPUIGST As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbCHDefaultPring As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbCHRDefaultPring As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbSrDefaultPring As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbSLDefaultPring As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
