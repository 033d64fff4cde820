Imports System.IO.Ports
Imports System.IO
Imports System.Security.Cryptography
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports System.Runtime.InteropServices
Partial Public Class TF
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TF))
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.BUTT_FindUnit = New System.Windows.Forms.Button
        Me.TB_UnitName = New System.Windows.Forms.TextBox
        Me.TB_SerialNumber = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadSetupFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSetupToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetSerialNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WriteToUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadFromUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CalibrateLiquidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CalibrateCocktailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_GetReport = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearMemoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenReportsFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoSetPLUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.About7BraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GetFirmwareVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InstructionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.BGL_PS3_PLU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BGL_PS2_PLU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BGL_PS1_PLU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BGL_PS1_PourTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BGL_ItenmName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BGL_ItemNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MainTab_RetailCost = New System.Windows.Forms.TabPage
        Me.DGV_Items_CostRetail = New System.Windows.Forms.DataGridView
        Me.DGV_Items_CostRetail_ItemNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_CostRetail_ItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_CostRetail_Type = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_CostRetail_RetailPS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_CostRetail_RetailPS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_CostRetail_RetailPS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_CostRetail_RetailPS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_CostRetail_CostPerL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TB_POS = New System.Windows.Forms.TextBox
        Me.BUTT_SetPOS = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.MainTab = New System.Windows.Forms.TabControl
        Me.MainTab_Liquid = New System.Windows.Forms.TabPage
        Me.ChB_BasePourTimesOnPS1 = New System.Windows.Forms.CheckBox
        Me.BUTT_CalibrateLiquid = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TB_Trick = New System.Windows.Forms.TextBox
        Me.DGV_Main_LIQ = New System.Windows.Forms.DataGridView
        Me.DGV_Main_LIQ_ItemNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_LIQ_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_LIQ_PourDevice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_LIQ_CostPerL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BUTT_LIQ_Remove = New System.Windows.Forms.Button
        Me.BUTT_LIQ_AddNew = New System.Windows.Forms.Button
        Me.DGV_Main_LIQ_PS = New System.Windows.Forms.DataGridView
        Me.DGV_Main_LIQ_PS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_LIQ_PS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_LIQ_PS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_LIQ_PS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MainTab_Cocktails = New System.Windows.Forms.TabPage
        Me.DGV_Cocktail_Properties = New System.Windows.Forms.DataGridView
        Me.DGV_Cocktail_Properties_PS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Cocktail_Properties_PS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Cocktail_Properties_PS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Cocktail_Properties_PS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label10 = New System.Windows.Forms.Label
        Me.BUTT_Calibrate_Cocktail = New System.Windows.Forms.Button
        Me.DGV_Ingredient_Time = New System.Windows.Forms.DataGridView
        Me.DGV_Ingredient_Time_Num = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Time_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Time_PS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Time_PS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Time_PS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Time_PS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Amounts = New System.Windows.Forms.DataGridView
        Me.DGV_Ingredient_Amounts_Num = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Amounts_Name = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DGV_Ingredient_Amounts_PS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Amounts_PS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Amounts_PS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Ingredient_Amounts_PS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BUTT_COCK_Remove = New System.Windows.Forms.Button
        Me.BUTT_COCK_AddNew = New System.Windows.Forms.Button
        Me.DGV_Main_COCK = New System.Windows.Forms.DataGridView
        Me.DGV_Main_COCK_ItemNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_COCK_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MainTab_PLUs = New System.Windows.Forms.TabPage
        Me.DGV_Items_PLU = New System.Windows.Forms.DataGridView
        Me.DGV_Items_PLU_ItemNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_PLU_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_PLU_Type = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_PLU_PS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_PLU_PS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_PLU_PS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Items_PLU_PS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MainTab_ButtonTable = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.BUTT_ReadTable = New System.Windows.Forms.Button
        Me.BUTT_WriteTable = New System.Windows.Forms.Button
        Me.BUTT_LoadTable = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.DGV_ButtonTable_ForcedPS = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BUTT_SaveTable = New System.Windows.Forms.Button
        Me.ChB_Rolled = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.DGV_ButtTable = New System.Windows.Forms.DataGridView
        Me.DGV_ButtTable_Items_R1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_ButtTable_Items_R2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_ButtTable_Items_R3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_ButtTable_Items_R4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_ButtTable_Items_R5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_ButtTable_Items_R6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_ButtTable_Items_R7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_ButtTable_Items_R8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_Liquid_PS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_Liquid_PS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_Liquid_PS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DGV_Main_Liquid_PS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SS_MainStatus = New System.Windows.Forms.StatusStrip
        Me.TSSL_MainStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSPB_SerialProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.CB_COMport = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTab_RetailCost.SuspendLayout()
        CType(Me.DGV_Items_CostRetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTab.SuspendLayout()
        Me.MainTab_Liquid.SuspendLayout()
        CType(Me.DGV_Main_LIQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Main_LIQ_PS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTab_Cocktails.SuspendLayout()
        CType(Me.DGV_Cocktail_Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Ingredient_Time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Ingredient_Amounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Main_COCK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTab_PLUs.SuspendLayout()
        CType(Me.DGV_Items_PLU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTab_ButtonTable.SuspendLayout()
        CType(Me.DGV_ButtonTable_ForcedPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_ButtTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SS_MainStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        '
        'BUTT_FindUnit
        '
        Me.BUTT_FindUnit.Location = New System.Drawing.Point(555, 46)
        Me.BUTT_FindUnit.Name = "BUTT_FindUnit"
        Me.BUTT_FindUnit.Size = New System.Drawing.Size(75, 23)
        Me.BUTT_FindUnit.TabIndex = 1
        Me.BUTT_FindUnit.Text = "Find Unit"
        Me.BUTT_FindUnit.UseVisualStyleBackColor = True
        '
        'TB_UnitName
        '
        Me.TB_UnitName.BackColor = System.Drawing.SystemColors.Window
        Me.TB_UnitName.Location = New System.Drawing.Point(12, 47)
        Me.TB_UnitName.MaxLength = 20
        Me.TB_UnitName.Name = "TB_UnitName"
        Me.TB_UnitName.Size = New System.Drawing.Size(263, 20)
        Me.TB_UnitName.TabIndex = 2
        '
        'TB_SerialNumber
        '
        Me.TB_SerialNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TB_SerialNumber.Location = New System.Drawing.Point(281, 47)
        Me.TB_SerialNumber.Name = "TB_SerialNumber"
        Me.TB_SerialNumber.ReadOnly = True
        Me.TB_SerialNumber.Size = New System.Drawing.Size(183, 20)
        Me.TB_SerialNumber.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Unit Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(278, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Serial Number"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SetupToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(887, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadSetupFromFileToolStripMenuItem, Me.SaveSetupToFileToolStripMenuItem, Me.SetSerialNumberToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoadSetupFromFileToolStripMenuItem
        '
        Me.LoadSetupFromFileToolStripMenuItem.Name = "LoadSetupFromFileToolStripMenuItem"
        Me.LoadSetupFromFileToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.LoadSetupFromFileToolStripMenuItem.Text = "Load Setup from File"
        '
        'SaveSetupToFileToolStripMenuItem
        '
        Me.SaveSetupToFileToolStripMenuItem.Name = "SaveSetupToFileToolStripMenuItem"
        Me.SaveSetupToFileToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.SaveSetupToFileToolStripMenuItem.Text = "Save Setup to File"
        '
        'SetSerialNumberToolStripMenuItem
        '
        Me.SetSerialNumberToolStripMenuItem.Name = "SetSerialNumberToolStripMenuItem"
        Me.SetSerialNumberToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.SetSerialNumberToolStripMenuItem.Text = "Set Serial Number"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WriteToUnitToolStripMenuItem, Me.ReadFromUnitToolStripMenuItem, Me.CalibrateLiquidToolStripMenuItem, Me.CalibrateCocktailToolStripMenuItem})
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(111, 20)
        Me.SetupToolStripMenuItem.Text = "Communications"
        '
        'WriteToUnitToolStripMenuItem
        '
        Me.WriteToUnitToolStripMenuItem.Name = "WriteToUnitToolStripMenuItem"
        Me.WriteToUnitToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.WriteToUnitToolStripMenuItem.Text = "Write to Unit"
        '
        'ReadFromUnitToolStripMenuItem
        '
        Me.ReadFromUnitToolStripMenuItem.Name = "ReadFromUnitToolStripMenuItem"
        Me.ReadFromUnitToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ReadFromUnitToolStripMenuItem.Text = "Read from Unit"
        '
        'CalibrateLiquidToolStripMenuItem
        '
        Me.CalibrateLiquidToolStripMenuItem.Name = "CalibrateLiquidToolStripMenuItem"
        Me.CalibrateLiquidToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CalibrateLiquidToolStripMenuItem.Text = "Calibrate Liquid"
        '
        'CalibrateCocktailToolStripMenuItem
        '
        Me.CalibrateCocktailToolStripMenuItem.Name = "CalibrateCocktailToolStripMenuItem"
        Me.CalibrateCocktailToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CalibrateCocktailToolStripMenuItem.Text = "Calibrate Cocktail"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_GetReport, Me.ClearMemoryToolStripMenuItem, Me.OpenReportsFolderToolStripMenuItem, Me.AutoSetPLUsToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'TSMI_GetReport
        '
        Me.TSMI_GetReport.Name = "TSMI_GetReport"
        Me.TSMI_GetReport.Size = New System.Drawing.Size(182, 22)
        Me.TSMI_GetReport.Text = "Get Report"
        '
        'ClearMemoryToolStripMenuItem
        '
        Me.ClearMemoryToolStripMenuItem.Name = "ClearMemoryToolStripMenuItem"
        Me.ClearMemoryToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ClearMemoryToolStripMenuItem.Text = "Clear Memory"
        '
        'OpenReportsFolderToolStripMenuItem
        '
        Me.OpenReportsFolderToolStripMenuItem.Name = "OpenReportsFolderToolStripMenuItem"
        Me.OpenReportsFolderToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.OpenReportsFolderToolStripMenuItem.Text = "Open Reports Folder"
        '
        'AutoSetPLUsToolStripMenuItem
        '
        Me.AutoSetPLUsToolStripMenuItem.Name = "AutoSetPLUsToolStripMenuItem"
        Me.AutoSetPLUsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.AutoSetPLUsToolStripMenuItem.Text = "Auto Set PLUs"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.About7BraToolStripMenuItem, Me.GetFirmwareVersionToolStripMenuItem, Me.InstructionsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'About7BraToolStripMenuItem
        '
        Me.About7BraToolStripMenuItem.Name = "About7BraToolStripMenuItem"
        Me.About7BraToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.About7BraToolStripMenuItem.Text = "About MiniBar Config"
        '
        'GetFirmwareVersionToolStripMenuItem
        '
        Me.GetFirmwareVersionToolStripMenuItem.Name = "GetFirmwareVersionToolStripMenuItem"
        Me.GetFirmwareVersionToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.GetFirmwareVersionToolStripMenuItem.Text = "Get Firmware Version"
        '
        'InstructionsToolStripMenuItem
        '
        Me.InstructionsToolStripMenuItem.Name = "InstructionsToolStripMenuItem"
        Me.InstructionsToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.InstructionsToolStripMenuItem.Text = "Instructions"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'BGL_PS3_PLU
        '
        Me.BGL_PS3_PLU.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.BGL_PS3_PLU.HeaderText = "PS3 PLU"
        Me.BGL_PS3_PLU.MaxInputLength = 5
        Me.BGL_PS3_PLU.Name = "BGL_PS3_PLU"
        Me.BGL_PS3_PLU.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BGL_PS3_PLU.Width = 60
        '
        'BGL_PS2_PLU
        '
        Me.BGL_PS2_PLU.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.BGL_PS2_PLU.HeaderText = "PS2 PLU"
        Me.BGL_PS2_PLU.MaxInputLength = 5
        Me.BGL_PS2_PLU.Name = "BGL_PS2_PLU"
        Me.BGL_PS2_PLU.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BGL_PS2_PLU.Width = 60
        '
        'BGL_PS1_PLU
        '
        Me.BGL_PS1_PLU.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.BGL_PS1_PLU.HeaderText = "PS1 PLU"
        Me.BGL_PS1_PLU.MaxInputLength = 5
        Me.BGL_PS1_PLU.Name = "BGL_PS1_PLU"
        Me.BGL_PS1_PLU.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BGL_PS1_PLU.Width = 60
        '
        'Column2
        '
        Me.Column2.HeaderText = "PS3 PourTime[ms]"
        Me.Column2.Name = "Column2"
        '
        'Column1
        '
        Me.Column1.HeaderText = "PS2 PourTime[ms]"
        Me.Column1.Name = "Column1"
        '
        'BGL_PS1_PourTime
        '
        Me.BGL_PS1_PourTime.HeaderText = "PS1 PourTime[ms]"
        Me.BGL_PS1_PourTime.Name = "BGL_PS1_PourTime"
        '
        'BGL_ItenmName
        '
        Me.BGL_ItenmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.BGL_ItenmName.HeaderText = "Brand Name"
        Me.BGL_ItenmName.MaxInputLength = 25
        Me.BGL_ItenmName.Name = "BGL_ItenmName"
        Me.BGL_ItenmName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BGL_ItenmName.Width = 150
        '
        'BGL_ItemNum
        '
        Me.BGL_ItemNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.BGL_ItemNum.HeaderText = "Brand #"
        Me.BGL_ItemNum.MaxInputLength = 3
        Me.BGL_ItemNum.Name = "BGL_ItemNum"
        Me.BGL_ItemNum.ReadOnly = True
        Me.BGL_ItemNum.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BGL_ItemNum.Width = 51
        '
        'MainTab_RetailCost
        '
        Me.MainTab_RetailCost.Controls.Add(Me.DGV_Items_CostRetail)
        Me.MainTab_RetailCost.Location = New System.Drawing.Point(4, 22)
        Me.MainTab_RetailCost.Name = "MainTab_RetailCost"
        Me.MainTab_RetailCost.Padding = New System.Windows.Forms.Padding(3)
        Me.MainTab_RetailCost.Size = New System.Drawing.Size(863, 473)
        Me.MainTab_RetailCost.TabIndex = 1
        Me.MainTab_RetailCost.Text = "Retail/Cost"
        Me.MainTab_RetailCost.UseVisualStyleBackColor = True
        '
        'DGV_Items_CostRetail
        '
        Me.DGV_Items_CostRetail.AllowUserToAddRows = False
        Me.DGV_Items_CostRetail.AllowUserToDeleteRows = False
        Me.DGV_Items_CostRetail.AllowUserToResizeColumns = False
        Me.DGV_Items_CostRetail.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Items_CostRetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_Items_CostRetail.ColumnHeadersHeight = 21
        Me.DGV_Items_CostRetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_Items_CostRetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Items_CostRetail_ItemNum, Me.DGV_Items_CostRetail_ItemName, Me.DGV_Items_CostRetail_Type, Me.DGV_Items_CostRetail_RetailPS1, Me.DGV_Items_CostRetail_RetailPS2, Me.DGV_Items_CostRetail_RetailPS3, Me.DGV_Items_CostRetail_RetailPS4, Me.DGV_Items_CostRetail_CostPerL})
        Me.DGV_Items_CostRetail.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGV_Items_CostRetail.Location = New System.Drawing.Point(6, 6)
        Me.DGV_Items_CostRetail.MultiSelect = False
        Me.DGV_Items_CostRetail.Name = "DGV_Items_CostRetail"
        Me.DGV_Items_CostRetail.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_Items_CostRetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGV_Items_CostRetail.Size = New System.Drawing.Size(714, 461)
        Me.DGV_Items_CostRetail.TabIndex = 37
        '
        'DGV_Items_CostRetail_ItemNum
        '
        Me.DGV_Items_CostRetail_ItemNum.HeaderText = "#"
        Me.DGV_Items_CostRetail_ItemNum.MaxInputLength = 2
        Me.DGV_Items_CostRetail_ItemNum.Name = "DGV_Items_CostRetail_ItemNum"
        Me.DGV_Items_CostRetail_ItemNum.ReadOnly = True
        Me.DGV_Items_CostRetail_ItemNum.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_ItemNum.Width = 25
        '
        'DGV_Items_CostRetail_ItemName
        '
        Me.DGV_Items_CostRetail_ItemName.HeaderText = "Item Name"
        Me.DGV_Items_CostRetail_ItemName.MaxInputLength = 25
        Me.DGV_Items_CostRetail_ItemName.Name = "DGV_Items_CostRetail_ItemName"
        Me.DGV_Items_CostRetail_ItemName.ReadOnly = True
        Me.DGV_Items_CostRetail_ItemName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_ItemName.Width = 200
        '
        'DGV_Items_CostRetail_Type
        '
        Me.DGV_Items_CostRetail_Type.HeaderText = "Type"
        Me.DGV_Items_CostRetail_Type.Name = "DGV_Items_CostRetail_Type"
        Me.DGV_Items_CostRetail_Type.ReadOnly = True
        Me.DGV_Items_CostRetail_Type.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_Type.Width = 50
        '
        'DGV_Items_CostRetail_RetailPS1
        '
        DataGridViewCellStyle2.Format = "C2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DGV_Items_CostRetail_RetailPS1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_Items_CostRetail_RetailPS1.HeaderText = "PS1 Retail"
        Me.DGV_Items_CostRetail_RetailPS1.MaxInputLength = 6
        Me.DGV_Items_CostRetail_RetailPS1.Name = "DGV_Items_CostRetail_RetailPS1"
        Me.DGV_Items_CostRetail_RetailPS1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_RetailPS1.Width = 75
        '
        'DGV_Items_CostRetail_RetailPS2
        '
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DGV_Items_CostRetail_RetailPS2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGV_Items_CostRetail_RetailPS2.HeaderText = "PS2 Retail"
        Me.DGV_Items_CostRetail_RetailPS2.MaxInputLength = 6
        Me.DGV_Items_CostRetail_RetailPS2.Name = "DGV_Items_CostRetail_RetailPS2"
        Me.DGV_Items_CostRetail_RetailPS2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_RetailPS2.Width = 75
        '
        'DGV_Items_CostRetail_RetailPS3
        '
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DGV_Items_CostRetail_RetailPS3.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGV_Items_CostRetail_RetailPS3.HeaderText = "PS3 Retail"
        Me.DGV_Items_CostRetail_RetailPS3.MaxInputLength = 6
        Me.DGV_Items_CostRetail_RetailPS3.Name = "DGV_Items_CostRetail_RetailPS3"
        Me.DGV_Items_CostRetail_RetailPS3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_RetailPS3.Width = 75
        '
        'DGV_Items_CostRetail_RetailPS4
        '
        DataGridViewCellStyle5.Format = "C2"
        Me.DGV_Items_CostRetail_RetailPS4.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGV_Items_CostRetail_RetailPS4.HeaderText = "PS4 Retail"
        Me.DGV_Items_CostRetail_RetailPS4.MaxInputLength = 6
        Me.DGV_Items_CostRetail_RetailPS4.Name = "DGV_Items_CostRetail_RetailPS4"
        Me.DGV_Items_CostRetail_RetailPS4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_RetailPS4.Width = 75
        '
        'DGV_Items_CostRetail_CostPerL
        '
        DataGridViewCellStyle6.Format = "C2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.DGV_Items_CostRetail_CostPerL.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGV_Items_CostRetail_CostPerL.HeaderText = "Cost/L"
        Me.DGV_Items_CostRetail_CostPerL.MaxInputLength = 6
        Me.DGV_Items_CostRetail_CostPerL.Name = "DGV_Items_CostRetail_CostPerL"
        Me.DGV_Items_CostRetail_CostPerL.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_CostRetail_CostPerL.Width = 75
        '
        'TB_POS
        '
        Me.TB_POS.BackColor = System.Drawing.SystemColors.Window
        Me.TB_POS.Location = New System.Drawing.Point(665, 47)
        Me.TB_POS.Name = "TB_POS"
        Me.TB_POS.ReadOnly = True
        Me.TB_POS.Size = New System.Drawing.Size(155, 20)
        Me.TB_POS.TabIndex = 24
        '
        'BUTT_SetPOS
        '
        Me.BUTT_SetPOS.Location = New System.Drawing.Point(826, 45)
        Me.BUTT_SetPOS.Name = "BUTT_SetPOS"
        Me.BUTT_SetPOS.Size = New System.Drawing.Size(57, 23)
        Me.BUTT_SetPOS.TabIndex = 23
        Me.BUTT_SetPOS.Text = "Set POS"
        Me.BUTT_SetPOS.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(662, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "POS"
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.MainTab_Liquid)
        Me.MainTab.Controls.Add(Me.MainTab_Cocktails)
        Me.MainTab.Controls.Add(Me.MainTab_PLUs)
        Me.MainTab.Controls.Add(Me.MainTab_RetailCost)
        Me.MainTab.Controls.Add(Me.MainTab_ButtonTable)
        Me.MainTab.Location = New System.Drawing.Point(12, 74)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(871, 499)
        Me.MainTab.TabIndex = 35
        '
        'MainTab_Liquid
        '
        Me.MainTab_Liquid.Controls.Add(Me.ChB_BasePourTimesOnPS1)
        Me.MainTab_Liquid.Controls.Add(Me.BUTT_CalibrateLiquid)
        Me.MainTab_Liquid.Controls.Add(Me.Label5)
        Me.MainTab_Liquid.Controls.Add(Me.TB_Trick)
        Me.MainTab_Liquid.Controls.Add(Me.DGV_Main_LIQ)
        Me.MainTab_Liquid.Controls.Add(Me.BUTT_LIQ_Remove)
        Me.MainTab_Liquid.Controls.Add(Me.BUTT_LIQ_AddNew)
        Me.MainTab_Liquid.Controls.Add(Me.DGV_Main_LIQ_PS)
        Me.MainTab_Liquid.Location = New System.Drawing.Point(4, 22)
        Me.MainTab_Liquid.Name = "MainTab_Liquid"
        Me.MainTab_Liquid.Padding = New System.Windows.Forms.Padding(3)
        Me.MainTab_Liquid.Size = New System.Drawing.Size(863, 473)
        Me.MainTab_Liquid.TabIndex = 4
        Me.MainTab_Liquid.Text = "Liquids"
        Me.MainTab_Liquid.UseVisualStyleBackColor = True
        '
        'ChB_BasePourTimesOnPS1
        '
        Me.ChB_BasePourTimesOnPS1.AutoSize = True
        Me.ChB_BasePourTimesOnPS1.Location = New System.Drawing.Point(473, 168)
        Me.ChB_BasePourTimesOnPS1.Name = "ChB_BasePourTimesOnPS1"
        Me.ChB_BasePourTimesOnPS1.Size = New System.Drawing.Size(144, 17)
        Me.ChB_BasePourTimesOnPS1.TabIndex = MAX_COCKTAILS
        Me.ChB_BasePourTimesOnPS1.Text = "Base Pour Times on PS1"
        Me.ChB_BasePourTimesOnPS1.UseVisualStyleBackColor = True
        '
        'BUTT_CalibrateLiquid
        '
        Me.BUTT_CalibrateLiquid.Location = New System.Drawing.Point(473, 139)
        Me.BUTT_CalibrateLiquid.Name = "BUTT_CalibrateLiquid"
        Me.BUTT_CalibrateLiquid.Size = New System.Drawing.Size(92, 23)
        Me.BUTT_CalibrateLiquid.TabIndex = 47
        Me.BUTT_CalibrateLiquid.Text = "Calibrate Liquid"
        Me.BUTT_CalibrateLiquid.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(470, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Liquid Properties"
        '
        'TB_Trick
        '
        Me.TB_Trick.Location = New System.Drawing.Point(539, 361)
        Me.TB_Trick.Name = "TB_Trick"
        Me.TB_Trick.Size = New System.Drawing.Size(100, 20)
        Me.TB_Trick.TabIndex = 45
        Me.TB_Trick.Visible = False
        '
        'DGV_Main_LIQ
        '
        Me.DGV_Main_LIQ.AllowUserToAddRows = False
        Me.DGV_Main_LIQ.AllowUserToDeleteRows = False
        Me.DGV_Main_LIQ.AllowUserToResizeColumns = False
        Me.DGV_Main_LIQ.AllowUserToResizeRows = False
        Me.DGV_Main_LIQ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Main_LIQ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Main_LIQ_ItemNum, Me.DGV_Main_LIQ_Name, Me.DGV_Main_LIQ_PourDevice, Me.DGV_Main_LIQ_CostPerL})
        Me.DGV_Main_LIQ.Location = New System.Drawing.Point(6, 6)
        Me.DGV_Main_LIQ.MultiSelect = False
        Me.DGV_Main_LIQ.Name = "DGV_Main_LIQ"
        Me.DGV_Main_LIQ.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_Main_LIQ.Size = New System.Drawing.Size(444, 375)
        Me.DGV_Main_LIQ.TabIndex = 44
        '
        'DGV_Main_LIQ_ItemNum
        '
        Me.DGV_Main_LIQ_ItemNum.Frozen = True
        Me.DGV_Main_LIQ_ItemNum.HeaderText = "#"
        Me.DGV_Main_LIQ_ItemNum.MaxInputLength = 2
        Me.DGV_Main_LIQ_ItemNum.Name = "DGV_Main_LIQ_ItemNum"
        Me.DGV_Main_LIQ_ItemNum.ReadOnly = True
        Me.DGV_Main_LIQ_ItemNum.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Main_LIQ_ItemNum.Width = 25
        '
        'DGV_Main_LIQ_Name
        '
        Me.DGV_Main_LIQ_Name.HeaderText = "Liquid Name"
        Me.DGV_Main_LIQ_Name.MaxInputLength = 24
        Me.DGV_Main_LIQ_Name.Name = "DGV_Main_LIQ_Name"
        Me.DGV_Main_LIQ_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Main_LIQ_Name.Width = 200
        '
        'DGV_Main_LIQ_PourDevice
        '
        Me.DGV_Main_LIQ_PourDevice.HeaderText = "Pour Device #"
        Me.DGV_Main_LIQ_PourDevice.MaxInputLength = 2
        Me.DGV_Main_LIQ_PourDevice.Name = "DGV_Main_LIQ_PourDevice"
        Me.DGV_Main_LIQ_PourDevice.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DGV_Main_LIQ_CostPerL
        '
        DataGridViewCellStyle7.Format = "C2"
        Me.DGV_Main_LIQ_CostPerL.DefaultCellStyle = DataGridViewCellStyle7
        Me.DGV_Main_LIQ_CostPerL.HeaderText = "Cost/Liter"
        Me.DGV_Main_LIQ_CostPerL.MaxInputLength = 6
        Me.DGV_Main_LIQ_CostPerL.Name = "DGV_Main_LIQ_CostPerL"
        Me.DGV_Main_LIQ_CostPerL.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Main_LIQ_CostPerL.Width = 75
        '
        'BUTT_LIQ_Remove
        '
        Me.BUTT_LIQ_Remove.Location = New System.Drawing.Point(102, 387)
        Me.BUTT_LIQ_Remove.Name = "BUTT_LIQ_Remove"
        Me.BUTT_LIQ_Remove.Size = New System.Drawing.Size(90, 23)
        Me.BUTT_LIQ_Remove.TabIndex = 37
        Me.BUTT_LIQ_Remove.Text = "Remove Liquid"
        Me.BUTT_LIQ_Remove.UseVisualStyleBackColor = True
        '
        'BUTT_LIQ_AddNew
        '
        Me.BUTT_LIQ_AddNew.Location = New System.Drawing.Point(6, 387)
        Me.BUTT_LIQ_AddNew.Name = "BUTT_LIQ_AddNew"
        Me.BUTT_LIQ_AddNew.Size = New System.Drawing.Size(90, 23)
        Me.BUTT_LIQ_AddNew.TabIndex = 36
        Me.BUTT_LIQ_AddNew.Text = "Add New Liquid"
        Me.BUTT_LIQ_AddNew.UseVisualStyleBackColor = True
        '
        'DGV_Main_LIQ_PS
        '
        Me.DGV_Main_LIQ_PS.AllowUserToAddRows = False
        Me.DGV_Main_LIQ_PS.AllowUserToDeleteRows = False
        Me.DGV_Main_LIQ_PS.AllowUserToResizeColumns = False
        Me.DGV_Main_LIQ_PS.AllowUserToResizeRows = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Main_LIQ_PS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGV_Main_LIQ_PS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Main_LIQ_PS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Main_LIQ_PS1, Me.DGV_Main_LIQ_PS2, Me.DGV_Main_LIQ_PS3, Me.DGV_Main_LIQ_PS4})
        Me.DGV_Main_LIQ_PS.Location = New System.Drawing.Point(473, 22)
        Me.DGV_Main_LIQ_PS.MultiSelect = False
        Me.DGV_Main_LIQ_PS.Name = "DGV_Main_LIQ_PS"
        Me.DGV_Main_LIQ_PS.RowHeadersWidth = 120
        Me.DGV_Main_LIQ_PS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_Main_LIQ_PS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_Main_LIQ_PS.Size = New System.Drawing.Size(383, 111)
        Me.DGV_Main_LIQ_PS.TabIndex = 1
        '
        'DGV_Main_LIQ_PS1
        '
        Me.DGV_Main_LIQ_PS1.HeaderText = "PS1"
        Me.DGV_Main_LIQ_PS1.MaxInputLength = 5
        Me.DGV_Main_LIQ_PS1.Name = "DGV_Main_LIQ_PS1"
        Me.DGV_Main_LIQ_PS1.Width = 65
        '
        'DGV_Main_LIQ_PS2
        '
        Me.DGV_Main_LIQ_PS2.HeaderText = "PS2"
        Me.DGV_Main_LIQ_PS2.MaxInputLength = 5
        Me.DGV_Main_LIQ_PS2.Name = "DGV_Main_LIQ_PS2"
        Me.DGV_Main_LIQ_PS2.Width = 65
        '
        'DGV_Main_LIQ_PS3
        '
        Me.DGV_Main_LIQ_PS3.HeaderText = "PS3"
        Me.DGV_Main_LIQ_PS3.MaxInputLength = 5
        Me.DGV_Main_LIQ_PS3.Name = "DGV_Main_LIQ_PS3"
        Me.DGV_Main_LIQ_PS3.Width = 65
        '
        'DGV_Main_LIQ_PS4
        '
        Me.DGV_Main_LIQ_PS4.HeaderText = "PS4"
        Me.DGV_Main_LIQ_PS4.Name = "DGV_Main_LIQ_PS4"
        Me.DGV_Main_LIQ_PS4.Width = 65
        '
        'MainTab_Cocktails
        '
        Me.MainTab_Cocktails.Controls.Add(Me.DGV_Cocktail_Properties)
        Me.MainTab_Cocktails.Controls.Add(Me.Label10)
        Me.MainTab_Cocktails.Controls.Add(Me.BUTT_Calibrate_Cocktail)
        Me.MainTab_Cocktails.Controls.Add(Me.DGV_Ingredient_Time)
        Me.MainTab_Cocktails.Controls.Add(Me.DGV_Ingredient_Amounts)
        Me.MainTab_Cocktails.Controls.Add(Me.BUTT_COCK_Remove)
        Me.MainTab_Cocktails.Controls.Add(Me.BUTT_COCK_AddNew)
        Me.MainTab_Cocktails.Controls.Add(Me.DGV_Main_COCK)
        Me.MainTab_Cocktails.Location = New System.Drawing.Point(4, 22)
        Me.MainTab_Cocktails.Name = "MainTab_Cocktails"
        Me.MainTab_Cocktails.Padding = New System.Windows.Forms.Padding(3)
        Me.MainTab_Cocktails.Size = New System.Drawing.Size(863, 473)
        Me.MainTab_Cocktails.TabIndex = 7
        Me.MainTab_Cocktails.Text = "Cocktails"
        Me.MainTab_Cocktails.UseVisualStyleBackColor = True
        '
        'DGV_Cocktail_Properties
        '
        Me.DGV_Cocktail_Properties.AllowUserToAddRows = False
        Me.DGV_Cocktail_Properties.AllowUserToDeleteRows = False
        Me.DGV_Cocktail_Properties.AllowUserToResizeColumns = False
        Me.DGV_Cocktail_Properties.AllowUserToResizeRows = False
        Me.DGV_Cocktail_Properties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Cocktail_Properties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Cocktail_Properties_PS1, Me.DGV_Cocktail_Properties_PS2, Me.DGV_Cocktail_Properties_PS3, Me.DGV_Cocktail_Properties_PS4})
        Me.DGV_Cocktail_Properties.Location = New System.Drawing.Point(317, 22)
        Me.DGV_Cocktail_Properties.Name = "DGV_Cocktail_Properties"
        Me.DGV_Cocktail_Properties.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_Cocktail_Properties.RowHeadersWidth = 75
        Me.DGV_Cocktail_Properties.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_Cocktail_Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV_Cocktail_Properties.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_Cocktail_Properties.Size = New System.Drawing.Size(378, 67)
        Me.DGV_Cocktail_Properties.TabIndex = 52
        '
        'DGV_Cocktail_Properties_PS1
        '
        Me.DGV_Cocktail_Properties_PS1.HeaderText = "PS1"
        Me.DGV_Cocktail_Properties_PS1.MaxInputLength = 5
        Me.DGV_Cocktail_Properties_PS1.Name = "DGV_Cocktail_Properties_PS1"
        Me.DGV_Cocktail_Properties_PS1.Width = 75
        '
        'DGV_Cocktail_Properties_PS2
        '
        Me.DGV_Cocktail_Properties_PS2.HeaderText = "PS2"
        Me.DGV_Cocktail_Properties_PS2.MaxInputLength = 5
        Me.DGV_Cocktail_Properties_PS2.Name = "DGV_Cocktail_Properties_PS2"
        Me.DGV_Cocktail_Properties_PS2.Width = 75
        '
        'DGV_Cocktail_Properties_PS3
        '
        Me.DGV_Cocktail_Properties_PS3.HeaderText = "PS3"
        Me.DGV_Cocktail_Properties_PS3.MaxInputLength = 5
        Me.DGV_Cocktail_Properties_PS3.Name = "DGV_Cocktail_Properties_PS3"
        Me.DGV_Cocktail_Properties_PS3.Width = 75
        '
        'DGV_Cocktail_Properties_PS4
        '
        Me.DGV_Cocktail_Properties_PS4.HeaderText = "PS4"
        Me.DGV_Cocktail_Properties_PS4.MaxInputLength = 5
        Me.DGV_Cocktail_Properties_PS4.Name = "DGV_Cocktail_Properties_PS4"
        Me.DGV_Cocktail_Properties_PS4.Width = 75
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(314, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 13)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Cocktail Properties"
        '
        'BUTT_Calibrate_Cocktail
        '
        Me.BUTT_Calibrate_Cocktail.Location = New System.Drawing.Point(743, 443)
        Me.BUTT_Calibrate_Cocktail.Name = "BUTT_Calibrate_Cocktail"
        Me.BUTT_Calibrate_Cocktail.Size = New System.Drawing.Size(98, 23)
        Me.BUTT_Calibrate_Cocktail.TabIndex = 50
        Me.BUTT_Calibrate_Cocktail.Text = "Calibrate Cocktail"
        Me.BUTT_Calibrate_Cocktail.UseVisualStyleBackColor = True
        '
        'DGV_Ingredient_Time
        '
        Me.DGV_Ingredient_Time.AllowUserToAddRows = False
        Me.DGV_Ingredient_Time.AllowUserToDeleteRows = False
        Me.DGV_Ingredient_Time.AllowUserToResizeColumns = False
        Me.DGV_Ingredient_Time.AllowUserToResizeRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Ingredient_Time.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGV_Ingredient_Time.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Ingredient_Time.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Ingredient_Time_Num, Me.DGV_Ingredient_Time_Name, Me.DGV_Ingredient_Time_PS1, Me.DGV_Ingredient_Time_PS2, Me.DGV_Ingredient_Time_PS3, Me.DGV_Ingredient_Time_PS4})
        Me.DGV_Ingredient_Time.Location = New System.Drawing.Point(317, 269)
        Me.DGV_Ingredient_Time.Name = "DGV_Ingredient_Time"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Ingredient_Time.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DGV_Ingredient_Time.RowHeadersVisible = False
        Me.DGV_Ingredient_Time.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV_Ingredient_Time.Size = New System.Drawing.Size(524, 168)
        Me.DGV_Ingredient_Time.TabIndex = 49
        '
        'DGV_Ingredient_Time_Num
        '
        Me.DGV_Ingredient_Time_Num.HeaderText = "#"
        Me.DGV_Ingredient_Time_Num.Name = "DGV_Ingredient_Time_Num"
        Me.DGV_Ingredient_Time_Num.ReadOnly = True
        Me.DGV_Ingredient_Time_Num.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Time_Num.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Time_Num.Width = 20
        '
        'DGV_Ingredient_Time_Name
        '
        Me.DGV_Ingredient_Time_Name.HeaderText = "Ingredient"
        Me.DGV_Ingredient_Time_Name.Name = "DGV_Ingredient_Time_Name"
        Me.DGV_Ingredient_Time_Name.ReadOnly = True
        Me.DGV_Ingredient_Time_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Time_Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Time_Name.Width = 200
        '
        'DGV_Ingredient_Time_PS1
        '
        Me.DGV_Ingredient_Time_PS1.HeaderText = "PS1 Time[ms]"
        Me.DGV_Ingredient_Time_PS1.Name = "DGV_Ingredient_Time_PS1"
        Me.DGV_Ingredient_Time_PS1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Time_PS1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Time_PS1.Width = 75
        '
        'DGV_Ingredient_Time_PS2
        '
        Me.DGV_Ingredient_Time_PS2.HeaderText = "PS2 Time[ms]"
        Me.DGV_Ingredient_Time_PS2.Name = "DGV_Ingredient_Time_PS2"
        Me.DGV_Ingredient_Time_PS2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Time_PS2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Time_PS2.Width = 75
        '
        'DGV_Ingredient_Time_PS3
        '
        Me.DGV_Ingredient_Time_PS3.HeaderText = "PS3 Time[ms]"
        Me.DGV_Ingredient_Time_PS3.Name = "DGV_Ingredient_Time_PS3"
        Me.DGV_Ingredient_Time_PS3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Time_PS3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Time_PS3.Width = 75
        '
        'DGV_Ingredient_Time_PS4
        '
        Me.DGV_Ingredient_Time_PS4.HeaderText = "PS4 Time[ms]"
        Me.DGV_Ingredient_Time_PS4.Name = "DGV_Ingredient_Time_PS4"
        Me.DGV_Ingredient_Time_PS4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Time_PS4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Time_PS4.Width = 75
        '
        'DGV_Ingredient_Amounts
        '
        Me.DGV_Ingredient_Amounts.AllowUserToAddRows = False
        Me.DGV_Ingredient_Amounts.AllowUserToDeleteRows = False
        Me.DGV_Ingredient_Amounts.AllowUserToResizeColumns = False
        Me.DGV_Ingredient_Amounts.AllowUserToResizeRows = False
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Ingredient_Amounts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DGV_Ingredient_Amounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Ingredient_Amounts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Ingredient_Amounts_Num, Me.DGV_Ingredient_Amounts_Name, Me.DGV_Ingredient_Amounts_PS1, Me.DGV_Ingredient_Amounts_PS2, Me.DGV_Ingredient_Amounts_PS3, Me.DGV_Ingredient_Amounts_PS4})
        Me.DGV_Ingredient_Amounts.Location = New System.Drawing.Point(317, 95)
        Me.DGV_Ingredient_Amounts.Name = "DGV_Ingredient_Amounts"
        Me.DGV_Ingredient_Amounts.RowHeadersVisible = False
        Me.DGV_Ingredient_Amounts.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV_Ingredient_Amounts.Size = New System.Drawing.Size(524, 168)
        Me.DGV_Ingredient_Amounts.TabIndex = MAX_COCKTAILS
        '
        'DGV_Ingredient_Amounts_Num
        '
        Me.DGV_Ingredient_Amounts_Num.HeaderText = "#"
        Me.DGV_Ingredient_Amounts_Num.Name = "DGV_Ingredient_Amounts_Num"
        Me.DGV_Ingredient_Amounts_Num.ReadOnly = True
        Me.DGV_Ingredient_Amounts_Num.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Amounts_Num.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Amounts_Num.Width = 20
        '
        'DGV_Ingredient_Amounts_Name
        '
        Me.DGV_Ingredient_Amounts_Name.HeaderText = "Ingredient"
        Me.DGV_Ingredient_Amounts_Name.Name = "DGV_Ingredient_Amounts_Name"
        Me.DGV_Ingredient_Amounts_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Amounts_Name.Width = 200
        '
        'DGV_Ingredient_Amounts_PS1
        '
        DataGridViewCellStyle12.Format = "N2"
        Me.DGV_Ingredient_Amounts_PS1.DefaultCellStyle = DataGridViewCellStyle12
        Me.DGV_Ingredient_Amounts_PS1.HeaderText = "PS1 Amount[oz]"
        Me.DGV_Ingredient_Amounts_PS1.MaxInputLength = 6
        Me.DGV_Ingredient_Amounts_PS1.Name = "DGV_Ingredient_Amounts_PS1"
        Me.DGV_Ingredient_Amounts_PS1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Amounts_PS1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Amounts_PS1.Width = 75
        '
        'DGV_Ingredient_Amounts_PS2
        '
        DataGridViewCellStyle13.Format = "N2"
        Me.DGV_Ingredient_Amounts_PS2.DefaultCellStyle = DataGridViewCellStyle13
        Me.DGV_Ingredient_Amounts_PS2.HeaderText = "PS2 Amount[oz]"
        Me.DGV_Ingredient_Amounts_PS2.MaxInputLength = 6
        Me.DGV_Ingredient_Amounts_PS2.Name = "DGV_Ingredient_Amounts_PS2"
        Me.DGV_Ingredient_Amounts_PS2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Amounts_PS2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Amounts_PS2.Width = 75
        '
        'DGV_Ingredient_Amounts_PS3
        '
        DataGridViewCellStyle14.Format = "N2"
        Me.DGV_Ingredient_Amounts_PS3.DefaultCellStyle = DataGridViewCellStyle14
        Me.DGV_Ingredient_Amounts_PS3.HeaderText = "PS3 Amount[oz]"
        Me.DGV_Ingredient_Amounts_PS3.MaxInputLength = 6
        Me.DGV_Ingredient_Amounts_PS3.Name = "DGV_Ingredient_Amounts_PS3"
        Me.DGV_Ingredient_Amounts_PS3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Amounts_PS3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Amounts_PS3.Width = 75
        '
        'DGV_Ingredient_Amounts_PS4
        '
        DataGridViewCellStyle15.Format = "N2"
        Me.DGV_Ingredient_Amounts_PS4.DefaultCellStyle = DataGridViewCellStyle15
        Me.DGV_Ingredient_Amounts_PS4.HeaderText = "PS4 Amount[oz]"
        Me.DGV_Ingredient_Amounts_PS4.MaxInputLength = 6
        Me.DGV_Ingredient_Amounts_PS4.Name = "DGV_Ingredient_Amounts_PS4"
        Me.DGV_Ingredient_Amounts_PS4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Ingredient_Amounts_PS4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_Ingredient_Amounts_PS4.Width = 75
        '
        'BUTT_COCK_Remove
        '
        Me.BUTT_COCK_Remove.Location = New System.Drawing.Point(102, 443)
        Me.BUTT_COCK_Remove.Name = "BUTT_COCK_Remove"
        Me.BUTT_COCK_Remove.Size = New System.Drawing.Size(101, 23)
        Me.BUTT_COCK_Remove.TabIndex = 39
        Me.BUTT_COCK_Remove.Text = "Remove Cocktail"
        Me.BUTT_COCK_Remove.UseVisualStyleBackColor = True
        '
        'BUTT_COCK_AddNew
        '
        Me.BUTT_COCK_AddNew.Location = New System.Drawing.Point(6, 443)
        Me.BUTT_COCK_AddNew.Name = "BUTT_COCK_AddNew"
        Me.BUTT_COCK_AddNew.Size = New System.Drawing.Size(90, 23)
        Me.BUTT_COCK_AddNew.TabIndex = 38
        Me.BUTT_COCK_AddNew.Text = "Add Cocktail"
        Me.BUTT_COCK_AddNew.UseVisualStyleBackColor = True
        '
        'DGV_Main_COCK
        '
        Me.DGV_Main_COCK.AllowUserToAddRows = False
        Me.DGV_Main_COCK.AllowUserToDeleteRows = False
        Me.DGV_Main_COCK.AllowUserToResizeColumns = False
        Me.DGV_Main_COCK.AllowUserToResizeRows = False
        Me.DGV_Main_COCK.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Main_COCK.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Main_COCK_ItemNum, Me.DGV_Main_COCK_Name})
        Me.DGV_Main_COCK.Location = New System.Drawing.Point(6, 6)
        Me.DGV_Main_COCK.Name = "DGV_Main_COCK"
        Me.DGV_Main_COCK.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_Main_COCK.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Main_COCK.Size = New System.Drawing.Size(287, 431)
        Me.DGV_Main_COCK.TabIndex = 0
        '
        'DGV_Main_COCK_ItemNum
        '
        Me.DGV_Main_COCK_ItemNum.HeaderText = "#"
        Me.DGV_Main_COCK_ItemNum.Name = "DGV_Main_COCK_ItemNum"
        Me.DGV_Main_COCK_ItemNum.ReadOnly = True
        Me.DGV_Main_COCK_ItemNum.Width = 25
        '
        'DGV_Main_COCK_Name
        '
        Me.DGV_Main_COCK_Name.HeaderText = "Cocktail Name"
        Me.DGV_Main_COCK_Name.MaxInputLength = 25
        Me.DGV_Main_COCK_Name.Name = "DGV_Main_COCK_Name"
        Me.DGV_Main_COCK_Name.Width = 200
        '
        'MainTab_PLUs
        '
        Me.MainTab_PLUs.Controls.Add(Me.DGV_Items_PLU)
        Me.MainTab_PLUs.Location = New System.Drawing.Point(4, 22)
        Me.MainTab_PLUs.Name = "MainTab_PLUs"
        Me.MainTab_PLUs.Padding = New System.Windows.Forms.Padding(3)
        Me.MainTab_PLUs.Size = New System.Drawing.Size(863, 473)
        Me.MainTab_PLUs.TabIndex = 6
        Me.MainTab_PLUs.Text = "PLUs"
        Me.MainTab_PLUs.UseVisualStyleBackColor = True
        '
        'DGV_Items_PLU
        '
        Me.DGV_Items_PLU.AllowUserToAddRows = False
        Me.DGV_Items_PLU.AllowUserToDeleteRows = False
        Me.DGV_Items_PLU.AllowUserToResizeColumns = False
        Me.DGV_Items_PLU.AllowUserToResizeRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Items_PLU.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.DGV_Items_PLU.ColumnHeadersHeight = 21
        Me.DGV_Items_PLU.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_Items_PLU.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Items_PLU_ItemNum, Me.DGV_Items_PLU_Name, Me.DGV_Items_PLU_Type, Me.DGV_Items_PLU_PS1, Me.DGV_Items_PLU_PS2, Me.DGV_Items_PLU_PS3, Me.DGV_Items_PLU_PS4})
        Me.DGV_Items_PLU.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGV_Items_PLU.Location = New System.Drawing.Point(6, 6)
        Me.DGV_Items_PLU.MultiSelect = False
        Me.DGV_Items_PLU.Name = "DGV_Items_PLU"
        Me.DGV_Items_PLU.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_Items_PLU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGV_Items_PLU.Size = New System.Drawing.Size(637, 461)
        Me.DGV_Items_PLU.TabIndex = 38
        '
        'DGV_Items_PLU_ItemNum
        '
        Me.DGV_Items_PLU_ItemNum.HeaderText = "#"
        Me.DGV_Items_PLU_ItemNum.MaxInputLength = 2
        Me.DGV_Items_PLU_ItemNum.Name = "DGV_Items_PLU_ItemNum"
        Me.DGV_Items_PLU_ItemNum.ReadOnly = True
        Me.DGV_Items_PLU_ItemNum.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_PLU_ItemNum.Width = 25
        '
        'DGV_Items_PLU_Name
        '
        Me.DGV_Items_PLU_Name.HeaderText = "Item Name"
        Me.DGV_Items_PLU_Name.MaxInputLength = 25
        Me.DGV_Items_PLU_Name.Name = "DGV_Items_PLU_Name"
        Me.DGV_Items_PLU_Name.ReadOnly = True
        Me.DGV_Items_PLU_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_PLU_Name.Width = 200
        '
        'DGV_Items_PLU_Type
        '
        Me.DGV_Items_PLU_Type.HeaderText = "Type"
        Me.DGV_Items_PLU_Type.Name = "DGV_Items_PLU_Type"
        Me.DGV_Items_PLU_Type.ReadOnly = True
        Me.DGV_Items_PLU_Type.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_PLU_Type.Width = 50
        '
        'DGV_Items_PLU_PS1
        '
        DataGridViewCellStyle17.NullValue = Nothing
        Me.DGV_Items_PLU_PS1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DGV_Items_PLU_PS1.HeaderText = "PS1 PLU"
        Me.DGV_Items_PLU_PS1.MaxInputLength = 6
        Me.DGV_Items_PLU_PS1.Name = "DGV_Items_PLU_PS1"
        Me.DGV_Items_PLU_PS1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_PLU_PS1.Width = 75
        '
        'DGV_Items_PLU_PS2
        '
        DataGridViewCellStyle18.NullValue = Nothing
        Me.DGV_Items_PLU_PS2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DGV_Items_PLU_PS2.HeaderText = "PS2 PLU"
        Me.DGV_Items_PLU_PS2.MaxInputLength = 6
        Me.DGV_Items_PLU_PS2.Name = "DGV_Items_PLU_PS2"
        Me.DGV_Items_PLU_PS2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_PLU_PS2.Width = 75
        '
        'DGV_Items_PLU_PS3
        '
        DataGridViewCellStyle19.NullValue = Nothing
        Me.DGV_Items_PLU_PS3.DefaultCellStyle = DataGridViewCellStyle19
        Me.DGV_Items_PLU_PS3.HeaderText = "PS3 PLU"
        Me.DGV_Items_PLU_PS3.MaxInputLength = 6
        Me.DGV_Items_PLU_PS3.Name = "DGV_Items_PLU_PS3"
        Me.DGV_Items_PLU_PS3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_PLU_PS3.Width = 75
        '
        'DGV_Items_PLU_PS4
        '
        Me.DGV_Items_PLU_PS4.HeaderText = "PS4 PLU"
        Me.DGV_Items_PLU_PS4.MaxInputLength = 6
        Me.DGV_Items_PLU_PS4.Name = "DGV_Items_PLU_PS4"
        Me.DGV_Items_PLU_PS4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Items_PLU_PS4.Width = 75
        '
        'MainTab_ButtonTable
        '
        Me.MainTab_ButtonTable.Controls.Add(Me.Label4)
        Me.MainTab_ButtonTable.Controls.Add(Me.BUTT_ReadTable)
        Me.MainTab_ButtonTable.Controls.Add(Me.BUTT_WriteTable)
        Me.MainTab_ButtonTable.Controls.Add(Me.BUTT_LoadTable)
        Me.MainTab_ButtonTable.Controls.Add(Me.Label7)
        Me.MainTab_ButtonTable.Controls.Add(Me.DGV_ButtonTable_ForcedPS)
        Me.MainTab_ButtonTable.Controls.Add(Me.BUTT_SaveTable)
        Me.MainTab_ButtonTable.Controls.Add(Me.ChB_Rolled)
        Me.MainTab_ButtonTable.Controls.Add(Me.Label6)
        Me.MainTab_ButtonTable.Controls.Add(Me.DGV_ButtTable)
        Me.MainTab_ButtonTable.Location = New System.Drawing.Point(4, 22)
        Me.MainTab_ButtonTable.Name = "MainTab_ButtonTable"
        Me.MainTab_ButtonTable.Padding = New System.Windows.Forms.Padding(3)
        Me.MainTab_ButtonTable.Size = New System.Drawing.Size(863, 473)
        Me.MainTab_ButtonTable.TabIndex = 5
        Me.MainTab_ButtonTable.Text = "Button Table"
        Me.MainTab_ButtonTable.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(117, 407)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(449, 39)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'BUTT_ReadTable
        '
        Me.BUTT_ReadTable.Location = New System.Drawing.Point(649, 110)
        Me.BUTT_ReadTable.Name = "BUTT_ReadTable"
        Me.BUTT_ReadTable.Size = New System.Drawing.Size(75, 23)
        Me.BUTT_ReadTable.TabIndex = 11
        Me.BUTT_ReadTable.Text = "Read Table"
        Me.BUTT_ReadTable.UseVisualStyleBackColor = True
        '
        'BUTT_WriteTable
        '
        Me.BUTT_WriteTable.Location = New System.Drawing.Point(649, 139)
        Me.BUTT_WriteTable.Name = "BUTT_WriteTable"
        Me.BUTT_WriteTable.Size = New System.Drawing.Size(75, 23)
        Me.BUTT_WriteTable.TabIndex = 10
        Me.BUTT_WriteTable.Text = "Write Table"
        Me.BUTT_WriteTable.UseVisualStyleBackColor = True
        '
        'BUTT_LoadTable
        '
        Me.BUTT_LoadTable.Location = New System.Drawing.Point(649, 25)
        Me.BUTT_LoadTable.Name = "BUTT_LoadTable"
        Me.BUTT_LoadTable.Size = New System.Drawing.Size(75, 23)
        Me.BUTT_LoadTable.TabIndex = 9
        Me.BUTT_LoadTable.Text = "Load Table"
        Me.BUTT_LoadTable.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(325, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(149, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Button Table-Forced PS Items"
        '
        'DGV_ButtonTable_ForcedPS
        '
        Me.DGV_ButtonTable_ForcedPS.AllowUserToAddRows = False
        Me.DGV_ButtonTable_ForcedPS.AllowUserToDeleteRows = False
        Me.DGV_ButtonTable_ForcedPS.AllowUserToResizeColumns = False
        Me.DGV_ButtonTable_ForcedPS.AllowUserToResizeRows = False
        Me.DGV_ButtonTable_ForcedPS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ButtonTable_ForcedPS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8})
        Me.DGV_ButtonTable_ForcedPS.Location = New System.Drawing.Point(328, 25)
        Me.DGV_ButtonTable_ForcedPS.Name = "DGV_ButtonTable_ForcedPS"
        Me.DGV_ButtonTable_ForcedPS.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_ButtonTable_ForcedPS.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.DGV_ButtonTable_ForcedPS.RowHeadersWidth = 55
        Me.DGV_ButtonTable_ForcedPS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_ButtonTable_ForcedPS.Size = New System.Drawing.Size(298, 375)
        Me.DGV_ButtonTable_ForcedPS.TabIndex = 7
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn1.HeaderText = "R1"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 30
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn2.HeaderText = "R2"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 30
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn3.HeaderText = "R3"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 30
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn4.HeaderText = "R4"
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 30
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn5.HeaderText = "R5"
        Me.DataGridViewTextBoxColumn5.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn6.HeaderText = "R6"
        Me.DataGridViewTextBoxColumn6.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 30
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn7.HeaderText = "R7"
        Me.DataGridViewTextBoxColumn7.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 30
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn8.HeaderText = "R8"
        Me.DataGridViewTextBoxColumn8.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 30
        '
        'BUTT_SaveTable
        '
        Me.BUTT_SaveTable.Location = New System.Drawing.Point(649, 54)
        Me.BUTT_SaveTable.Name = "BUTT_SaveTable"
        Me.BUTT_SaveTable.Size = New System.Drawing.Size(75, 23)
        Me.BUTT_SaveTable.TabIndex = 6
        Me.BUTT_SaveTable.Text = "Save Table"
        Me.BUTT_SaveTable.UseVisualStyleBackColor = True
        '
        'ChB_Rolled
        '
        Me.ChB_Rolled.AutoSize = True
        Me.ChB_Rolled.Location = New System.Drawing.Point(9, 406)
        Me.ChB_Rolled.Name = "ChB_Rolled"
        Me.ChB_Rolled.Size = New System.Drawing.Size(62, 17)
        Me.ChB_Rolled.TabIndex = 5
        Me.ChB_Rolled.Text = "Rolled?"
        Me.ChB_Rolled.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Button Table-Item Numbers"
        '
        'DGV_ButtTable
        '
        Me.DGV_ButtTable.AllowUserToAddRows = False
        Me.DGV_ButtTable.AllowUserToDeleteRows = False
        Me.DGV_ButtTable.AllowUserToResizeColumns = False
        Me.DGV_ButtTable.AllowUserToResizeRows = False
        Me.DGV_ButtTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ButtTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_ButtTable_Items_R1, Me.DGV_ButtTable_Items_R2, Me.DGV_ButtTable_Items_R3, Me.DGV_ButtTable_Items_R4, Me.DGV_ButtTable_Items_R5, Me.DGV_ButtTable_Items_R6, Me.DGV_ButtTable_Items_R7, Me.DGV_ButtTable_Items_R8})
        Me.DGV_ButtTable.Location = New System.Drawing.Point(9, 25)
        Me.DGV_ButtTable.Name = "DGV_ButtTable"
        Me.DGV_ButtTable.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_ButtTable.RowHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.DGV_ButtTable.RowHeadersWidth = 55
        Me.DGV_ButtTable.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_ButtTable.Size = New System.Drawing.Size(298, 375)
        Me.DGV_ButtTable.TabIndex = 0
        '
        'DGV_ButtTable_Items_R1
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R1.DefaultCellStyle = DataGridViewCellStyle30
        Me.DGV_ButtTable_Items_R1.HeaderText = "R1"
        Me.DGV_ButtTable_Items_R1.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R1.Name = "DGV_ButtTable_Items_R1"
        Me.DGV_ButtTable_Items_R1.Width = 30
        '
        'DGV_ButtTable_Items_R2
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R2.DefaultCellStyle = DataGridViewCellStyle31
        Me.DGV_ButtTable_Items_R2.HeaderText = "R2"
        Me.DGV_ButtTable_Items_R2.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R2.Name = "DGV_ButtTable_Items_R2"
        Me.DGV_ButtTable_Items_R2.Width = 30
        '
        'DGV_ButtTable_Items_R3
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R3.DefaultCellStyle = DataGridViewCellStyle32
        Me.DGV_ButtTable_Items_R3.HeaderText = "R3"
        Me.DGV_ButtTable_Items_R3.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R3.Name = "DGV_ButtTable_Items_R3"
        Me.DGV_ButtTable_Items_R3.Width = 30
        '
        'DGV_ButtTable_Items_R4
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R4.DefaultCellStyle = DataGridViewCellStyle33
        Me.DGV_ButtTable_Items_R4.HeaderText = "R4"
        Me.DGV_ButtTable_Items_R4.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R4.Name = "DGV_ButtTable_Items_R4"
        Me.DGV_ButtTable_Items_R4.Width = 30
        '
        'DGV_ButtTable_Items_R5
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R5.DefaultCellStyle = DataGridViewCellStyle34
        Me.DGV_ButtTable_Items_R5.HeaderText = "R5"
        Me.DGV_ButtTable_Items_R5.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R5.Name = "DGV_ButtTable_Items_R5"
        Me.DGV_ButtTable_Items_R5.Width = 30
        '
        'DGV_ButtTable_Items_R6
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R6.DefaultCellStyle = DataGridViewCellStyle35
        Me.DGV_ButtTable_Items_R6.HeaderText = "R6"
        Me.DGV_ButtTable_Items_R6.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R6.Name = "DGV_ButtTable_Items_R6"
        Me.DGV_ButtTable_Items_R6.Width = 30
        '
        'DGV_ButtTable_Items_R7
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R7.DefaultCellStyle = DataGridViewCellStyle36
        Me.DGV_ButtTable_Items_R7.HeaderText = "R7"
        Me.DGV_ButtTable_Items_R7.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R7.Name = "DGV_ButtTable_Items_R7"
        Me.DGV_ButtTable_Items_R7.Width = 30
        '
        'DGV_ButtTable_Items_R8
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ButtTable_Items_R8.DefaultCellStyle = DataGridViewCellStyle37
        Me.DGV_ButtTable_Items_R8.HeaderText = "R8"
        Me.DGV_ButtTable_Items_R8.MaxInputLength = 3
        Me.DGV_ButtTable_Items_R8.Name = "DGV_ButtTable_Items_R8"
        Me.DGV_ButtTable_Items_R8.Width = 30
        '
        'DGV_Main_Liquid_PS4
        '
        Me.DGV_Main_Liquid_PS4.HeaderText = "PS4"
        Me.DGV_Main_Liquid_PS4.Name = "DGV_Main_Liquid_PS4"
        Me.DGV_Main_Liquid_PS4.Width = 75
        '
        'DGV_Main_Liquid_PS3
        '
        Me.DGV_Main_Liquid_PS3.HeaderText = "PS3"
        Me.DGV_Main_Liquid_PS3.Name = "DGV_Main_Liquid_PS3"
        Me.DGV_Main_Liquid_PS3.Width = 75
        '
        'DGV_Main_Liquid_PS2
        '
        Me.DGV_Main_Liquid_PS2.HeaderText = "PS2"
        Me.DGV_Main_Liquid_PS2.Name = "DGV_Main_Liquid_PS2"
        Me.DGV_Main_Liquid_PS2.Width = 75
        '
        'DGV_Main_Liquid_PS1
        '
        Me.DGV_Main_Liquid_PS1.HeaderText = "PS1"
        Me.DGV_Main_Liquid_PS1.Name = "DGV_Main_Liquid_PS1"
        Me.DGV_Main_Liquid_PS1.Width = 75
        '
        'SS_MainStatus
        '
        Me.SS_MainStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSL_MainStatus, Me.TSPB_SerialProgress})
        Me.SS_MainStatus.Location = New System.Drawing.Point(0, 577)
        Me.SS_MainStatus.Name = "SS_MainStatus"
        Me.SS_MainStatus.Size = New System.Drawing.Size(887, 22)
        Me.SS_MainStatus.TabIndex = 36
        Me.SS_MainStatus.Text = "StatusStrip1"
        '
        'TSSL_MainStatus
        '
        Me.TSSL_MainStatus.Name = "TSSL_MainStatus"
        Me.TSSL_MainStatus.Size = New System.Drawing.Size(120, 17)
        Me.TSSL_MainStatus.Text = "ToolStripStatusLabel1"
        '
        'TSPB_SerialProgress
        '
        Me.TSPB_SerialProgress.MarqueeAnimationSpeed = 0
        Me.TSPB_SerialProgress.Maximum = 19
        Me.TSPB_SerialProgress.Name = "TSPB_SerialProgress"
        Me.TSPB_SerialProgress.Size = New System.Drawing.Size(550, 16)
        Me.TSPB_SerialProgress.Step = 1
        Me.TSPB_SerialProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.TSPB_SerialProgress.Value = 10
        '
        'CB_COMport
        '
        Me.CB_COMport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_COMport.FormattingEnabled = True
        Me.CB_COMport.Location = New System.Drawing.Point(470, 47)
        Me.CB_COMport.Name = "CB_COMport"
        Me.CB_COMport.Size = New System.Drawing.Size(79, 21)
        Me.CB_COMport.Sorted = True
        Me.CB_COMport.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(467, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "COM Port"
        '
        'TF
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(887, 599)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CB_COMport)
        Me.Controls.Add(Me.SS_MainStatus)
        Me.Controls.Add(Me.MainTab)
        Me.Controls.Add(Me.TB_POS)
        Me.Controls.Add(Me.BUTT_SetPOS)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_SerialNumber)
        Me.Controls.Add(Me.TB_UnitName)
        Me.Controls.Add(Me.BUTT_FindUnit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "TF"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "MiniBar Config"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTab_RetailCost.ResumeLayout(False)
        CType(Me.DGV_Items_CostRetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTab.ResumeLayout(False)
        Me.MainTab_Liquid.ResumeLayout(False)
        Me.MainTab_Liquid.PerformLayout()
        CType(Me.DGV_Main_LIQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Main_LIQ_PS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTab_Cocktails.ResumeLayout(False)
        Me.MainTab_Cocktails.PerformLayout()
        CType(Me.DGV_Cocktail_Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Ingredient_Time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Ingredient_Amounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Main_COCK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTab_PLUs.ResumeLayout(False)
        CType(Me.DGV_Items_PLU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTab_ButtonTable.ResumeLayout(False)
        Me.MainTab_ButtonTable.PerformLayout()
        CType(Me.DGV_ButtonTable_ForcedPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_ButtTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SS_MainStatus.ResumeLayout(False)
        Me.SS_MainStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
