''' <summary>
''' The jobs that need no unit, through the main form as the program starts it.
''' </summary>
Public Class OfflineJobTests

    <Fact>
    Public Sub StartShowsOfflineWindowAndWritesManual()
        OnUi(Sub()
                 Dim f = StartProgram()
                 Assert.Equal("Minibar Config 2.20.3", f.Text)
                 Assert.Equal({"Liquids", "Cocktails", "PLUs", "Retail/Cost"}, f.MainTab.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
                 Assert.False(f.SetSerialNumberToolStripMenuItem.Available)
                 Assert.Equal("Look for MiniBar Unit?", Messages(0))
                 Assert.Equal("offline", f.TSSL_MainStatus.Text)
                 ' The manual is written out as a PDF into the data folder at start.
                 Assert.StartsWith("%PDF", IO.File.ReadAllText(f.DIR_Data & "\Minibar Manual.pdf"))
             End Sub)
    End Sub

    <Fact>
    Public Sub LiquidsTabAddsEditsAndRemoves()
        OnUi(Sub()
                 Dim f = StartProgram()
                 ' Each AddNew takes the next liquid slot, so rows 0 and 1 are liquids 1 and 2.
                 ' SetCell takes the column, then the row, then the text.
                 Click(f, "BUTT_LIQ_AddNew_Click")
                 Click(f, "BUTT_LIQ_AddNew_Click")
                 SetCell(f.DGV_Main_LIQ, 1, 0, "Vodka")
                 SetCell(f.DGV_Main_LIQ, 1, 1, "Gin")
                 Assert.Equal({"Vodka", "Gin"}, {f.Liquid(1).Name, f.Liquid(2).Name})

                 ' A duplicate or whitespace-only name is refused with a message and the cell
                 ' reverts, so liquid 2 keeps "Gin".
                 SetCell(f.DGV_Main_LIQ, 1, 1, "Vodka")
                 SetCell(f.DGV_Main_LIQ, 1, 1, " ")
                 Assert.Equal("Gin", f.Liquid(2).Name)
                 ' A pour device above 16 is not clamped to 16 but cleared to 0, which means no
                 ' pour device control.
                 SetCell(f.DGV_Main_LIQ, 2, 0, "17")
                 Assert.Equal(0, f.Liquid(1).PourDevice)
                 ' A cost above 655.35 per liter is refused, and the old value of 0 stays.
                 SetCell(f.DGV_Main_LIQ, 3, 0, "700")
                 Assert.Equal(0D, f.Liquid(1).CostPerL)
                 SetCell(f.DGV_Main_LIQ, 3, 0, "12.5")
                 Assert.Equal(12.5D, f.Liquid(1).CostPerL)
                 ' Messages(0) is the opening prompt, so the four edit warnings follow it in
                 ' order.
                 Assert.Equal({"Duplicate Name, reverting to previous name", "Name cannot be blank, reverting to previous name",
                               "Maximum Pour Device is 16. Setting to no pour device control", "Maximum Cost/Liter is 655.35"}, Messages.Skip(1).ToArray())

                 ' The pour-size grid shows the current liquid. Column c is pour size c + 1, and
                 ' rows 0 to 3 are amount, time, PLU and retail.
                 f.DGV_Main_LIQ.CurrentCell = f.DGV_Main_LIQ(1, 0)
                 SetCell(f.DGV_Main_LIQ_PS, 1, 0, "1.5")
                 SetCell(f.DGV_Main_LIQ_PS, 1, 1, "1200")
                 SetCell(f.DGV_Main_LIQ_PS, 1, 2, "12")
                 SetCell(f.DGV_Main_LIQ_PS, 1, 3, "4.75")
                 Assert.Equal({1.5D, 1200D, 12D, 4.75D}, {f.Liquid(1).PourAmount(2), f.Liquid(1).PourTime(2), f.Liquid(1).PLU(2), f.Liquid(1).Retail(2)})

                 ' Liquid 2 is wired into a used cocktail so that removing it takes the in-use
                 ' path.
                 f.Cocktail(1).Used = True
                 f.Cocktail(1).Ingredient(3).LiquidNumber = 2
                 f.DGV_Main_LIQ.CurrentCell = f.DGV_Main_LIQ(1, 1)
                 ' Removal clears Used, resets that cocktail's ingredient to liquid 0, warns with
                 ' the list of affected cocktails and drops the row from the grid.
                 Click(f, "BUTT_LIQ_Remove_Click")
                 Assert.False(f.Liquid(2).Used)
                 Assert.Equal(0, f.Cocktail(1).Ingredient(3).LiquidNumber)
                 Assert.StartsWith("The item you are trying to remove is used in the cocktails below.", Messages.Last())
                 Assert.Equal(1, f.DGV_Main_LIQ.RowCount)
             End Sub)
    End Sub

    <Fact>
    Public Sub CocktailsTabAddsEditsAndRemoves()
        OnUi(Sub()
                 Dim f = StartProgram()
                 Click(f, "BUTT_LIQ_AddNew_Click")
                 SetCell(f.DGV_Main_LIQ, 1, 0, "Rum")
                 ' Cocktail numbers follow slot order, so the two adds give cocktails 1 and 2.
                 f.MainTab.SelectedTab = f.MainTab_Cocktails
                 Click(f, "BUTT_COCK_AddNew_Click")
                 Click(f, "BUTT_COCK_AddNew_Click")
                 Assert.Equal({1, 2}, {f.Cocktail(1).Number, f.Cocktail(2).Number})
                 SetCell(f.DGV_Main_COCK, 1, 0, "Mojito")
                 SetCell(f.DGV_Main_COCK, 1, 1, "Mojito")
                 ' An empty name is refused like a duplicate, so cocktail 2 keeps the empty name
                 ' it started with rather than taking "Mojito".
                 SetCell(f.DGV_Main_COCK, 1, 1, "")
                 Assert.Equal({"Mojito", ""}, {f.Cocktail(1).Name, f.Cocktail(2).Name})
                 Assert.Equal({"Duplicate Name, reverting to previous name", "Name cannot be blank, reverting to previous name"}, Messages.Skip(1).ToArray())

                 f.DGV_Main_COCK.CurrentCell = f.DGV_Main_COCK(1, 0)
                 ' In the ingredient grids, column 1 picks the liquid by name and column c from 2
                 ' on is pour size c − 1. In the properties grid, column 1 is pour size 2, with
                 ' PLU and price in rows 0 and 1.
                 SetCell(f.DGV_Ingredient_Amounts, 1, 0, "Rum")
                 SetCell(f.DGV_Ingredient_Amounts, 3, 0, "1.25")
                 SetCell(f.DGV_Ingredient_Time, 3, 0, "1800")
                 SetCell(f.DGV_Cocktail_Properties, 1, 0, "501")
                 SetCell(f.DGV_Cocktail_Properties, 1, 1, "6.5")
                 With f.Cocktail(1)
                     Assert.Equal(1, .Ingredient(1).LiquidNumber)
                     Assert.Equal({1.25D, 1800D, 501D, 6.5D}, {.Ingredient(1).PourAmount(2), .Ingredient(1).PourTime(2), .PLU(2), .Price(2)})
                 End With

                 ' The current cell is still in row 0, so cocktail 1 is removed.
                 Click(f, "BUTT_COCK_Remove_Click")
                 Assert.False(f.Cocktail(1).Used)
                 Assert.Equal(1, f.DGV_Main_COCK.RowCount)
             End Sub)
    End Sub

    <Fact>
    Public Sub PluAndRetailTabsLandInItems()
        OnUi(Sub()
                 Dim f = StartProgram()
                 Click(f, "BUTT_LIQ_AddNew_Click")
                 Click(f, "BUTT_COCK_AddNew_Click")
                 ' The PLU and cost/retail grids list liquids first and then cocktails, so with
                 ' one of each, row 0 is liquid 1 and row 1 is cocktail 1. The pour size is the
                 ' column minus 2.
                 SetCell(f.DGV_Items_PLU, 4, 0, "42")
                 SetCell(f.DGV_Items_PLU, 6, 1, "43")
                 Assert.Equal({42, 43}, {f.Liquid(1).PLU(2), f.Cocktail(1).PLU(4)})
                 SetCell(f.DGV_Items_CostRetail, 3, 0, "4.25")
                 ' Column 7 of the cost/retail grid holds cost per liter rather than a pour size.
                 SetCell(f.DGV_Items_CostRetail, 7, 0, "30")
                 SetCell(f.DGV_Items_CostRetail, 5, 1, "9")
                 Assert.Equal({4.25D, 30D, 9D}, {f.Liquid(1).Price(1), f.Liquid(1).CostPerL, f.Cocktail(1)(3)})

                 ' Handled set to True means the key is refused. "a" is not a digit, a "6" would
                 ' push the five-digit value past 65535, and the "5" is accepted.
                 Dim box As New TextBox With {.Text = "6553"}
                 Dim keys = {"a"c, "6"c, "5"c}.Select(Function(k) New KeyPressEventArgs(k)).ToArray()
                 For Each k In keys
                     f.TextBox_UINT16_IntegerOnly(box, k)
                 Next
                 Assert.Equal({True, True, False}, keys.Select(Function(k) k.Handled).ToArray())

                 ' Auto-set fills PLUs for every slot, used or not, from the slot number and pour
                 ' size. Liquid 1 at size 1 gets 1, liquid 3 at size 2 gets 2003, and cocktail 7
                 ' at size 2 gets 6007.
                 Click(f, "AutoSetPLUsToolStripMenuItem_Click")
                 Assert.Equal({1, 2003, 6007}, {f.Liquid(1).PLU(1), f.Liquid(3).PLU(2), f.Cocktail(7).PLU(2)})
             End Sub)
    End Sub

    <Fact>
    Public Sub SetupFileRoundTrips()
        OnUi(Sub()
                 Dim f = StartProgram()
                 Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "minibar-setup.xml")
                 ' The items are set directly rather than through the grids, so the save must read
                 ' the item objects themselves.
                 With f.Liquid(4)
                     .Used = True : .Name = "Tequila" : .CostPerL = 22.4D : .PourDevice = 3 : .PourAmount(2) = 1.5D : .PourTime(2) = 1300 : .PLU(2) = 7 : .Retail(2) = 5.5D
                 End With
                 With f.Cocktail(9)
                     .Used = True : .Number = 9 : .Name = "Margarita" : .PLU(1) = 90 : .Retail(1) = 8D
                     .Ingredient(2).LiquidNumber = 4 : .Ingredient(2).PourAmount(1) = 2D : .Ingredient(2).PourTime(1) = 1700
                 End With
                 ' The Boolean after the indexes selects the rolled table, the one ChB_Rolled
                 ' switches the grid to.
                 f.ButtonTable(3, 5, True) = 21
                 f.ButtonTable.ForcedPS(8, 16, False) = 252
                 Dim liq = f.Liquid(4), cock = f.Cocktail(9)
                 Invoke(f, "SAVE_Setup", file)

                 ' Setup and button table are read from the same file by separate calls.
                 Invoke(f, "LoadSetup", file)
                 Invoke(f, "LOAD_ButtonTable", file)
                 ' Loading builds new item objects rather than filling the old ones, yet each
                 ' still compares equal to what was saved.
                 Assert.NotSame(liq, f.Liquid(4))
                 Assert.True(f.Liquid(4).IsEqualTo(liq))
                 Assert.True(f.Cocktail(9).IsEqualTo(cock))
                 ' Ingredient names resolve through the liquid table, so ingredient 2 shows the
                 ' loaded liquid 4's name.
                 Assert.Equal("Tequila", f.Cocktail(9).Ingredient(2).Name)
                 ' Entries never set come back as 255, the "*" code.
                 Assert.Equal({21, 252, 255}, {f.ButtonTable(3, 5, True), f.ButtonTable.ForcedPS(8, 16), f.ButtonTable(1, 1)})
                 ' The liquid grid is rebuilt after loading and shows only used liquids, here just
                 ' liquid 4.
                 Assert.Equal(1, f.DGV_Main_LIQ.RowCount)

                 ' A file that is not a setup leaves the loaded data in place, and DisableEvents
                 ' must not be left set.
                 IO.File.WriteAllText(file, "not a setup")
                 Invoke(f, "LoadSetup", file)
                 Invoke(f, "LOAD_ButtonTable", file)
                 Assert.Equal("Tequila", f.Liquid(4).Name)
                 Assert.Equal(21, f.ButtonTable(3, 5, True))
                 Assert.False(f.DisableEvents)
             End Sub)
    End Sub

    <Fact>
    Public Sub ButtonTableTabEditsSavesAndLoads()
        OnUi(Sub()
                 ' factory:=True adds the button table tab and the serial number menu item.
                 Dim f = StartProgram(factory:=True)
                 Assert.Contains(f.MainTab_ButtonTable, f.MainTab.TabPages.Cast(Of TabPage))
                 Assert.True(f.SetSerialNumberToolStripMenuItem.Available)
                 ' A grid cell maps to table indexes one higher, so column 2, row 4 is button (3,
                 ' 5). With ChB_Rolled clear, edits land in the unrolled table.
                 SetCell(f.DGV_ButtTable, 2, 4, "C5")
                 SetCell(f.DGV_ButtonTable_ForcedPS, 0, 0, "PS2")
                 f.ChB_Rolled.Checked = True
                 ' Once ChB_Rolled is checked, edits to the same cell go to the rolled table and
                 ' the unrolled 21 stays.
                 SetCell(f.DGV_ButtTable, 2, 4, "R")
                 Assert.Equal({21, 252, 254}, {f.ButtonTable(3, 5, False), f.ButtonTable.ForcedPS(1, 1, False), f.ButtonTable(3, 5, True)})

                 Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "minibar-buttons.xml")
                 Invoke(f, "SAVE_ButtonTable", file)
                 ' This change made after saving is undone by the load.
                 f.ButtonTable(3, 5, True) = 7
                 Invoke(f, "LOAD_ButtonTable", file)
                 Assert.Equal(254, f.ButtonTable(3, 5, True))

                 ' Read table redraws the grid from the table in memory. ChB_Rolled is still
                 ' checked, so cell (0, 0) shows rolled entry (1, 1), code 250, as "PS4".
                 f.ButtonTable(1, 1, True) = 250
                 Click(f, "BUTT_ReadTable_Click")
                 Assert.Equal("PS4", f.DGV_ButtTable(0, 0).Value)
             End Sub)
    End Sub

    <Fact>
    Public Sub SetPosDialogWritesPosText()
        OnUi(Sub()
                 Dim f = StartProgram()
                 ' OnDialog drives the dialog in place of a user once it opens.
                 OnDialog = Sub(d)
                                Dim pos = DirectCast(d, UF_Online_POS)
                                pos.CB_POSbox.Text = "MICROS"
                                pos.CB_BaudBox.Text = "4800"
                                ' Restore default replaces the typed 4800 baud with 9600 E 7 1 but
                                ' keeps MICROS, and Done writes the result into TB_POS.
                                Click(pos, "BUTT_RestoreDefault_Click")
                                Click(pos, "BUTT_Done_Click")
                            End Sub
                 Click(f, "BUTT_SetPOS_Click")
                 Assert.Equal("MICROS 9600 E 7 1", f.TB_POS.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub HelpMenuShowsAboutAndFirmware()
        OnUi(Sub()
                 Dim f = StartProgram()
                 ' With no unit the firmware version reads 0. Messages(0) is the opening prompt,
                 ' so these replies are 1 and 2.
                 Click(f, "About7BraToolStripMenuItem_Click")
                 Click(f, "GetFirmwareVersionToolStripMenuItem_Click")
                 Assert.Contains("Software Version: 2.20.3", Messages(1))
                 Assert.Equal("Minibar FW: 0", Messages(2))
             End Sub)
    End Sub

End Class
