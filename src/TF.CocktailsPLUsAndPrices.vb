' Keeps the dispenser's liquid and cocktail records in step with the grids on this form, and
' pushes each edit to the dispenser when it is online. Each edit handler looks up the item number
' in the grid's row, writes the new values into the shared Liquid or Cocktail arrays, and calls
' DCUPLOAD_LiquidItem or DCUPLOAD_CocktailItem if Online is set. After that it rebuilds the
' dependent tabs (main, PLU, cost/retail) from those arrays. The shared DisableEvents flag is set
' while grids are filled or values are written back in code, so the CellValueChanged handlers
' ignore those changes and do not recurse. Upload failures are reported from SerialError's fields;
' the handler then stops before refreshing anything.
Partial Public Class TF
    Inherits System.Windows.Forms.Form

    '====================================================
    'CONSTS
    '====================================================

    '====================================================
    'DATA
    '====================================================

    Private Sub DGV_Main_LIQ_PS_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Main_LIQ_PS.CellValueChanged
        ' Changes made in code while DisableEvents is set are ignored, so only user edits reach
        ' the data.
        If DisableEvents Then Exit Sub

        ' The previous flag value is saved and restored, not just set to False, so a caller that
        ' had already disabled events keeps them disabled.
        Dim OldDisableEvents As Boolean = DisableEvents
        DisableEvents = True

        ' This grid shows the liquid selected in DGV_Main_LIQ, so the item number comes from that
        ' grid's current row, not from this grid.
        Dim ItemNum As Integer = CInt(DGV_Main_LIQ.Item("DGV_Main_LIQ_ItemNum", DGV_Main_LIQ.CurrentRow.Index).Value)

        With DGV_Main_LIQ_PS

            ' Rows are told apart by their header text. A header not listed here changes no data,
            ' but the item is still uploaded below.
            Select Case .CurrentRow.HeaderCell.Value
                Case "Pour Amount[oz]"
                    ' Grid columns are zero-based and PS indexes start at 1, so column 0 is PS1
                    ' and column 3 is PS4.
                    Liquid(ItemNum).PourAmount(.CurrentCell.ColumnIndex + 1) = CDec(.CurrentCell.Value)
                    .CurrentCell.Style.Format = "n"
                Case "Pour Time[ms]"
                    Liquid(ItemNum).PourTime(.CurrentCell.ColumnIndex + 1) = CInt(.CurrentCell.Value)
                    .CurrentCell.Style.Format = "n"

                    If ChB_BasePourTimesOnPS1.Checked = True Then
                    End If
                Case "PLU"
                    Liquid(ItemNum).PLU(.CurrentCell.ColumnIndex + 1) = CInt(.CurrentCell.Value)
                    .CurrentCell.Style.Format = "n"
                Case "Retail Price"
                    ' The liquid's default indexed property holds the retail price for each PS.
                    ' RefreshTab_Cost_Retail reads the same values back as Liquid(i)(j).
                    Liquid(ItemNum)(.CurrentCell.ColumnIndex + 1) = CDec(.CurrentCell.Value)
                    .CurrentCell.Style.Format = "C2"
                Case Else
            End Select

            Try
                If Online Then
                    Call DCUPLOAD_LiquidItem(Liquid(ItemNum), Nothing)
                End If
            Catch ex As Exception
                If SerialError.SerError Then
                    MessageBox.Show("*Serial Error*" & vbNewLine & _
                                    "Source: " & SerialError.ErrorSource & vbNewLine & _
                                    "Type: " & SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                ' The flag is restored before the early exit; otherwise every later edit would be
                ' ignored.
                DisableEvents = OldDisableEvents
                Exit Sub
            End Try

        End With

        ' The flag is restored before the refresh call so that the selection handler runs
        ' normally.
        DisableEvents = OldDisableEvents

        'Refresh Liquid Tab
        Call DGV_Main_LIQ_SelectionChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' The same handler serves both the menu item and the button.
    ''' </summary>
    Private Sub CalibrateLiquid_Click(sender As Object, e As EventArgs) Handles CalibrateLiquidToolStripMenuItem.Click, BUTT_CalibrateLiquid.Click
        UF_CalibrationForm.StartCalibrating()
    End Sub

    ''' <summary>
    ''' Rebuilds the cocktail list from the Cocktail array, sets the add and remove buttons to match
    ''' the free and used slots, and then redraws the selected cocktail's details.
    ''' </summary>
    Friend Sub RefreshTab_Main_Cocktail()

        Dim OldDisableEvents As Boolean = DisableEvents
        DisableEvents = True

        DGV_Main_COCK.Rows.Clear()

        'Populate DataGridView
        For i As Integer = 1 To MAX_COCKTAILS

            ' Slots run from 1 to MAX_COCKTAILS; only slots marked Used get a row, so row order
            ' follows slot order with gaps skipped.
            With Cocktail(i)
                If Not .Used Then
                    'Skip blank items
                Else
                    'Assign DataGridViewRow
                    Dim NewR As New DataGridViewRow
                    ' CreateCells gives the row the grid's column layout; cell 0 is the item
                    ' number and cell 1 is the name.
                    NewR.CreateCells(DGV_Main_COCK)
                    'Set values
                    NewR.Cells(0).Value = .Number
                    NewR.Cells(1).Value = .Name
                    'Add row to grid
                    DGV_Main_COCK.Rows.Add(NewR)
                End If
            End With

        Next


        'Disable "Add Cocktail" Button if there are no free cocktail slots
        BUTT_COCK_AddNew.Enabled = True
        ' FindUnusedCocktail returns -1 when every slot is taken. BUTT_COCK_AddNew_Click relies on
        ' this to exit early.
        If FindUnusedCocktail() = -1 Then
            BUTT_COCK_AddNew.Enabled = False
        End If

        'Disable "Remove Cocktail" Button if there are no cocktails
        BUTT_COCK_Remove.Enabled = True
        ' With no rows there is no current row for the remove handler to read, so the button is
        ' disabled.
        If DGV_Main_COCK.Rows.Count = 0 Then
            BUTT_COCK_Remove.Enabled = False
        Else
            'highlight first row automatically
            DGV_Main_COCK.CurrentCell = DGV_Main_COCK.Rows(0).Cells(0)
        End If

        'Disable some data items if base pours on PS1 are on
        DGV_Ingredient_Time.Visible = Not ChB_BasePourTimesOnPS1.Checked
        ' When base pour times come from PS1, the per-ingredient time grid and the calibration
        ' button are hidden together.
        BUTT_Calibrate_Cocktail.Visible = Not ChB_BasePourTimesOnPS1.Checked

        DisableEvents = OldDisableEvents
        ' The selection handler is called directly, after the flag is restored, so the detail
        ' grids reload for the row just selected.
        DGV_Main_COCK_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Clears the selected cocktail slot after the user confirms, uploads the cleared record, and
    ''' rebuilds every tab that lists cocktails.
    ''' </summary>
    Private Sub BUTT_COCK_Remove_Click(sender As Object, e As EventArgs) Handles BUTT_COCK_Remove.Click

        With DGV_Main_COCK
            'Get information from selected cell
            Dim ItemNum As Integer = CInt(.Item("DGV_Main_COCK_ItemNum", .CurrentRow.Index).Value)

            ' The prompt shows the slot number and name, for example "This will remove item
            ' 3-Mojito".
            Dim StrMsg As String = "This will remove item " & ItemNum & "-" & Cocktail(ItemNum).Name & vbNewLine & vbNewLine & "Continue?"
            Dim StrButtons As MessageBoxButtons = MessageBoxButtons.OKCancel
            Dim ButtRet As DialogResult = MessageBox.Show(StrMsg, "Remove Cocktail", StrButtons)
            If ButtRet = DialogResult.Cancel Then
                Exit Sub
            End If

            'Update information
            Cocktail(ItemNum).Initialize(0)
            ' Initialize(0) is followed by restoring Number, so the cleared record still carries
            ' this slot's number when it is uploaded.
            Cocktail(ItemNum).Number = ItemNum

            'Try to download data to dispenser
            Try
                If Online Then
                    Call DCUPLOAD_CocktailItem(Cocktail(ItemNum), Nothing)
                End If
            Catch ex As Exception
                If SerialError.SerError Then
                    MessageBox.Show("*Serial Error*" & vbNewLine & _
                                    "Source: " & SerialError.ErrorSource & vbNewLine & _
                                    "Type: " & SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                ' On an upload failure the slot is already cleared in memory, but the tabs are not
                ' refreshed.
                Exit Sub
            End Try

            'Update DataGridView if successful
            Call RefreshTab_Main_Cocktail()
            Call RefreshTab_PLU()
            Call RefreshTab_Cost_Retail()
        End With

    End Sub

    ''' <summary>
    ''' Takes the first free slot, marks it Used, shows it selected, then uploads it.
    ''' </summary>
    Private Sub BUTT_COCK_AddNew_Click(sender As Object, e As EventArgs) Handles BUTT_COCK_AddNew.Click
        Dim ItemNum As Integer = FindUnusedCocktail()
        If ItemNum = -1 Then Exit Sub 'This shouldn't happen because of the disabled button

        ' Initialize is given the slot index here, while the remove handler passes 0 and then sets
        ' Number itself.
        Cocktail(ItemNum).Initialize(ItemNum)
        Cocktail(ItemNum).Used = True

        Call RefreshTab_Main_Cocktail()

        'highlight newly added item
        For Each r As DataGridViewRow In DGV_Main_COCK.Rows
            ' Rows are matched by the item number in cell 0. The name cell is selected so the user
            ' can type the new name straight away.
            If CInt(r.Cells(0).Value) = ItemNum Then DGV_Main_COCK.CurrentCell = r.Cells(1)
        Next
        ' The selection handler is called explicitly so the detail grids show the new cocktail
        ' even if selection events did not fire.
        Call DGV_Main_COCK_SelectionChanged(Nothing, Nothing)
        Call RefreshTab_PLU()
        Call RefreshTab_Cost_Retail()

        'update dispenser
        Try
            If Online Then
                Call DCUPLOAD_CocktailItem(Cocktail(ItemNum), Nothing)
            End If
        Catch ex As Exception
            If SerialError.SerError Then
                MessageBox.Show("*Serial Error*" & vbNewLine & _
                                "Source: " & SerialError.ErrorSource & vbNewLine & _
                                "Type: " & SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Handles renaming a cocktail in the list grid. Blank or duplicate names are put back to the
    ''' name saved in CellBeginEdit.
    ''' </summary>
    Private Sub DGV_Main_COCK_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Main_COCK.CellValueChanged

        If DisableEvents Then Exit Sub

        ' The flag is set without saving its old value, and every exit sets it back to False. This
        ' also means writing OldCocktailName back into the cell below does not re-enter this
        ' handler.
        DisableEvents = True

        With DGV_Main_COCK
            'Get information from selected cell
            Dim ItemNum As Integer = CInt(.Item("DGV_Main_COCK_ItemNum", e.RowIndex).Value)

            'If name is blank revert
            If .CurrentCell.Value Is Nothing OrElse _
                .CurrentCell.Value.ToString.Trim(" "c) = "" Then
                ' Trim(" "c) removes spaces only, so a name of three spaces is rejected but a tab
                ' character is not.
                MessageBox.Show("Name cannot be blank, reverting to previous name")

                'Revert to previous name
                .CurrentCell.Value = OldCocktailName
                DisableEvents = False
                Exit Sub
            End If

            'If name equals others revert
            If FindCocktailByName(CStr(.CurrentCell.Value)) > 0 Then
                ' A name matching any cocktail found by FindCocktailByName counts as a duplicate.
                MessageBox.Show("Duplicate Name, reverting to previous name")

                'Revert to previous name
                .CurrentCell.Value = OldCocktailName
                DisableEvents = False
                Exit Sub
            End If

            'Update data
            Cocktail(ItemNum).Name = CStr(.CurrentCell.Value)

            'Try to download data to dispenser
            Try
                If Online Then
                    Call DCUPLOAD_CocktailItem(Cocktail(ItemNum), Nothing)
                End If
            Catch ex As Exception
                If SerialError.SerError Then
                    MessageBox.Show("*Serial Error*" & vbNewLine & _
                                    "Source: " & SerialError.ErrorSource & vbNewLine & _
                                    "Type: " & SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                DisableEvents = False
                Exit Sub
            End Try

            'Update DataGridView if successful
            Call RefreshTab_PLU()
            ' On success the PLU and cost/retail tabs are rebuilt because both list cocktail
            ' names.
            Call RefreshTab_Cost_Retail()
        End With

        DisableEvents = False
    End Sub

    ''' <summary>
    ''' Saves the name before editing starts so the CellValueChanged handler can restore it.
    ''' </summary>
    Private Sub DGV_Main_COCK_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGV_Main_COCK.CellBeginEdit
        OldCocktailName = CStr(DGV_Main_COCK.CurrentCell.Value)
    End Sub

    ''' <summary>
    ''' Opens the combo box list on the first click in the name column, instead of needing a second
    ''' click to open it.
    ''' </summary>
    Private Sub DGV_Ingredient_Amounts_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Ingredient_Amounts.CellClick

        ' A click on a row header reports column index -1, which has no column to look up.
        If e.ColumnIndex < 0 Then Exit Sub

        With DGV_Ingredient_Amounts
            If .RowCount = 0 Then Exit Sub

            If .Columns(e.ColumnIndex).Name = "DGV_Ingredient_Amounts_Name" Then
                Try
                    .BeginEdit(False)
                    ' DirectCast throws if the editing control is not a combo box. The empty Catch
                    ' absorbs that, and a Nothing control is skipped by the check below.
                    Dim comboBox As DataGridViewComboBoxEditingControl = DirectCast(.EditingControl, DataGridViewComboBoxEditingControl)
                    If comboBox IsNot Nothing Then
                        comboBox.DroppedDown = True
                    End If
                Catch
                    'Do nothing
                End Try
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes the whole edited ingredient row (liquid and all four PS amounts) into the selected
    ''' cocktail, then uploads the cocktail.
    ''' </summary>
    Private Sub DGV_Ingredient_Amounts_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Ingredient_Amounts.CellValueChanged
        If DisableEvents Then Exit Sub

        ' The ingredient grid shows the cocktail selected in DGV_Main_COCK, so that grid's current
        ' row gives the cocktail slot.
        Dim CKTItemNum As Integer = CInt(DGV_Main_COCK.Item("DGV_Main_COCK_ItemNum", DGV_Main_COCK.CurrentRow.Index).Value)

        With DGV_Ingredient_Amounts
            Dim ItemRow As Integer = .CurrentRow.Index

            'Update Data
            Dim IngNum As Integer = CInt(.Item("DGV_Ingredient_Amounts_Num", ItemRow).Value)

            ' The liquid is stored by the number FindLiquidByName returns for the name shown in
            ' the combo cell.
            Cocktail(CKTItemNum).Ingredient(IngNum).LiquidNumber = FindLiquidByName(CStr(.Item("DGV_Ingredient_Amounts_Name", ItemRow).Value))
            ' All four PS amounts are re-read from the row, not just the edited cell. An empty
            ' cell converts to 0 through CDec.
            For j As Integer = 1 To 4
                Cocktail(CKTItemNum).Ingredient(IngNum).PourAmount(j) = CDec(.Item("DGV_Ingredient_Amounts_PS" & j, ItemRow).Value)
            Next

            'Update DGV_Ingredient_Time to match with DGV_Ingredient_Amounts
            If .Columns(.CurrentCell.ColumnIndex).Name = "DGV_Ingredient_Amounts_Name" Then
                ' When the time grid is hidden (base pours on PS1), it is not kept in step.
                If Not ChB_BasePourTimesOnPS1.Checked Then
                    DGV_Ingredient_Time.Item("DGV_Ingredient_Time_Name", .CurrentRow.Index).Value = .CurrentCell.Value
                End If
            End If

            'Try to download data to dispenser
            Try
                If Online Then
                    Call DCUPLOAD_CocktailItem(Cocktail(CKTItemNum), Nothing)
                End If
            Catch ex As Exception
                If SerialError.SerError Then
                    MessageBox.Show("*Serial Error*" & vbNewLine & _
                                    "Source: " & SerialError.ErrorSource & vbNewLine & _
                                    "Type: " & SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                Exit Sub
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Writes the edited row's liquid and four PS pour times into the selected cocktail, then
    ''' uploads it. Edits to the name column are left to the amounts grid.
    ''' </summary>
    Private Sub DGV_Ingredient_Time_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Ingredient_Time.CellValueChanged
        If DisableEvents Then Exit Sub

        Dim CKTItemNum As Integer = CInt(DGV_Main_COCK.Item("DGV_Main_COCK_ItemNum", DGV_Main_COCK.CurrentRow.Index).Value)

        With DGV_Ingredient_Time
            If .Columns(e.ColumnIndex).Name = "DGV_Ingredient_Time_Name" Then Exit Sub
            Dim ItemRow As Integer = .CurrentRow.Index

            'Update Data
            Dim IngNum As Integer = CInt(.Item("DGV_Ingredient_Time_Num", ItemRow).Value)
            Dim PSHeader As String = "DGV_Ingredient_Time_PS"

            Cocktail(CKTItemNum).Ingredient(IngNum).LiquidNumber = FindLiquidByName(CStr(.Item("DGV_Ingredient_Time_Name", ItemRow).Value))
            For j As Integer = 1 To 4
                ' Each cell goes through CDec and then CInt, so a fractional entry is rounded to
                ' the nearest integer, with halves going to the even value: 2.5 becomes 2 and 3.5
                ' becomes 4.
                Cocktail(CKTItemNum).Ingredient(IngNum).PourTime(j) = CInt(CDec(.Item(PSHeader & j, ItemRow).Value))
            Next

            'Try to download data to dispenser
            Try
                If Online Then
                    Call DCUPLOAD_CocktailItem(Cocktail(CKTItemNum), Nothing)
                End If
            Catch ex As Exception
                If SerialError.SerError Then
                    MessageBox.Show("*Serial Error*" & vbNewLine & _
                                    "Source: " & SerialError.ErrorSource & vbNewLine & _
                                    "Type: " & SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                Exit Sub
            End Try

        End With

    End Sub

    ''' <summary>
    ''' DataGridView reuses its editing TextBox, so both key filters are removed before the decimal
    ''' filter is added. Otherwise each edit would add another handler.
    ''' </summary>
    Private Sub DGV_Ingredient_Amounts_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_Ingredient_Amounts.EditingControlShowing
        ' The name column edits through a combo box, so the TextBox cast below would fail there.
        If DGV_Ingredient_Amounts.Columns(DGV_Ingredient_Amounts.CurrentCell.ColumnIndex).Name = "DGV_Ingredient_Amounts_Name" Then Exit Sub

        Dim TB As TextBox = DirectCast(e.Control, TextBox)

        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_DecimalOnly)
        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_UINT16_IntegerOnly)

        AddHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_DecimalOnly)
    End Sub

    ''' <summary>
    ''' This mirrors the amounts grid, but attaches the integer-only filter because pour times are
    ''' whole numbers.
    ''' </summary>
    Private Sub DGV_Ingredient_Time_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_Ingredient_Time.EditingControlShowing
        If DGV_Ingredient_Time.Columns(DGV_Ingredient_Time.CurrentCell.ColumnIndex).Name = "DGV_Ingredient_Time_Name" Then Exit Sub

        Dim TB As TextBox = DirectCast(e.Control, TextBox)

        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_DecimalOnly)
        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_UINT16_IntegerOnly)

        AddHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_UINT16_IntegerOnly)
    End Sub

    ''' <summary>
    ''' Converts text typed into the retail row to Decimal after validation, so the cell holds a
    ''' number rather than a string.
    ''' </summary>
    Private Sub DGV_Cocktail_Properties_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Cocktail_Properties.CellValidated
        'always disable events when updating dataset from within celllvalidated event
        If DisableEvents Then Exit Sub
        ' The flag keeps DGV_Cocktail_Properties_CellValueChanged from running again when the
        ' converted value is written back.
        DisableEvents = True

        'clear errors
        ErrorProvider1.SetError(DGV_Cocktail_Properties, "")

        'on retail price, store retail in decimal type to the 0.01 (don't include rounding errors)
        Try
            ' Row 1 is the retail row and row 0 the PLU row, matching the reads in
            ' DGV_Cocktail_Properties_CellValueChanged.
            If e.RowIndex = 1 Then
                ' For example, the text "4.50" becomes the Decimal 4.50. Text that is not a number
                ' makes CDec throw, and the cell keeps its text.
                DGV_Cocktail_Properties.Item(e.ColumnIndex, e.RowIndex).Value = CDec(DGV_Cocktail_Properties.Item(e.ColumnIndex, e.RowIndex).Value)
            End If
        Catch ex As Exception
            'failure means value remains string -- set string to inputted value
        End Try

        DisableEvents = False
    End Sub

    ''' <summary>
    ''' Any edit re-reads both rows for all four PS columns into the selected cocktail, uploads it,
    ''' and rebuilds the PLU and cost/retail tabs.
    ''' </summary>
    Private Sub DGV_Cocktail_Properties_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Cocktail_Properties.CellValueChanged
        If DisableEvents Then Exit Sub

        Try
            Dim CKTItemNum As Integer = CInt(DGV_Main_COCK.Item("DGV_Main_COCK_ItemNum", DGV_Main_COCK.CurrentRow.Index).Value)

            With DGV_Cocktail_Properties
                'Update Data
                For i As Integer = 1 To 4
                    ' Row 0 holds the PLUs. An empty cell becomes 0 through CInt.
                    Cocktail(CKTItemNum).PLU(i) = CInt(.Item("DGV_Cocktail_Properties_PS" & i, 0).Value)
                    ' Row 1 holds the retail prices, stored through the cocktail's default indexed
                    ' property, one per PS.
                    Cocktail(CKTItemNum)(i) = CDec(.Item("DGV_Cocktail_Properties_PS" & i, 1).Value)
                Next
            End With

            'Try to download data to dispenser
            If Online Then
                Call DCUPLOAD_CocktailItem(Cocktail(CKTItemNum), Nothing)
            End If
        Catch ex As Exception
            If SerialError.SerError Then
                MessageBox.Show("*Serial Error*" & vbNewLine & _
                                "Source: " & SerialError.ErrorSource & vbNewLine & _
                                "Type: " & SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
            ' A failed conversion also lands in this Catch. When SerError is not set it is
            ' reported as an upload error, and the tabs are not refreshed.
            Exit Sub
        End Try

        Call RefreshTab_PLU()
        Call RefreshTab_Cost_Retail()

    End Sub

    ''' <summary>
    ''' Chooses the key filter from the current row's header: integer-only for PLUs, decimal-only
    ''' for Retail. Other rows get no filter after both are removed.
    ''' </summary>
    Private Sub DGV_Cocktail_Properties_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_Cocktail_Properties.EditingControlShowing
        Dim TB As TextBox = DirectCast(e.Control, TextBox)

        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_DecimalOnly)
        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_UINT16_IntegerOnly)

        Select Case DGV_Cocktail_Properties.CurrentRow.HeaderCell.Value
            'Rows not listed require no change
            Case Is = "PLUs"
                AddHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_UINT16_IntegerOnly)
            Case Is = "Retail"
                AddHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_DecimalOnly)
        End Select
    End Sub

    Private Sub BUTT_Calibrate_Cocktail_Click(sender As Object, e As EventArgs) Handles BUTT_Calibrate_Cocktail.Click
        ' ShowDialog blocks this form until the calibration dialog closes.
        UF_CocktailCalibrationForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the combined PLU table, with liquids first and then cocktails. Each row is tagged
    ''' LIQ or CKT so DGV_Items_PLU_CellValueChanged knows which array to update.
    ''' </summary>
    Friend Sub RefreshTab_PLU()

        Dim OldDisableEvents As Boolean = DisableEvents
        DisableEvents = True

        'Clear Last Table
        DGV_Items_PLU.Rows.Clear()

        For i As Integer = 1 To MAX_LIQUIDS
            With Liquid(i)
                If Not .Used Then
                    'Skip blank items
                Else
                    'Assign DataGridViewRow
                    Dim NewR As New DataGridViewRow
                    NewR.CreateCells(DGV_Items_PLU)

                    'Set values
                    NewR.Cells(0).Value = .Number
                    NewR.Cells(1).Value = .Name
                    NewR.Cells(2).Value = "LIQ"
                    For j As Integer = 1 To 4
                        ' Cells 3 to 6 hold PS1 to PS4, so cell index 2 + j lines up with PLU(j).
                        NewR.Cells(2 + j).Value = .PLU(j)
                    Next

                    'Add row to grid
                    DGV_Items_PLU.Rows.Add(NewR)
                End If
            End With
        Next

        For i As Integer = 1 To MAX_COCKTAILS
            With Cocktail(i)
                If Not .Used Then
                    'Skip blank items
                Else
                    'Assign DataGridViewRow
                    Dim NewR As New DataGridViewRow
                    NewR.CreateCells(DGV_Items_PLU)

                    'Set values
                    NewR.Cells(0).Value = .Number
                    NewR.Cells(1).Value = .Name
                    NewR.Cells(2).Value = "CKT"
                    For j As Integer = 1 To 4
                        NewR.Cells(2 + j).Value = .PLU(j)
                    Next

                    'Add row to grid
                    DGV_Items_PLU.Rows.Add(NewR)
                End If
            End With
        Next

        DisableEvents = OldDisableEvents
    End Sub

    ''' <summary>
    ''' Routes a PLU edit to the Liquid or Cocktail array using the row's type tag, uploads that
    ''' item, and refreshes its main tab.
    ''' </summary>
    Private Sub DGV_Items_PLU_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Items_PLU.CellValueChanged
        If DisableEvents Then Exit Sub

        Dim OldDisableEvents As Boolean = DisableEvents
        DisableEvents = True

        Try
            With DGV_Items_PLU
                Select Case .Item("DGV_Items_PLU_Type", .CurrentCell.RowIndex).Value
                    Case "LIQ"
                        Dim ItemNum As Integer = CInt(.Item("DGV_Items_PLU_ItemNum", e.RowIndex).Value)
                        Dim ColName As String = .Columns(.CurrentCell.ColumnIndex).Name
                        ' The PS number is the last character of the column name, so a column
                        ' named ending in 3 updates PLU(3).
                        Dim PSNum As Integer = CInt(ColName.Substring(ColName.Length - 1, 1))

                        Liquid(ItemNum).PLU(PSNum) = CInt(.CurrentCell.Value)

                        If Online Then
                            Call DCUPLOAD_LiquidItem(Liquid(ItemNum), Nothing)
                        End If

                        ' The main liquid tab is rebuilt so it shows the new PLU.
                        Call RefreshTab_Main_Liquid()
                    Case "CKT"
                        Dim ItemNum As Integer = CInt(.Item("DGV_Items_PLU_ItemNum", e.RowIndex).Value)
                        Dim ColName As String = .Columns(.CurrentCell.ColumnIndex).Name
                        Dim PSNum As Integer = CInt(ColName.Substring(ColName.Length - 1, 1))

                        Cocktail(ItemNum).PLU(PSNum) = CInt(.CurrentCell.Value)

                        If Online Then
                            Call DCUPLOAD_CocktailItem(Cocktail(ItemNum), Nothing)
                        End If

                        ' RefreshTab_Main_Cocktail restores the flag to the value it found, which
                        ' is still True here, so the rebuild does not re-enter this handler.
                        Call RefreshTab_Main_Cocktail()
                    Case Else
                        ' Only LIQ and CKT are written by RefreshTab_PLU, so other tags reach here
                        ' only if the grid is changed elsewhere.
                        MessageBox.Show("ERROR: No such item type")
                End Select
            End With
        Catch ex As Exception
            If SerialError.SerError Then
                MessageBox.Show("*Serial Error*" & vbNewLine & _
                                "Source: " & SerialError.ErrorSource & vbNewLine & _
                                "Type: " & SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
            DisableEvents = OldDisableEvents
            Exit Sub
        End Try

        DisableEvents = OldDisableEvents
    End Sub

    ''' <summary>
    ''' Every editable PLU cell takes only integers, so the integer filter is attached for every
    ''' column.
    ''' </summary>
    Private Sub DGV_Items_PLU_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_Items_PLU.EditingControlShowing
        Dim TB As TextBox = DirectCast(e.Control, TextBox)

        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_DecimalOnly)
        RemoveHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_UINT16_IntegerOnly)

        AddHandler TB.KeyPress, New KeyPressEventHandler(AddressOf TextBox_UINT16_IntegerOnly)
    End Sub

    ''' <summary>
    ''' Rebuilds the retail and cost table, with liquids first and then cocktails. Cells 3 to 6 hold
    ''' retail per PS and cell 7 holds cost per L.
    ''' </summary>
    Friend Sub RefreshTab_Cost_Retail()

        Dim OldDisableEvents As Boolean = DisableEvents
        DisableEvents = True

        'Clear Last Table
        DGV_Items_CostRetail.Rows.Clear()

        For i As Integer = 1 To MAX_LIQUIDS
            With Liquid(i)
                If Not .Used Then
                    'Skip blank items
                Else
                    'Assign DataGridViewRow
                    Dim NewR As New DataGridViewRow
                    NewR.CreateCells(DGV_Items_CostRetail)
                    'Set values
                    NewR.Cells(0).Value = .Number
                    NewR.Cells(1).Value = .Name
                    NewR.Cells(2).Value = "LIQ"
                    For j As Integer = 1 To 4
                        NewR.Cells(2 + j).Value = Liquid(i)(j)
                    Next
                    ' Cost per L is shown for liquids only.
                    NewR.Cells(7).Value = Liquid(i).CostPerL

                    'Add row to grid
                    DGV_Items_CostRetail.Rows.Add(NewR)
                End If
            End With
        Next


        For i As Integer = 1 To MAX_COCKTAILS
            With Cocktail(i)
                If Not .Used Then
                    'Skip blank items
                Else
                    'Assign DataGridViewRow
                    Dim NewR As New DataGridViewRow
                    NewR.CreateCells(DGV_Items_CostRetail)

                    'Set values
                    NewR.Cells(0).Value = .Number
                    NewR.Cells(1).Value = .Name
                    NewR.Cells(2).Value = "CKT"
                    For j As Integer = 1 To 4
                        NewR.Cells(2 + j).Value = Cocktail(i)(j)
                    Next
                    ' Cocktails have no cost per L, so their cell 7 is blanked, greyed and made
                    ' read-only.
                    NewR.Cells(7).Value = ""
                    NewR.Cells(7).Style.BackColor = Color.LightGray
                    NewR.Cells(7).ReadOnly = True

                    'Add row to grid
                    DGV_Items_CostRetail.Rows.Add(NewR)
                End If
            End With
        Next

        DisableEvents = OldDisableEvents

    End Sub

    ''' <summary>
    ''' Rejects text that is not a number in columns after the name while a cell is being edited.
    ''' Setting e.Cancel keeps focus in the cell until the entry parses.
    ''' </summary>
    Private Sub DGV_Items_CostRetail_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DGV_Items_CostRetail.CellValidating
        Dim C As DataGridViewCell
        Try
            C = DGV_Items_CostRetail.Item(e.ColumnIndex, e.RowIndex) 'this selects the cell


            If C.IsInEditMode AndAlso e.ColumnIndex > 1 Then
                Dim entry As String = CStr(e.FormattedValue)                    'Textbox content
                Dim convEntry As Decimal
                ' Decimal.TryParse uses the current culture, and it rejects an empty entry, so a
                ' cleared cell cannot be committed.
                Dim IsNumber As Boolean = Decimal.TryParse(entry, convEntry)    'Check for numeric
                If Not IsNumber Then
                    e.Cancel = True                                             'Cancel action, restore previous value
                    MessageBox.Show("Invalid entry, integer input only")        'Display message
                    ErrorProvider1.SetError(DGV_Items_CostRetail, "Invalid Format") 'Display error icon in listview
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            'do nothing
        End Try
    End Sub 'CANCEL BAD INPUT DATA

    ''' <summary>
    ''' Converts the committed cell to Decimal and rebuilds both main tabs. The flag stops the
    ''' write-back from triggering further handlers.
    ''' </summary>
    Private Sub DGV_Items_CostRetail_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Items_CostRetail.CellValidated
        If DisableEvents Then Exit Sub
        DisableEvents = True

        'clear errors
        ErrorProvider1.SetError(DGV_Items_CostRetail, "")

        Try
            If e.ColumnIndex >= 1 Then
                ' A value that CDec cannot convert throws, and the main tabs are then not rebuilt.
                DGV_Items_CostRetail.Item(e.ColumnIndex, e.RowIndex).Value = CDec(DGV_Items_CostRetail.Item(e.ColumnIndex, e.RowIndex).Value)
                RefreshTab_Main_Liquid()
                RefreshTab_Main_Cocktail()
            End If
        Catch ex As Exception
            'do nothing
        End Try

        ' The flag is set back to False here rather than restored, matching the line that set it
        ' at entry.
        DisableEvents = False
    End Sub 'CELLVALIDATED BLOCK

End Class
