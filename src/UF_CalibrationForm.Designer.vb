<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UF_CalibrationForm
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
        Me.DoneButt = New System.Windows.Forms.Button()
        Me.BUTT_ReCalc = New System.Windows.Forms.Button()
        Me.L_ActPour = New System.Windows.Forms.Label()
        Me.L_RecPour = New System.Windows.Forms.Label()
        Me.L_CalType = New System.Windows.Forms.Label()
        Me.L_Liquid = New System.Windows.Forms.Label()
        Me.L_BrandName = New System.Windows.Forms.Label()
        Me.BUTT_Enter = New System.Windows.Forms.Button()
        Me.NUD_PourTime = New System.Windows.Forms.NumericUpDown()
        Me.TB_RequestedPour = New System.Windows.Forms.TextBox()
        Me.NUD_ActPour = New System.Windows.Forms.NumericUpDown()
        Me.TIME_CalTapSpout = New System.Windows.Forms.Timer(Me.components)
        CType(Me.NUD_PourTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_ActPour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DoneButt
        '
        Me.DoneButt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.DoneButt.Location = New System.Drawing.Point(109, 155)
        Me.DoneButt.Name = "DoneButt"
        Me.DoneButt.Size = New System.Drawing.Size(75, 23)
        Me.DoneButt.TabIndex = 6
        Me.DoneButt.Text = "DONE"
        Me.DoneButt.UseVisualStyleBackColor = True
        '
        'BUTT_ReCalc
        '
        Me.BUTT_ReCalc.Location = New System.Drawing.Point(239, 127)
        Me.BUTT_ReCalc.Name = "BUTT_ReCalc"
        Me.BUTT_ReCalc.Size = New System.Drawing.Size(56, 23)
        Me.BUTT_ReCalc.TabIndex = 17
        Me.BUTT_ReCalc.Text = "Re-Calc"
        Me.BUTT_ReCalc.UseVisualStyleBackColor = True
        '
        'L_ActPour
        '
        Me.L_ActPour.AutoSize = True
        Me.L_ActPour.Location = New System.Drawing.Point(130, 113)
        Me.L_ActPour.Name = "L_ActPour"
        Me.L_ActPour.Size = New System.Drawing.Size(78, 13)
        Me.L_ActPour.TabIndex = 15
        Me.L_ActPour.Text = "Actual Pour[ml]"
        '
        'L_RecPour
        '
        Me.L_RecPour.AutoSize = True
        Me.L_RecPour.Location = New System.Drawing.Point(10, 113)
        Me.L_RecPour.Name = "L_RecPour"
        Me.L_RecPour.Size = New System.Drawing.Size(100, 13)
        Me.L_RecPour.TabIndex = 13
        Me.L_RecPour.Text = "Requested Pour[ml]"
        '
        'L_CalType
        '
        Me.L_CalType.AutoSize = True
        Me.L_CalType.Location = New System.Drawing.Point(10, 74)
        Me.L_CalType.Name = "L_CalType"
        Me.L_CalType.Size = New System.Drawing.Size(74, 13)
        Me.L_CalType.TabIndex = 11
        Me.L_CalType.Text = "Pour Time[ms]"
        '
        'L_Liquid
        '
        Me.L_Liquid.AutoSize = True
        Me.L_Liquid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_Liquid.Location = New System.Drawing.Point(12, 29)
        Me.L_Liquid.Name = "L_Liquid"
        Me.L_Liquid.Size = New System.Drawing.Size(129, 20)
        Me.L_Liquid.TabIndex = 18
        Me.L_Liquid.Text = "LIQUID: NONE"
        '
        'L_BrandName
        '
        Me.L_BrandName.AutoSize = True
        Me.L_BrandName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_BrandName.Location = New System.Drawing.Point(12, 9)
        Me.L_BrandName.Name = "L_BrandName"
        Me.L_BrandName.Size = New System.Drawing.Size(191, 20)
        Me.L_BrandName.TabIndex = 19
        Me.L_BrandName.Text = "POUR TO CALIBRATE"
        '
        'BUTT_Enter
        '
        Me.BUTT_Enter.Location = New System.Drawing.Point(119, 88)
        Me.BUTT_Enter.Name = "BUTT_Enter"
        Me.BUTT_Enter.Size = New System.Drawing.Size(47, 23)
        Me.BUTT_Enter.TabIndex = 20
        Me.BUTT_Enter.Text = "Enter"
        Me.BUTT_Enter.UseVisualStyleBackColor = True
        '
        'NUD_PourTime
        '
        Me.NUD_PourTime.Location = New System.Drawing.Point(12, 91)
        Me.NUD_PourTime.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NUD_PourTime.Name = "NUD_PourTime"
        Me.NUD_PourTime.Size = New System.Drawing.Size(98, 20)
        Me.NUD_PourTime.TabIndex = 21
        '
        'TB_RequestedPour
        '
        Me.TB_RequestedPour.Location = New System.Drawing.Point(13, 129)
        Me.TB_RequestedPour.Name = "TB_RequestedPour"
        Me.TB_RequestedPour.ReadOnly = True
        Me.TB_RequestedPour.Size = New System.Drawing.Size(100, 20)
        Me.TB_RequestedPour.TabIndex = 12
        '
        'NUD_ActPour
        '
        Me.NUD_ActPour.DecimalPlaces = 1
        Me.NUD_ActPour.Location = New System.Drawing.Point(133, 129)
        Me.NUD_ActPour.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NUD_ActPour.Name = "NUD_ActPour"
        Me.NUD_ActPour.Size = New System.Drawing.Size(98, 20)
        Me.NUD_ActPour.TabIndex = 22
        '
        'TIME_CalTapSpout
        '
        '
        'UF_CalibrationForm
        '
        Me.AcceptButton = Me.DoneButt
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.DoneButt
        Me.ClientSize = New System.Drawing.Size(301, 186)
        Me.ControlBox = False
        Me.Controls.Add(Me.NUD_ActPour)
        Me.Controls.Add(Me.NUD_PourTime)
        Me.Controls.Add(Me.BUTT_Enter)
        Me.Controls.Add(Me.L_BrandName)
        Me.Controls.Add(Me.L_Liquid)
        Me.Controls.Add(Me.BUTT_ReCalc)
        Me.Controls.Add(Me.L_ActPour)
        Me.Controls.Add(Me.L_RecPour)
        Me.Controls.Add(Me.TB_RequestedPour)
        Me.Controls.Add(Me.L_CalType)
        Me.Controls.Add(Me.DoneButt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UF_CalibrationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calibrate Taps/Spouts"
        Me.TopMost = True
        CType(Me.NUD_PourTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_ActPour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DoneButt As System.Windows.Forms.Button
    Friend WithEvents BUTT_ReCalc As System.Windows.Forms.Button
    Friend WithEvents L_ActPour As System.Windows.Forms.Label
    Friend WithEvents L_RecPour As System.Windows.Forms.Label
    Friend WithEvents L_CalType As System.Windows.Forms.Label
    Friend WithEvents L_Liquid As System.Windows.Forms.Label
    Friend WithEvents L_BrandName As System.Windows.Forms.Label
    Friend WithEvents BUTT_Enter As System.Windows.Forms.Button
    Friend WithEvents NUD_PourTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents TB_RequestedPour As System.Windows.Forms.TextBox
    Friend WithEvents NUD_ActPour As System.Windows.Forms.NumericUpDown
    Friend WithEvents TIME_CalTapSpout As System.Windows.Forms.Timer
End Class
