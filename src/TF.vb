' Declares the designer half of a Windows Forms window that edits settings for a unit reached over
' a serial port. It holds the controls: grids for liquids, cocktail ingredient amounts, cost and
' retail values and a button table, plus a menu for setup, reports and help. Alongside them are
' connection state fields and constants that fix the item numbering shared by liquids and
' cocktails. Every control field is Friend WithEvents, so code elsewhere in the assembly can reach
' it and attach handlers to it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TF
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on this field receive its events; assigning a
    ''' new object to the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents BUTT_FindUnit As System.Windows.Forms.Button
    Friend WithEvents TB_UnitName As System.Windows.Forms.TextBox
    Friend WithEvents TB_SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WriteToUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadFromUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' An ErrorProvider shows a validation marker next to a control when an error text is set for
    ''' that control, and clears it when the text is set back to empty.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents LoadSetupFromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSetupToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_GetReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearMemoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSerialNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents About7BraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstructionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These BGL columns are declared with the rest and keep their names as they stand, including
    ''' BGL_ItenmName.
    ''' </summary>
    Friend WithEvents BGL_PS3_PLU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BGL_PS2_PLU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BGL_PS1_PLU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BGL_PS1_PourTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BGL_ItenmName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BGL_ItemNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents MainTab_Liquid As System.Windows.Forms.TabPage
    Friend WithEvents BUTT_LIQ_Remove As System.Windows.Forms.Button
    Friend WithEvents BUTT_LIQ_AddNew As System.Windows.Forms.Button
    Friend WithEvents DGV_Main_LIQ_PS As System.Windows.Forms.DataGridView
    Friend WithEvents TB_POS As System.Windows.Forms.TextBox
    Friend WithEvents BUTT_SetPOS As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MainTab_RetailCost As System.Windows.Forms.TabPage
    Friend WithEvents DGV_Items_CostRetail As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The Liquid_PS and LIQ_PS sets each declare four columns, PS1 to PS4, so the two sets stay
    ''' separate fields even where their columns are alike.
    ''' </summary>
    Friend WithEvents DGV_Main_Liquid_PS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_Liquid_PS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_Liquid_PS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_Liquid_PS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ_PS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ_PS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ_PS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ_PS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ As System.Windows.Forms.DataGridView
    Friend WithEvents MainTab_ButtonTable As System.Windows.Forms.TabPage
    Friend WithEvents DGV_ButtTable As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BUTT_SaveTable As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DGV_Items_CostRetail_RetailPS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_CostRetail_RetailPS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_CostRetail_CostPerL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BUTT_ReadTable As System.Windows.Forms.Button
    ''' <summary>
    ''' Eight generically named columns come before the eight DGV_ButtTable_Items columns, R1 to R8,
    ''' declared below.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ButtTable_Items_R8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AutoSetPLUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Name column is a combo box column, so its cell value is chosen from the column's item
    ''' list rather than typed freely; the other five ingredient columns are plain text.
    ''' </summary>
    Friend WithEvents DGV_Ingredient_Amounts_Num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Amounts_Name As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DGV_Ingredient_Amounts_PS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Amounts_PS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Amounts_PS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Amounts_PS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CalibrateCocktailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenReportsFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A check box holds a single on or off choice.
    ''' </summary>
    Friend WithEvents ChB_BasePourTimesOnPS1 As System.Windows.Forms.CheckBox
    Friend WithEvents GetFirmwareVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    '   Software Version String
    Friend Const SoftwareVersion As String = "2.20.3"
    ''' <summary>
    ''' These four fields start at Nothing, False, 0 and 0 until they are assigned. HardWareVersion
    ''' is Decimal, so a value such as 2.1 is held exactly and compares equal to the literal 2.1D.
    ''' </summary>
    Friend COMport As String
    Friend Online As Boolean
    Friend POStype As Integer
    Friend HardWareVersion As Decimal

    ''' <summary>
    ''' Chr(9) is the horizontal tab character, held as a Char constant.
    ''' </summary>
    Friend Const CTab As Char = Chr(9)
    ''' <summary>
    ''' Both serial timing values are 20 milliseconds but kept as two constants, so changing one
    ''' leaves the other as it is.
    ''' </summary>
    Friend Const SerSendPause As Integer = 20       'milliseconds
    Friend Const SerDelay As Integer = 20           ' milliseconds

    ''' <summary>
    ''' Default_Cal and OunceCal are integer constants, so any arithmetic with them stays in whole
    ''' numbers unless converted.
    ''' </summary>
    Friend Const Default_Cal As Integer = 1500
    Friend Const OunceCal As Integer = 296          'for calibration '2.20.2
    'Max Numbers            '2.19.1
    Friend Const MAX_ITEMS As Integer = 64          '0-15 liquids, 16-63 cocktails
    Friend Const MAX_LIQUIDS As Integer = 16
    Friend Const MAX_COCKTAILS As Integer = 48
    ''' <summary>
    ''' Each cocktail has at most six ingredients, as positions 0 to 5 when counted from zero.
    ''' </summary>
    Friend Const MAX_INGREDIENTS As Integer = 6     'cocktail ingredients
    'types
    Friend Const TYPE_LIQUID As Integer = 0
    Friend Const TYPE_COCKTAIL As Integer = 1

    ''' <summary>
    ''' OldCocktailName is Nothing until first assigned, so a comparison against it must allow for
    ''' Nothing.
    ''' </summary>
    Friend OldCocktailName As String

End Class
