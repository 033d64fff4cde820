Option Infer Off
Imports System
Imports System.IO.Ports
Imports System.Windows

Partial Class TF
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGV_ButtonTable_ForcedPS As System.Windows.Forms.DataGridView
    Friend WithEvents ChB_Rolled As System.Windows.Forms.CheckBox
    Friend WithEvents BUTT_LoadTable As System.Windows.Forms.Button
    Friend WithEvents BUTT_WriteTable As System.Windows.Forms.Button
    Friend WithEvents SS_MainStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents TSSL_MainStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSPB_SerialProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TB_Trick As System.Windows.Forms.TextBox
    Friend WithEvents MainTab_PLUs As System.Windows.Forms.TabPage
    Friend WithEvents DGV_Items_PLU As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CB_COMport As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CalibrateLiquidToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BUTT_CalibrateLiquid As System.Windows.Forms.Button
    Friend WithEvents DGV_Main_LIQ_ItemNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ_PourDevice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_LIQ_CostPerL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MainTab_Cocktails As System.Windows.Forms.TabPage
    Friend WithEvents BUTT_COCK_Remove As System.Windows.Forms.Button
    Friend WithEvents BUTT_COCK_AddNew As System.Windows.Forms.Button
    Friend WithEvents DGV_Main_COCK As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Main_COCK_ItemNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Main_COCK_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Amounts As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Ingredient_Time As System.Windows.Forms.DataGridView
    Friend WithEvents BUTT_Calibrate_Cocktail As System.Windows.Forms.Button
    Friend WithEvents DGV_Ingredient_Time_Num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Time_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Time_PS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Time_PS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Time_PS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Ingredient_Time_PS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Cocktail_Properties As System.Windows.Forms.DataGridView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DGV_Cocktail_Properties_PS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Cocktail_Properties_PS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Cocktail_Properties_PS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Cocktail_Properties_PS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_PLU_ItemNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_PLU_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_PLU_Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_PLU_PS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_PLU_PS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_PLU_PS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_PLU_PS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_CostRetail_ItemNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_CostRetail_ItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_CostRetail_Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_CostRetail_RetailPS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Items_CostRetail_RetailPS2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
