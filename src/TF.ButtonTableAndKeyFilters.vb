' Form event handlers that edit in-memory Liquid, Cocktail and ButtonTable data through grids,
' save or load the button table as XML, push changes to the device, filter keystrokes in numeric
' text boxes, and fill detail grids when a main-list row is selected. The shared DisableEvents
' flag links them: code that writes grid cells sets it first, and every guarded handler returns at
' once while it is set. Without it, filling a grid from code would run the CellValueChanged
' handlers and write the same values straight back into the data. The Rolled checkbox chooses
' which half of ButtonTable every button-table read and write uses.
Imports System.Xml.Serialization
Imports System.IO

Partial Public Class TF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the edited row's item number and type, then copies its four retail prices into Liquid
    ''' or Cocktail. For LIQ rows it also copies CostPerL. It uploads the item only when Online.
    ''' Rows of any other type change nothing. DisableEvents stays set for the whole update, so cell
    ''' events raised inside it are ignored.
    ''' </summary>
    Private Sub DGV_Items_CostRetail_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Items_CostRetail.CellValueChanged
        If DisableEvents Then Exit Sub
        DisableEvents = True

        Try
            With DGV_Items_CostRetail
                Dim ItemNum As Integer = .Item("DGV_Items_CostRetail_ItemNum", e.RowIndex).Value
                Select Case .Item("DGV_Items_CostRetail_Type", e.RowIndex).Value
                    Case "LIQ"
                        'Liquid
                        For SetNum = 1 To 4
                            ' Columns RetailPS1 to RetailPS4 map to Price(1) to Price(4); for
                            ' example, SetNum 3 reads column DGV_Items_CostRetail_RetailPS3.
                            Liquid(ItemNum).Price(SetNum) = .Item("DGV_Items_CostRetail_RetailPS" & SetNum, e.RowIndex).Value
                        Next
                        Liquid(ItemNum).CostPerL = .Item("DGV_Items_CostRetail_CostPerL", e.RowIndex).Value
                        ' When offline the array is still updated, but nothing is sent to the
                        ' device.
                        If Online Then DCUPLOAD_LiquidItem(Liquid(ItemNum), Nothing)
                    Case "CKT"
                        'Cocktail
                        For SetNum = 1 To 4
                            Cocktail(ItemNum).Price(SetNum) = .Item("DGV_Items_CostRetail_RetailPS" & SetNum, e.RowIndex).Value
                        Next
                        If Online Then DCUPLOAD_CocktailItem(Cocktail(ItemNum), Nothing)
                End Select
            End With
        Catch ex As Exception
            If SerialError.SerError Then
                MessageBox.Show("*Serial Error*" & vbCrLf & "Source: " & SerialError.ErrorSource & vbCrLf & "Type: " & SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
            ' The flag must be cleared on the error path too, or every guarded handler would stay
            ' disabled after one failed upload.
            DisableEvents = False
            Exit Sub
        End Try

        DisableEvents = False

    End Sub

    ''' <summary>
    ''' Rebuilds both grids from scratch as 16 rows headed S1 to S16 with 8 cells each, using the
    ''' half of the table picked by the Rolled checkbox.
    ''' </summary>
    Friend Sub RefreshTab_ButtonTable()
        DGV_ButtTable.Rows.Clear()
        DGV_ButtonTable_ForcedPS.Rows.Clear()

        For S = 1 To 16
            Dim ButtRow As New DataGridViewRow
            ButtRow.CreateCells(DGV_ButtTable)
            ButtRow.HeaderCell.Value = "S" & S
            For I = 1 To 8
                ' Table indexes start at 1 and cell indexes at 0, so I = 1 fills Cells(0).
                ButtRow.Cells(I - 1).Value = ButtTableIntToString(ButtonTable(I, S, ChB_Rolled.Checked))
            Next
            DGV_ButtTable.Rows.Add(ButtRow)
        Next

        For S = 1 To 16
            Dim ButtRow As New DataGridViewRow
            ButtRow.CreateCells(DGV_ButtonTable_ForcedPS)
            ButtRow.HeaderCell.Value = "S" & S
            For I = 1 To 8
                ButtRow.Cells(I - 1).Value = ButtTableIntToString(ButtonTable.ForcedPS(I, S, ChB_Rolled.Checked))
            Next
            DGV_ButtonTable_ForcedPS.Rows.Add(ButtRow)
        Next
    End Sub

    ''' <summary>
    ''' The dialog opens on the folder and file name of DefaultButtonTable, and nothing is saved on
    ''' Cancel or an empty name.
    ''' </summary>
    Private Sub BUTT_SaveTable_Click(sender As Object, e As EventArgs) Handles BUTT_SaveTable.Click

        Dim SelFile As New SaveFileDialog
        SelFile.InitialDirectory = GetDirectoryfromFilename(DefaultButtonTable)
        SelFile.Filter = "XML file|*.xml"
        SelFile.FileName = GetFileOrDirectoryNameFromPath(DefaultButtonTable)
        SelFile.Title = "Save Button Table"

        If SelFile.ShowDialog() = DialogResult.OK Then
            If Not SelFile.FileName = "" Then
                SAVE_ButtonTable(SelFile.FileName)
            End If
        End If

    End Sub

    Private Sub BUTT_LoadTable_Click(sender As Object, e As EventArgs) Handles BUTT_LoadTable.Click

        Dim SelFile As New OpenFileDialog
        SelFile.InitialDirectory = GetDirectoryfromFilename(DefaultButtonTable)
        SelFile.Filter = "XML file|*.xml"
        SelFile.FileName = ""
        SelFile.Title = "Save Button Table"

        If SelFile.ShowDialog() = DialogResult.OK Then
            If Not SelFile.FileName = "" Then
                LOAD_ButtonTable(SelFile.FileName)
                ' The grids are rebuilt after loading, so they show the newly loaded values.
                RefreshTab_ButtonTable()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes the edited cell back through CurrentCell, adding 1 to convert the zero-based grid
    ''' position to the table's one-based indexes. For example, column 2, row 0 becomes
    ''' ButtonTable(3, 1, rolled). Because it reads the checkbox at the time of the edit, the value
    ''' goes into whichever half is on screen.
    ''' </summary>
    Private Sub DGV_ButtTable_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_ButtTable.CellValueChanged
        If DisableEvents Then Exit Sub

        With DGV_ButtTable.CurrentCell
            ButtonTable(.ColumnIndex + 1, .RowIndex + 1, ChB_Rolled.Checked) = ButtTableStringToInt(.Value)
        End With
    End Sub

    Private Sub DGV_ButtonTable_ForcedPS_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_ButtonTable_ForcedPS.CellValueChanged
        If DisableEvents Then Exit Sub

        With DGV_ButtonTable_ForcedPS.CurrentCell
            ButtonTable.ForcedPS(.ColumnIndex + 1, .RowIndex + 1, ChB_Rolled.Checked) = ButtTableStringToInt(.Value)
        End With
    End Sub

    ''' <summary>
    ''' Uploads the table four times, once for each combination of the two Boolean arguments,
    ''' whether or not Online is set. The first exception skips the remaining uploads and shows a
    ''' single message.
    ''' </summary>
    Private Sub BUTT_WriteTable_Click(sender As Object, e As EventArgs) Handles BUTT_WriteTable.Click
        Try
            DCUPLOAD_ButtonTable(ButtonTable, False, False, Nothing)

            DCUPLOAD_ButtonTable(ButtonTable, False, True, Nothing)

            DCUPLOAD_ButtonTable(ButtonTable, True, False, Nothing)

            DCUPLOAD_ButtonTable(ButtonTable, True, True, Nothing)
        Catch
            MessageBox.Show("Write Fail, ButtonTable")
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the values of existing cells from ButtonTable in memory, so both grids must already
    ''' have 8 columns and 16 rows. The flag is saved and restored around the writes so they do not
    ''' feed back into ButtonTable through the CellValueChanged handlers.
    ''' </summary>
    Private Sub BUTT_ReadTable_Click(sender As Object, e As EventArgs) Handles BUTT_ReadTable.Click
        Dim OldDisableEvents As Boolean = DisableEvents
        DisableEvents = True
        For I = 1 To 8
            For S = 1 To 16
                DGV_ButtTable(I - 1, S - 1).Value = ButtTableIntToString(ButtonTable(I, S, ChB_Rolled.Checked))
                DGV_ButtonTable_ForcedPS(I - 1, S - 1).Value = ButtTableIntToString(ButtonTable.ForcedPS(I, S, ChB_Rolled.Checked))
            Next
        Next
        DisableEvents = OldDisableEvents
    End Sub

    Private Sub ChB_Rolled_CheckedChanged(sender As Object, e As EventArgs) Handles ChB_Rolled.CheckedChanged
        ' Switching the checkbox rebuilds both grids from the other half of the table.
        RefreshTab_ButtonTable()
    End Sub

    ''' <summary>
    ''' KeyPress filter that allows digits, backspace (code 8) and the decimal point. A second point
    ''' is blocked unless some text is selected, because the typed character then replaces the
    ''' selection. For example, typing "." into "1.5" with nothing selected sets Handled to True.
    ''' </summary>
    Friend Sub TextBox_DecimalOnly(sender As Object, e As KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or e.KeyChar = "." Then
            'If BACKSPACE or a number
            If e.KeyChar = "." Then
                'If it's a decimal point (ASCII code 46)
                If CType(sender, TextBox).Text.Contains(".") Then
                    'And we already have one...
                    e.Handled = (CType(sender, TextBox).SelectedText = "")
                Else
                    e.Handled = False
                    'Otherwise, let this one slide!
                End If

            Else
                e.Handled = False
                'Otherwise, let this one slide!
            End If

        Else
            e.Handled = True
            'Dont type what you cant type!
        End If

    End Sub

    ''' <summary>
    ''' Allows a digit only if the current text with that digit appended is at most 500, relying on
    ''' implicit conversion of the joined string to a number. For example, "50" plus "1" gives 501,
    ''' which is blocked. The check always appends at the end, whatever the caret position.
    ''' </summary>
    Friend Sub TextBox_MAX500_IntegerOnly(sender As Object, e As KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Then
            If (CType(sender, TextBox).Text & e.KeyChar) > 500 Then
                ' With a selection the typed digit replaces text rather than being appended, so
                ' the appended value is not the real result and the key is let through.
                e.Handled = (CType(sender, TextBox).SelectedText = "")
            Else
                e.Handled = False
                'Otherwise, let this one slide!
            End If

        Else
            If e.KeyChar = ChrW(Keys.Back) Then 'Special handling of backspace: ascii 8
                e.Handled = False
            Else
                e.Handled = True
                'Dont type what you cant type!
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same filter as the 500 limit, but capped at 65535, the largest UInt16 value.
    ''' </summary>
    Friend Sub TextBox_UINT16_IntegerOnly(sender As Object, e As KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Then
            If (CType(sender, TextBox).Text & e.KeyChar) > 65535 Then
                e.Handled = (CType(sender, TextBox).SelectedText = "")
            Else
                e.Handled = False
                'Otherwise, let this one slide!
            End If

        Else
            If e.KeyChar = ChrW(Keys.Back) Then 'Special handling of backspace: ascii 8
                e.Handled = False
            Else
                e.Handled = True
                'Dont type what you cant type!
            End If
        End If

    End Sub

    ''' <summary>
    ''' Assigns fixed PLUs. Liquid size 1 gets the item number and sizes 2 to 4 get S*1000+I, so
    ''' liquid 7 gets 7, 2007, 3007 and 4007. Cocktail C gets S*1000+4000+C, so cocktail 7 gets
    ''' 5007, 6007, 7007 and 8007. The ranges stay apart only while item numbers are below 1000.
    ''' </summary>
    Private Sub AutoSetPLUsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoSetPLUsToolStripMenuItem.Click
        For I = 1 To MAX_LIQUIDS
            For S = 1 To 4
                If S = 1 Then
                    Liquid(I).PLU(S) = I
                Else
                    Liquid(I).PLU(S) = S * 1000 + I
                End If
            Next
        Next

        For C = 1 To MAX_COCKTAILS
            For S = 1 To 4
                Cocktail(C).PLU(S) = S * 1000 + 4000 + C
            Next
        Next

        Call RefreshUI()

    End Sub

    Private Sub OpenReportsFolderToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles OpenReportsFolderToolStripMenuItem.Click
        ' Hands the folder path to the shell, which opens it in the default file browser.
        System.Diagnostics.Process.Start(DIR_Reports)
    End Sub

    Private Sub CalibrateCocktailToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CalibrateCocktailToolStripMenuItem.Click
        My.Forms.UF_CocktailCalibrationForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Uploads the checkbox state when online. A failed upload shows an error and skips the
    ''' refresh; otherwise both main tabs are redrawn.
    ''' </summary>
    Private Sub ChB_BasePourTimesOnPS1_CheckedChanged(sender As Object, e As EventArgs) Handles ChB_BasePourTimesOnPS1.CheckedChanged
        If DisableEvents Then Exit Sub
        Try
            If Online Then
                UPLOAD_BasePourTimesOnPS1(ChB_BasePourTimesOnPS1.Checked, Nothing)
            End If
        Catch ex As Exception
            If SerialError.SerError Then
                MessageBox.Show("*Serial Error*" & vbCrLf & "Source: " & SerialError.ErrorSource & vbCrLf & "Type: " & SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
            Exit Sub
        End Try

        Call RefreshTab_Main_Liquid()
        Call RefreshTab_Main_Cocktail()
    End Sub

    Private Sub GetFirmwareVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetFirmwareVersionToolStripMenuItem.Click
        MessageBox.Show("Minibar FW: " & HardWareVersion)
    End Sub

    ''' <summary>
    ''' Fills the 4x4 pour-size grid: column S-1 is size S, and rows 0 to 3 hold amount, time, PLU
    ''' and price, formatted as n, plain, plain and C2. When there is no valid row, every cell is
    ''' set to 0 with the same formats.
    ''' </summary>
    Private Sub DGV_Main_LIQ_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Main_LIQ.SelectionChanged
        'Triggered when the current row changes.

        If DisableEvents Then Exit Sub

        ' Past the guard above the flag is False, so restoring this saved value re-enables events.
        Dim OldDisableEvents As Boolean = DisableEvents
        DisableEvents = True

        If DGV_Main_LIQ.Rows.Count = 0 OrElse DGV_Main_LIQ.CurrentRow.Index < 0 Then
            'No rows, or invalid index. Set everything blank and return.

            For S = 1 To 4
                DGV_Main_LIQ_PS(S - 1, 0).Value = 0
                DGV_Main_LIQ_PS(S - 1, 0).Style.Format = "n"
                DGV_Main_LIQ_PS(S - 1, 1).Value = 0
                DGV_Main_LIQ_PS(S - 1, 1).Style.Format = ""
                DGV_Main_LIQ_PS(S - 1, 2).Value = 0
                DGV_Main_LIQ_PS(S - 1, 2).Style.Format = ""
                DGV_Main_LIQ_PS(S - 1, 3).Value = 0
                DGV_Main_LIQ_PS(S - 1, 3).Style.Format = "C2"
            Next

            DisableEvents = OldDisableEvents
            Exit Sub
        End If

        With DGV_Main_LIQ
            ' The Liquid index comes from the row's ItemNum cell, not its position, so the mapping
            ' holds in any row order.
            With Liquid(.Item("DGV_Main_LIQ_ItemNum", .CurrentRow.Index).Value)
                For S = 1 To 4
                    DGV_Main_LIQ_PS(S - 1, 0).Value = .PourAmount(S)
                    DGV_Main_LIQ_PS(S - 1, 0).Style.Format = "n"
                    DGV_Main_LIQ_PS(S - 1, 1).Value = .PourTime(S)
                    DGV_Main_LIQ_PS(S - 1, 1).Style.Format = ""
                    DGV_Main_LIQ_PS(S - 1, 2).Value = .PLU(S)
                    DGV_Main_LIQ_PS(S - 1, 2).Style.Format = ""
                    DGV_Main_LIQ_PS(S - 1, 3).Value = .Price(S)
                    DGV_Main_LIQ_PS(S - 1, 3).Style.Format = "C2"
                Next
            End With
        End With
        DisableEvents = OldDisableEvents
    End Sub

    ''' <summary>
    ''' Clears the three detail grids, then adds PLUs and Retail rows of four sizes each. It then
    ''' adds one row per ingredient slot, 1 to MAX_INGREDIENTS, to the amounts grid and to the times
    ''' grid. Any exception is swallowed, which can leave the grids partly filled.
    ''' </summary>
    Private Sub DGV_Main_COCK_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Main_COCK.SelectionChanged
        'Triggered when the current row changes.

        If DisableEvents Then Exit Sub

        Dim OldDisableEvents As Boolean = DisableEvents

        DGV_Cocktail_Properties.Rows.Clear()
        DGV_Ingredient_Amounts.Rows.Clear()
        DGV_Ingredient_Time.Rows.Clear()

        Try
            ' These exits happen before DisableEvents is set, so the flag needs no restoring.
            If DGV_Main_COCK.Rows.Count = 0 Then Exit Sub
            If DGV_Main_COCK.CurrentRow.Index < 0 Then Exit Sub

            DisableEvents = True

            With DGV_Main_COCK
                With Cocktail(.Item("DGV_Main_COCK_ItemNum", .CurrentRow.Index).Value)
                    'First we create the PLUs rows
                    Dim RowPLUs As New DataGridViewRow
                    RowPLUs.HeaderCell.Value = "PLUs"
                    RowPLUs.CreateCells(DGV_Cocktail_Properties)
                    For S = 1 To 4
                        RowPLUs.Cells(S - 1).Value = .PLU(S)
                    Next
                    DGV_Cocktail_Properties.Rows.Add(RowPLUs)

                    Dim RowRetail As New DataGridViewRow
                    RowRetail.HeaderCell.Value = "Retail"
                    RowRetail.CreateCells(DGV_Cocktail_Properties)
                    For S = 1 To 4
                        RowRetail.Cells(S - 1).Value = .Price(S)
                        RowRetail.Cells(S - 1).Style.Format = "C2"
                    Next
                    DGV_Cocktail_Properties.Rows.Add(RowRetail)

                    'FIRST, we create the rows for the pour amounts
                    For I = 1 To MAX_INGREDIENTS
                        Dim Row As New DataGridViewRow
                        Row.CreateCells(DGV_Ingredient_Amounts)
                        Row.Cells(0).Value = I
                        ' Each slot's name is looked up in Liquid through the ingredient's
                        ' LiquidNumber.
                        Row.Cells(1).Value = Liquid(.Ingredient(I).LiquidNumber).Name
                        Row.Cells(2).Value = .Ingredient(I).PourAmount(1)
                        Row.Cells(3).Value = .Ingredient(I).PourAmount(2)
                        Row.Cells(4).Value = .Ingredient(I).PourAmount(3)
                        Row.Cells(5).Value = .Ingredient(I).PourAmount(4)

                        DGV_Ingredient_Amounts.Rows.Add(Row)
                    Next

                    For I = 1 To MAX_INGREDIENTS
                        Dim Row As New DataGridViewRow
                        Row.CreateCells(DGV_Ingredient_Time)
                        Row.Cells(0).Value = I
                        Row.Cells(1).Value = Liquid(.Ingredient(I).LiquidNumber).Name
                        Row.Cells(2).Value = .Ingredient(I).PourTime(1)
                        Row.Cells(3).Value = .Ingredient(I).PourTime(2)
                        Row.Cells(4).Value = .Ingredient(I).PourTime(3)
                        Row.Cells(5).Value = .Ingredient(I).PourTime(4)

                        DGV_Ingredient_Time.Rows.Add(Row)
                    Next
                End With
            End With
        Catch ex As Exception

        End Try
        ' Runs after a caught exception as well, because the empty Catch falls through to this
        ' line.
        DisableEvents = OldDisableEvents
    End Sub

End Class
