<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UF_CocktailCalibrationForm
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGV_CocktailCalibration = New System.Windows.Forms.DataGridView()
        Me.DGV_CocktailCalibration_Num = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_CocktailCalibration_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_CocktailCalibration_Time_PS1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_CocktailCalibration_Time_PS2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_CocktailCalibration_Time_PS3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_CocktailCalibration_Time_PS4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_CocktailCalibration_Pour = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.CB_ActivePS = New System.Windows.Forms.ComboBox()
        Me.CB_ActiveCocktail = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NUD_ActPour_Cocktail = New System.Windows.Forms.NumericUpDown()
        Me.BUTT_ReCalc_Cocktail = New System.Windows.Forms.Button()
        Me.L_ActPour_Cocktail = New System.Windows.Forms.Label()
        Me.L_RecPour_Cocktail = New System.Windows.Forms.Label()
        Me.TB_RequestedPour_Cocktail = New System.Windows.Forms.TextBox()
        Me.BUTT_Done_Cocktail = New System.Windows.Forms.Button()
        Me.L_IngredientAndPS_Cocktail = New System.Windows.Forms.Label()
        CType(Me.DGV_CocktailCalibration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_ActPour_Cocktail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_CocktailCalibration
        '
        Me.DGV_CocktailCalibration.AllowUserToAddRows = False
        Me.DGV_CocktailCalibration.AllowUserToDeleteRows = False
        Me.DGV_CocktailCalibration.AllowUserToResizeColumns = False
        Me.DGV_CocktailCalibration.AllowUserToResizeRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_CocktailCalibration.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_CocktailCalibration.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_CocktailCalibration.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_CocktailCalibration_Num, Me.DGV_CocktailCalibration_Name, Me.DGV_CocktailCalibration_Time_PS1, Me.DGV_CocktailCalibration_Time_PS2, Me.DGV_CocktailCalibration_Time_PS3, Me.DGV_CocktailCalibration_Time_PS4, Me.DGV_CocktailCalibration_Pour})
        Me.DGV_CocktailCalibration.Location = New System.Drawing.Point(12, 55)
        Me.DGV_CocktailCalibration.Name = "DGV_CocktailCalibration"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_CocktailCalibration.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGV_CocktailCalibration.RowHeadersVisible = False
        Me.DGV_CocktailCalibration.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV_CocktailCalibration.Size = New System.Drawing.Size(647, 246)
        Me.DGV_CocktailCalibration.TabIndex = 50
        '
        'DGV_CocktailCalibration_Num
        '
        Me.DGV_CocktailCalibration_Num.HeaderText = "#"
        Me.DGV_CocktailCalibration_Num.Name = "DGV_CocktailCalibration_Num"
        Me.DGV_CocktailCalibration_Num.ReadOnly = True
        Me.DGV_CocktailCalibration_Num.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_CocktailCalibration_Num.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_CocktailCalibration_Num.Width = 20
        '
        'DGV_CocktailCalibration_Name
        '
        Me.DGV_CocktailCalibration_Name.HeaderText = "Ingredient"
        Me.DGV_CocktailCalibration_Name.Name = "DGV_CocktailCalibration_Name"
        Me.DGV_CocktailCalibration_Name.ReadOnly = True
        Me.DGV_CocktailCalibration_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_CocktailCalibration_Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_CocktailCalibration_Name.Width = 200
        '
        'DGV_CocktailCalibration_Time_PS1
        '
        Me.DGV_CocktailCalibration_Time_PS1.HeaderText = "PS1 Time[ms]"
        Me.DGV_CocktailCalibration_Time_PS1.Name = "DGV_CocktailCalibration_Time_PS1"
        Me.DGV_CocktailCalibration_Time_PS1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_CocktailCalibration_Time_PS1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_CocktailCalibration_Time_PS1.Width = 75
        '
        'DGV_CocktailCalibration_Time_PS2
        '
        Me.DGV_CocktailCalibration_Time_PS2.HeaderText = "PS2 Time[ms]"
        Me.DGV_CocktailCalibration_Time_PS2.Name = "DGV_CocktailCalibration_Time_PS2"
        Me.DGV_CocktailCalibration_Time_PS2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_CocktailCalibration_Time_PS2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_CocktailCalibration_Time_PS2.Width = 75
        '
        'DGV_CocktailCalibration_Time_PS3
        '
        Me.DGV_CocktailCalibration_Time_PS3.HeaderText = "PS3 Time[ms]"
        Me.DGV_CocktailCalibration_Time_PS3.Name = "DGV_CocktailCalibration_Time_PS3"
        Me.DGV_CocktailCalibration_Time_PS3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_CocktailCalibration_Time_PS3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_CocktailCalibration_Time_PS3.Width = 75
        '
        'DGV_CocktailCalibration_Time_PS4
        '
        Me.DGV_CocktailCalibration_Time_PS4.HeaderText = "PS4 Time[ms]"
        Me.DGV_CocktailCalibration_Time_PS4.Name = "DGV_CocktailCalibration_Time_PS4"
        Me.DGV_CocktailCalibration_Time_PS4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_CocktailCalibration_Time_PS4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGV_CocktailCalibration_Time_PS4.Width = 75
        '
        'DGV_CocktailCalibration_Pour
        '
        Me.DGV_CocktailCalibration_Pour.HeaderText = ""
        Me.DGV_CocktailCalibration_Pour.Name = "DGV_CocktailCalibration_Pour"
        '
        'CB_ActivePS
        '
        Me.CB_ActivePS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_ActivePS.FormattingEnabled = True
        Me.CB_ActivePS.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.CB_ActivePS.Location = New System.Drawing.Point(613, 25)
        Me.CB_ActivePS.Name = "CB_ActivePS"
        Me.CB_ActivePS.Size = New System.Drawing.Size(46, 24)
        Me.CB_ActivePS.TabIndex = 51
        Me.CB_ActivePS.Text = "1"
        '
        'CB_ActiveCocktail
        '
        Me.CB_ActiveCocktail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_ActiveCocktail.FormattingEnabled = True
        Me.CB_ActiveCocktail.Location = New System.Drawing.Point(12, 25)
        Me.CB_ActiveCocktail.Name = "CB_ActiveCocktail"
        Me.CB_ActiveCocktail.Size = New System.Drawing.Size(403, 24)
        Me.CB_ActiveCocktail.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Active Cocktail"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(574, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Active Pour Size"
        '
        'NUD_ActPour_Cocktail
        '
        Me.NUD_ActPour_Cocktail.DecimalPlaces = 1
        Me.NUD_ActPour_Cocktail.Location = New System.Drawing.Point(122, 351)
        Me.NUD_ActPour_Cocktail.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NUD_ActPour_Cocktail.Name = "NUD_ActPour_Cocktail"
        Me.NUD_ActPour_Cocktail.Size = New System.Drawing.Size(98, 20)
        Me.NUD_ActPour_Cocktail.TabIndex = 60
        Me.NUD_ActPour_Cocktail.Visible = False
        '
        'BUTT_ReCalc_Cocktail
        '
        Me.BUTT_ReCalc_Cocktail.Location = New System.Drawing.Point(226, 348)
        Me.BUTT_ReCalc_Cocktail.Name = "BUTT_ReCalc_Cocktail"
        Me.BUTT_ReCalc_Cocktail.Size = New System.Drawing.Size(56, 23)
        Me.BUTT_ReCalc_Cocktail.TabIndex = 59
        Me.BUTT_ReCalc_Cocktail.Text = "Re-Calc"
        Me.BUTT_ReCalc_Cocktail.UseVisualStyleBackColor = True
        Me.BUTT_ReCalc_Cocktail.Visible = False
        '
        'L_ActPour_Cocktail
        '
        Me.L_ActPour_Cocktail.AutoSize = True
        Me.L_ActPour_Cocktail.Location = New System.Drawing.Point(119, 335)
        Me.L_ActPour_Cocktail.Name = "L_ActPour_Cocktail"
        Me.L_ActPour_Cocktail.Size = New System.Drawing.Size(78, 13)
        Me.L_ActPour_Cocktail.TabIndex = 58
        Me.L_ActPour_Cocktail.Text = "Actual Pour[ml]"
        Me.L_ActPour_Cocktail.Visible = False
        '
        'L_RecPour_Cocktail
        '
        Me.L_RecPour_Cocktail.AutoSize = True
        Me.L_RecPour_Cocktail.Location = New System.Drawing.Point(13, 334)
        Me.L_RecPour_Cocktail.Name = "L_RecPour_Cocktail"
        Me.L_RecPour_Cocktail.Size = New System.Drawing.Size(100, 13)
        Me.L_RecPour_Cocktail.TabIndex = 57
        Me.L_RecPour_Cocktail.Text = "Requested Pour[ml]"
        Me.L_RecPour_Cocktail.Visible = False
        '
        'TB_RequestedPour_Cocktail
        '
        Me.TB_RequestedPour_Cocktail.Location = New System.Drawing.Point(16, 351)
        Me.TB_RequestedPour_Cocktail.Name = "TB_RequestedPour_Cocktail"
        Me.TB_RequestedPour_Cocktail.ReadOnly = True
        Me.TB_RequestedPour_Cocktail.Size = New System.Drawing.Size(100, 20)
        Me.TB_RequestedPour_Cocktail.TabIndex = 56
        Me.TB_RequestedPour_Cocktail.Visible = False
        '
        'BUTT_Done_Cocktail
        '
        Me.BUTT_Done_Cocktail.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BUTT_Done_Cocktail.Location = New System.Drawing.Point(584, 348)
        Me.BUTT_Done_Cocktail.Name = "BUTT_Done_Cocktail"
        Me.BUTT_Done_Cocktail.Size = New System.Drawing.Size(75, 23)
        Me.BUTT_Done_Cocktail.TabIndex = 55
        Me.BUTT_Done_Cocktail.Text = "DONE"
        Me.BUTT_Done_Cocktail.UseVisualStyleBackColor = True
        '
        'L_IngredientAndPS_Cocktail
        '
        Me.L_IngredientAndPS_Cocktail.AutoSize = True
        Me.L_IngredientAndPS_Cocktail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_IngredientAndPS_Cocktail.Location = New System.Drawing.Point(12, 314)
        Me.L_IngredientAndPS_Cocktail.Name = "L_IngredientAndPS_Cocktail"
        Me.L_IngredientAndPS_Cocktail.Size = New System.Drawing.Size(226, 20)
        Me.L_IngredientAndPS_Cocktail.TabIndex = 61
        Me.L_IngredientAndPS_Cocktail.Text = "POURED: BRAND AND PS"
        Me.L_IngredientAndPS_Cocktail.Visible = False
        '
        'UF_CocktailCalibrationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(670, 381)
        Me.Controls.Add(Me.L_IngredientAndPS_Cocktail)
        Me.Controls.Add(Me.NUD_ActPour_Cocktail)
        Me.Controls.Add(Me.BUTT_ReCalc_Cocktail)
        Me.Controls.Add(Me.L_ActPour_Cocktail)
        Me.Controls.Add(Me.L_RecPour_Cocktail)
        Me.Controls.Add(Me.TB_RequestedPour_Cocktail)
        Me.Controls.Add(Me.BUTT_Done_Cocktail)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_ActiveCocktail)
        Me.Controls.Add(Me.CB_ActivePS)
        Me.Controls.Add(Me.DGV_CocktailCalibration)
        Me.Name = "UF_CocktailCalibrationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cocktail Calibration"
        CType(Me.DGV_CocktailCalibration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_ActPour_Cocktail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGV_CocktailCalibration As System.Windows.Forms.DataGridView
    Friend WithEvents CB_ActivePS As System.Windows.Forms.ComboBox
    Friend WithEvents CB_ActiveCocktail As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NUD_ActPour_Cocktail As System.Windows.Forms.NumericUpDown
    Friend WithEvents BUTT_ReCalc_Cocktail As System.Windows.Forms.Button
    Friend WithEvents L_ActPour_Cocktail As System.Windows.Forms.Label
    Friend WithEvents L_RecPour_Cocktail As System.Windows.Forms.Label
    Friend WithEvents TB_RequestedPour_Cocktail As System.Windows.Forms.TextBox
    Friend WithEvents BUTT_Done_Cocktail As System.Windows.Forms.Button
    Friend WithEvents L_IngredientAndPS_Cocktail As System.Windows.Forms.Label
    Friend WithEvents DGV_CocktailCalibration_Num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_CocktailCalibration_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_CocktailCalibration_Time_PS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_CocktailCalibration_Time_PS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_CocktailCalibration_Time_PS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_CocktailCalibration_Time_PS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_CocktailCalibration_Pour As System.Windows.Forms.DataGridViewButtonColumn
End Class
