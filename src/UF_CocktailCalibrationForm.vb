' Lets the user choose a used cocktail, view each ingredient's four pour-size times in a grid,
' trigger one pour, and correct that pour time from a measured volume. Load fills and sorts the
' cocktail list, and selecting a name rebuilds the grid from the stored cocktail. A POUR button
' click sends a serial pour for the size in CB_ActivePS and shows the requested volume in ml next
' to an editable measured value. Recalc then scales the stored time, rebuilds the grid and uploads
' the cocktail, while direct edits to time cells write back and upload at once. CurrentCockNum and
' CurrentIngNum carry the selection between handlers, so a pour must come before a recalc.
Option Explicit On
Option Strict On

Public Class UF_CocktailCalibrationForm


    ''' <summary>
    ''' 1-based cocktail index resolved from the selected name; set on each selection change and
    ''' read by the pour, recalc and edit handlers.
    ''' </summary>
    Private CurrentCockNum As Integer
    ''' <summary>
    ''' Ingredient number from the row whose POUR button was last clicked; recalc changes only this
    ''' ingredient's time.
    ''' </summary>
    Private CurrentIngNum As Integer
    ''' <summary>
    ''' Stays False until Load ends, so grid changes made while loading neither write back nor
    ''' upload.
    ''' </summary>
    Private ReadyForUpload As Boolean = False


    Private Sub UF_CocktailCalibrationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The pour result controls stay hidden until a pour succeeds.
        PourInstrumentsVisible(False)
        CB_ActiveCocktail.Items.Clear()
        For CocktailIndex As Integer = 1 To TF.MAX_COCKTAILS
            If TF.Cocktail(CocktailIndex).Used Then CB_ActiveCocktail.Items.Add(TF.Cocktail(CocktailIndex).Name)
        Next
        ' After sorting, list position no longer matches cocktail index, which is why selection is
        ' resolved by name.
        CB_ActiveCocktail.Sorted = True
        ' Setting the index raises SelectedIndexChanged, which builds the grid for the first name
        ' before ReadyForUpload turns True.
        CB_ActiveCocktail.SelectedIndex = 0
        ReadyForUpload = True
    End Sub

    Private Sub PourInstrumentsVisible(ByVal visible As Boolean)
        L_ActPour_Cocktail.Visible = visible
        L_RecPour_Cocktail.Visible = visible
        L_IngredientAndPS_Cocktail.Visible = visible
        TB_RequestedPour_Cocktail.Visible = visible
        NUD_ActPour_Cocktail.Visible = visible
        BUTT_ReCalc_Cocktail.Visible = visible
    End Sub


    Private Sub CB_ActiveCocktail_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_ActiveCocktail.SelectedIndexChanged
        Dim tempCocktail As objCocktail
        Dim tempRow As DataGridViewRow

        ' Looks up the stored cocktail by its displayed name.
        CurrentCockNum = FindCocktailByName(CB_ActiveCocktail.Items(CB_ActiveCocktail.SelectedIndex).ToString)
        DGV_CocktailCalibration.Rows.Clear()  'clear out the DGV

        tempCocktail = TF.Cocktail(CurrentCockNum)
        ' Each ingredient slot from 1 to MAX_INGREDIENTS gets a row: cell 0 number, 1 name, 2 to 5
        ' the times for pour sizes 1 to 4, 6 the button text.
        For iIndex As Integer = 1 To TF.MAX_INGREDIENTS  'for each ingredient in the cocktail
            tempRow = New DataGridViewRow
            tempRow.CreateCells(DGV_CocktailCalibration)
            tempRow.Cells(0).Value = iIndex 'ingredient number
            tempRow.Cells(1).Value = tempCocktail.Ingredient(iIndex).Name 'ingredient name
            For psIndex As Integer = 1 To 4
                tempRow.Cells(1 + psIndex).Value = tempCocktail.Ingredient(iIndex).PourTime(psIndex) 'pour size time
            Next
            tempRow.Cells(6).Value = "POUR"
            DGV_CocktailCalibration.Rows.Add(tempRow)
        Next
        tempCocktail = Nothing
    End Sub

    Private Sub DGV_CocktailCalibration_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_CocktailCalibration.CellContentClick
        Dim tempDGV As DataGridView = CType(sender, DataGridView)
        Dim tempIngredient As objIngredient

        ' Only button-column clicks pour; a header click has RowIndex -1 and is ignored.
        If TypeOf tempDGV.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
            If e.RowIndex >= 0 Then 'not column header row

                ' The ingredient number comes from the row's Num cell, not from the row position.
                CurrentIngNum = CInt(tempDGV("DGV_CocktailCalibration_Num", e.RowIndex).Value)
                tempIngredient = TF.Cocktail(CurrentCockNum).Ingredient(CurrentIngNum)
                ' CB_ActivePS text is parsed as the pour size and selects which stored time is
                ' sent; the result controls appear only when SERIAL_PourLiquid returns True.
                If Not SERIAL_PourLiquid(tempIngredient.LiquidNumber, tempIngredient.PourTime(CInt(CB_ActivePS.Text))) Then 'this command shouldn't fail
                Else 'it succeeded, now fill out the important pour fields
                    PourInstrumentsVisible(True)
                    L_IngredientAndPS_Cocktail.Text = "POURED: " & TF.Cocktail(CurrentCockNum).Ingredient(CurrentIngNum).Name & _
                                                "-PS" & CB_ActivePS.Text
                    ' The stored amount is in ounces and is shown in ml, rounded to one decimal;
                    ' recalc later reads this rounded text.
                    TB_RequestedPour_Cocktail.Text = Format(tempIngredient.PourAmount((CInt(CB_ActivePS.Text))) * TF.mlPerOz, "0.0") 'display the rec. pour in ml
                    ' The measured box starts at the requested volume, so an unchanged recalc
                    ' leaves the ratio near 1 and the time almost unchanged.
                    NUD_ActPour_Cocktail.Value = tempIngredient.PourAmount(CInt(CB_ActivePS.Text)) * TF.mlPerOz  'measured in ounces and entered in ml

                End If
                tempIngredient = Nothing
            End If
        End If
    End Sub


    Private Sub BUTT_ReCalc_Cocktail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTT_ReCalc_Cocktail.Click
        Dim tempIngredient As objIngredient
        ' A measured 0 is skipped to avoid dividing by it.
        If NUD_ActPour_Cocktail.Value = 0 Then Exit Sub

        tempIngredient = TF.Cocktail(CurrentCockNum).Ingredient(CurrentIngNum)
        ' New time = old time × requested ÷ measured, e.g. 2000 ms with 44.4 ml requested and 37.0
        ' ml measured gives 2400 ms. The requested value is the rounded "0.0" text.
        tempIngredient.PourTime(CInt(CB_ActivePS.Text)) = CInt(tempIngredient.PourTime(CInt(CB_ActivePS.Text)) * (CDbl(TB_RequestedPour_Cocktail.Text) / CDbl(NUD_ActPour_Cocktail.Value)))
        ' Rebuilding the grid shows the new time; the handler ignores its sender and arguments, so
        ' Nothing is passed.
        PourInstrumentsVisible(False)
        CB_ActiveCocktail_SelectedIndexChanged(Nothing, Nothing)
        UPLOAD_CocktailItem(TF.Cocktail(CurrentCockNum), Nothing)  'send the pour info to the minibar
        tempIngredient = Nothing
    End Sub


    ''' <summary>
    ''' Nothing happens here; the pour size is read from CB_ActivePS.Text when pouring and
    ''' recalculating.
    ''' </summary>
    Private Sub CB_ActivePS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_ActivePS.SelectedIndexChanged
    End Sub

    Private Sub DGV_CocktailCalibration_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGV_CocktailCalibration.EditingControlShowing
        Dim tbox As TextBox

        ' Every column except the name gets integer-only key filtering; both handlers are removed
        ' first so a reused editing TextBox never collects duplicate handlers.
        If Not DGV_CocktailCalibration.Columns(DGV_CocktailCalibration.CurrentCell.ColumnIndex).Name = "DGV_CocktailCalibration_Name" Then
            tbox = CType(e.Control, TextBox)
            RemoveHandler tbox.KeyPress, AddressOf TF.TextBox_DecimalOnly
            RemoveHandler tbox.KeyPress, AddressOf TF.TextBox_UINT16_IntegerOnly
            AddHandler tbox.KeyPress, AddressOf TF.TextBox_UINT16_IntegerOnly
        End If

    End Sub

    ''' <summary>
    ''' A change to any cell rewrites all four times of that row, each parsed with CInt, then
    ''' uploads the whole cocktail.
    ''' </summary>
    Private Sub DGV_CocktailCalibration_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_CocktailCalibration.CellValueChanged
        'make sure that this event isn't triggered during initialization
        If (ReadyForUpload = False) Then Exit Sub

        With DGV_CocktailCalibration
            'one of the cells was just changed, so update the relevant value
            TF.Cocktail(CurrentCockNum).Ingredient(CInt(.Item("DGV_CocktailCalibration_Num", e.RowIndex).Value)).PourTime(1) = CInt(.Item("DGV_CocktailCalibration_Time_PS1", e.RowIndex).Value)
            TF.Cocktail(CurrentCockNum).Ingredient(CInt(.Item("DGV_CocktailCalibration_Num", e.RowIndex).Value)).PourTime(2) = CInt(DGV_CocktailCalibration.Item("DGV_CocktailCalibration_Time_PS2", e.RowIndex).Value)
            TF.Cocktail(CurrentCockNum).Ingredient(CInt(.Item("DGV_CocktailCalibration_Num", e.RowIndex).Value)).PourTime(3) = CInt(DGV_CocktailCalibration.Item("DGV_CocktailCalibration_Time_PS3", e.RowIndex).Value)
            TF.Cocktail(CurrentCockNum).Ingredient(CInt(.Item("DGV_CocktailCalibration_Num", e.RowIndex).Value)).PourTime(4) = CInt(DGV_CocktailCalibration.Item("DGV_CocktailCalibration_Time_PS4", e.RowIndex).Value)
        End With

        UPLOAD_CocktailItem(TF.Cocktail(CurrentCockNum), Nothing)  'send the newly edited cocktail to the minibar

    End Sub
End Class
