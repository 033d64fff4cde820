''' <summary>
''' The jobs that talk to the unit, against the stand-in that stubs/with-unit.sh starts on
''' /dev/ttyUSB7, and the frame rules they rest on.
''' </summary>
Public Class OnlineJobTests
    ''' <summary>
    ''' The unit answers on this port. /dev/ttyUSB99 is used throughout as a port with nothing on
    ''' it.
    ''' </summary>
    Const UnitPort As String = "/dev/ttyUSB7"

    ''' <summary>
    ''' Answers Yes to the opening prompt so the program searches and comes up online, and fails the
    ''' test at once if it does not.
    ''' </summary>
    Private Function OnlineProgram(Optional ByVal factory As Boolean = False) As TF
        Dim f = StartProgram(factory, DialogResult.Yes)
        Assert.Equal("ONLINE", f.TSSL_MainStatus.Text)
        Return f
    End Function

    <Fact>
    Public Sub FindUnitReadsTheUnitOrSaysNoneFound()
        OnUi(Sub()
                 Dim f = OnlineProgram()
                 ' The search records the port and hardware version 1.3, the base-pour-times
                 ' checkbox is visible, and the serial is 20 hex digits. Only the opening prompt
                 ' was messaged.
                 Assert.Equal(UnitPort, f.COMport)
                 Assert.Equal(1.3D, f.HardWareVersion)
                 Assert.True(f.ChB_BasePourTimesOnPS1.Visible)
                 Assert.Matches("^[0-9A-F]{20}$", f.TB_SerialNumber.Text)
                 Assert.Equal(1, Messages.Count)

                 ' Choosing a port with no unit behind it searches there, reports failure and
                 ' returns the window to its offline state.
                 f.CB_COMport.Items.Add("/dev/ttyUSB99")
                 f.CB_COMport.SelectedItem = "/dev/ttyUSB99"
                 Assert.Equal("No Unit Found", Messages.Last())
                 Assert.Equal("offline", f.TSSL_MainStatus.Text)
                 Assert.Equal("*NO UNIT CONNECTED*", f.TB_UnitName.Text)

                 ' TypeAtUnit OFF makes the unit stop answering. Finally turns it back on so a
                 ' failed assertion cannot leave later tests without a unit.
                 TypeAtUnit("OFF")
                 Try
                     Click(f, "BUTT_FindUnit_Click")
                 Finally
                     TypeAtUnit("ON")
                 End Try
                 Assert.Equal("No Unit Found", Messages.Last())
                 ' A failed search must not leave DisableEvents set.
                 Assert.False(f.DisableEvents)
             End Sub)
    End Sub

    <Fact>
    Public Sub ComPortListOffersTheUnitAndChoosingItConnects()
        OnUi(Sub()
                 Dim f = StartProgram()
                 ' Clicking the combo fills it with the ports found, and closing the drop-down
                 ' lets SelectedItem be set as a user would set it.
                 Click(f, "CB_COMport_Click")
                 f.CB_COMport.DroppedDown = False
                 Assert.Contains(UnitPort, f.CB_COMport.Items.Cast(Of String))
                 f.CB_COMport.SelectedItem = UnitPort
                 Assert.Equal("ONLINE", f.TSSL_MainStatus.Text)
                 Assert.Equal(UnitPort, f.COMport)
             End Sub)
    End Sub

    <Fact>
    Public Sub WriteToUnitUploadsAllAndANewRunReadsItBack()
        OnUi(Sub()
                 Dim f = StartProgram()
                 ' Offline, both menu jobs refuse with a message.
                 Click(f, "WriteToUnitToolStripMenuItem_Click")
                 Click(f, "ReadFromUnitToolStripMenuItem_Click")
                 Assert.Equal({"A unit must be connected before writing", "A unit must be connected to read data"}, Messages.Skip(1).ToArray())

                 f = OnlineProgram()
                 f.TB_UnitName.Text = "BAR ONE"
                 f.TB_POS.Text = "ALOHA 9600 N 8 1"
                 ' The items are set directly, so the upload sends the objects as they stand,
                 ' including a pour device of 16.
                 With f.Liquid(16)
                     .Initialize(16) : .Used = True : .Name = "Brandy" : .CostPerL = 31.2D : .PourDevice = 16 : .PourAmount(4) = 2.25D : .PourTime(4) = 2600 : .PLU(4) = 4016 : .Price(4) = 12.75D
                 End With
                 With f.Cocktail(48)
                     .Initialize(48) : .Used = True : .Name = "Sidecar" : .PLU(3) = 8048 : .Price(3) = 9.5D
                     .Ingredient(1).LiquidNumber = 16 : .Ingredient(1).PourAmount(3) = 1.75D : .Ingredient(1).PourTime(3) = 2100
                 End With
                 f.ButtonTable(8, 16, True) = 64
                 f.ButtonTable.ForcedPS(1, 16, True) = 253
                 Dim liq = f.Liquid(16), cock = f.Cocktail(48)
                 ' As on a machine whose ANSI code page is UTF-8; prices and times hold bytes above 127.
                 f.SerialPort1.Encoding = Text.Encoding.UTF8
                 ' One message means only the opening prompt appeared, so the upload and its
                 ' read-back checks raised nothing.
                 Click(f, "WriteToUnitToolStripMenuItem_Click")
                 Assert.Equal(1, Messages.Count)

                 ' A fresh online start reads everything back from the unit, so equality here
                 ' proves the round trip through the unit and not through memory.
                 f = OnlineProgram()
                 Assert.Equal({"BAR ONE", "ALOHA 9600 N 8 1"}, {f.TB_UnitName.Text, f.TB_POS.Text})
                 Assert.True(f.Liquid(16).IsEqualTo(liq))
                 Assert.True(f.Cocktail(48).IsEqualTo(cock))
                 Assert.Equal({64, 253}, {f.ButtonTable(8, 16, True), f.ButtonTable.ForcedPS(1, 16, True)})
                 Click(f, "ReadFromUnitToolStripMenuItem_Click")
                 Assert.Equal("Brandy", f.Liquid(16).Name)
             End Sub)
    End Sub

    <Fact>
    Public Sub EditsWhileOnlineAreUploadedAtOnce()
        OnUi(Sub()
                 Dim f = OnlineProgram()
                 ' AddNew takes the slot FindUnusedLiquid returns, and that slot's row is found by
                 ' the number in column 0.
                 Dim slot = FindUnusedLiquid()
                 Click(f, "BUTT_LIQ_AddNew_Click")
                 Dim row = f.DGV_Main_LIQ.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = slot).Index
                 SetCell(f.DGV_Main_LIQ, 1, row, "Gin" & slot)
                 SetCell(f.DGV_Main_LIQ, 3, row, "18.2")
                 f.DGV_Main_LIQ.CurrentCell = f.DGV_Main_LIQ(1, row)
                 ' Column 2, row 1 is pour size 3's time.
                 SetCell(f.DGV_Main_LIQ_PS, 2, 1, "1750")
                 SetCell(f.DGV_Items_PLU, 3, row, "77")
                 ' Each grid edit is uploaded as it is made, so reading the slot straight from the
                 ' unit shows all four values.
                 Dim onUnit = DOWNLOAD_LiquidItem(slot)
                 Assert.Equal({"Gin" & slot, "18.2", "1750", "77"}, {onUnit.Name, CStr(onUnit.CostPerL), CStr(onUnit.PourTime(3)), CStr(onUnit.PLU(1))})

                 f.MainTab.SelectedTab = f.MainTab_Cocktails
                 Dim cslot = FindUnusedCocktail()
                 Click(f, "BUTT_COCK_AddNew_Click")
                 Dim crow = f.DGV_Main_COCK.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = cslot).Index
                 SetCell(f.DGV_Main_COCK, 1, crow, "Negroni" & cslot)
                 ' Row 2 of the ingredient grid is ingredient 3.
                 SetCell(f.DGV_Ingredient_Amounts, 1, 2, "Gin" & slot)
                 Assert.Equal(slot, DOWNLOAD_CocktailItem(cslot).Ingredient(3).LiquidNumber)
                 Assert.DoesNotContain(Messages, Function(m) m.Contains("Error"))

                 ' With the port pointed at nothing, each of the four online edits below must
                 ' report a serial error and still leave DisableEvents clear.
                 f.COMport = "/dev/ttyUSB99"
                 SetCell(f.DGV_Main_COCK, 1, crow, "Sour" & cslot)
                 Assert.False(f.DisableEvents)
                 f.MainTab.SelectedTab = f.MainTab_Liquid
                 f.DGV_Main_LIQ.CurrentCell = f.DGV_Main_LIQ(1, row)
                 SetCell(f.DGV_Main_LIQ_PS, 2, 1, "1800")
                 Assert.False(f.DisableEvents)
                 SetCell(f.DGV_Items_PLU, 3, row, "78")
                 Assert.False(f.DisableEvents)
                 Click(f, "BUTT_LIQ_Remove_Click")
                 Assert.Equal(4, Messages.Where(Function(m) m.StartsWith("*Serial Error*")).Count())
                 Messages.Clear()
                 f.COMport = UnitPort
                 ' The error flag stays set after a failure and makes later uploads throw, so it
                 ' is cleared by hand along with restoring the port.
                 f.SerialError.SerError = False
                 f.MainTab.SelectedTab = f.MainTab_Cocktails
                 f.DGV_Main_COCK.CurrentCell = f.DGV_Main_COCK(1, crow)
                 Click(f, "BUTT_COCK_Remove_Click")
                 Assert.False(DOWNLOAD_CocktailItem(cslot).Used)

                 f.MainTab.SelectedTab = f.MainTab_Liquid
                 ' The checkbox is uploaded as it is toggled and, while set, locks the pour-size 3
                 ' time cell.
                 f.ChB_BasePourTimesOnPS1.Checked = True
                 Assert.True(DOWNLOAD_BasePourTimesOnPS1())
                 Assert.True(f.DGV_Main_LIQ_PS("DGV_Main_LIQ_PS3", 1).ReadOnly)
                 f.ChB_BasePourTimesOnPS1.Checked = False
                 Assert.False(DOWNLOAD_BasePourTimesOnPS1())

                 ' This removal reaches the unit and marks the slot unused there.
                 f.DGV_Main_LIQ.CurrentCell = f.DGV_Main_LIQ(1, row)
                 Click(f, "BUTT_LIQ_Remove_Click")
                 Assert.False(DOWNLOAD_LiquidItem(slot).Used)
                 Assert.DoesNotContain(Messages, Function(m) m.Contains("Error"))
             End Sub)
    End Sub

    <Fact>
    Public Sub SetPosOnlineIsUploadedAndReadBack()
        OnUi(Sub()
                 Dim f = OnlineProgram()
                 OnDialog = Sub(d)
                                ' Only the POS name is chosen, and its defaults supply 2400 N 8 1,
                                ' which Done uploads.
                                DirectCast(d, UF_Online_POS).CB_POSbox.Text = "INFOGENESIS"
                                Click(d, "BUTT_Done_Click")
                            End Sub
                 Click(f, "BUTT_SetPOS_Click")
                 Assert.Equal("INFOGENESIS 2400 N 8 1", DOWNLOAD_POS())
             End Sub)
    End Sub

    <Fact>
    Public Sub SetSerialNumberNamesTheUnitAndShowsItsSerial()
        OnUi(Sub()
                 Dim f = OnlineProgram(factory:=True)
                 ' Setting the serial number also resets the unit name and POS. The new serial
                 ' starts with 040000, then the years since 2000 as two hex digits.
                 Click(f, "SetSerialNumberToolStripMenuItem_Click")
                 Assert.Equal({"NEW UNIT", "**NONE**"}, {DOWNLOAD_UnitName(), DOWNLOAD_POS()})
                 Assert.StartsWith("040000" & (Date.Now.Year - 2000).ToString("X2"), f.TB_SerialNumber.Text)
                 Assert.Equal(DOWNLOAD_SerialNumber(), f.TB_SerialNumber.Text)

                 f.COMport = "/dev/ttyUSB99"
                 ' On a dead port two messages follow: the failing step, then the port error.
                 Click(f, "SetSerialNumberToolStripMenuItem_Click")
                 Assert.Equal("Serial Error: UPLOAD_SerialNumber", Messages(Messages.Count - 2))
                 Assert.EndsWith("Cannot Open /dev/ttyUSB99", Messages.Last())
             End Sub)
    End Sub

    <Fact>
    Public Sub ClearMemoryZeroesTheTallies()
        OnUi(Sub()
                 Dim f = OnlineProgram()
                 f.Liquid(2).Initialize(2)
                 f.Liquid(2).Used = True
                 ' Liquid 2 is uploaded so the unit tallies it, and "L 2 3" pours one shot of
                 ' liquid 2 at pour size 3.
                 DCUPLOAD_LiquidItem(f.Liquid(2))
                 TypeAtUnit("L 2 3")
                 Dim before As New objPourReport
                 DOWNLOAD_PourList(before)
                 Assert.Equal(1, before.Shots.Single(Function(s) s.Number = 2)(3))

                 ' A fresh offline start still clears the unit. The queued Yes confirms the clear,
                 ' so the two messages are the opening prompt and one more.
                 f = StartProgram()
                 Answers.Enqueue(DialogResult.Yes)
                 Click(f, "ClearMemoryToolStripMenuItem_Click")
                 Dim after As New objPourReport
                 DOWNLOAD_PourList(after)
                 Assert.Empty(after.Shots)
                 Assert.Equal(2, Messages.Count)

                 ' When the unit replies to @T with that single byte, ClearMemory returns False
                 ' after three commands were heard.
                 Using unit As New ScriptedUnit(New Dictionary(Of String, Byte()) From {{"@T", New Byte() {21}}})
                     Assert.False(ClearMemory(unit.Port))
                     Assert.Equal(3, unit.Heard.Count)
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub FirmwareVersionIsTheOneTheUnitReported()
        OnUi(Sub()
                 Dim f = OnlineProgram()
                 Click(f, "GetFirmwareVersionToolStripMenuItem_Click")
                 ' The reported version is shown with two decimals.
                 Assert.Equal("Minibar FW: 1.30", Messages.Last())
             End Sub)
    End Sub

    <Fact>
    Public Sub WriteTableUploadsTheFourTables()
        OnUi(Sub()
                 Dim f = OnlineProgram(factory:=True)
                 ' Button (8, 16) and forced entry (1, 1) are edited through the grids and rolled
                 ' entry (2, 2) is set directly. Write table uploads all four tables.
                 SetCell(f.DGV_ButtTable, 7, 15, "C12")
                 SetCell(f.DGV_ButtonTable_ForcedPS, 0, 0, "PS3")
                 f.ButtonTable(2, 2, True) = 5
                 Click(f, "BUTT_WriteTable_Click")
                 Assert.Equal(1, Messages.Count)
                 ' DOWNLOAD_ButtonTable's flags are rolled and then forced, as the rolled entry
                 ' (2, 2) shows.
                 Assert.True(DOWNLOAD_ButtonTable(False, False).IsEqualTo(f.ButtonTable, False, False))
                 Assert.True(DOWNLOAD_ButtonTable(False, True).IsEqualTo(f.ButtonTable, False, True))
                 Assert.Equal(5, DOWNLOAD_ButtonTable(True, False)(2, 2, True))

                 ' A reply of 100 zero bytes to @b is rejected and sets SerError.
                 Using unit As New ScriptedUnit(New Dictionary(Of String, Byte()) From {{"@b", New Byte(99) {}}})
                     DOWNLOAD_ButtonTable(False, False, unit.Port)
                     Assert.True(f.SerialError.SerError)
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub FramesCarryAnXorChecksum()
        ' The XOR covers the bytes from index 3 on: 0x12 Xor 0x34 Xor 0x56 is 0x70, appended as a
        ' seventh byte. The leading bytes stay out of it.
        Dim frame As Byte() = {64, 76, 3, &H12, &H34, &H56}
        Dim sent As Byte() = AddXORCheckSumtoByteArray(frame, 3)
        Assert.Equal(7, sent.Length)
        Assert.Equal(CByte(&H12 Xor &H34 Xor &H56), sent(6))
        Assert.Equal(sent(6), CreateXORCheckSum(frame, 3))
        Assert.True(CheckXORCheckSum(sent, 3))
        ' Changing one covered byte breaks the check.
        sent(4) = 0
        Assert.False(CheckXORCheckSum(sent, 3))
    End Sub

    <Fact>
    Public Sub AReadBackThatDiffersFailsTheUpload()
        OnUi(Sub()
                 Dim f = OnlineProgram()
                 ' The value read back does not match "  LEADING", so the upload throws and
                 ' records why.
                 Assert.ThrowsAny(Of Exception)(Sub() DCUPLOAD_UnitName("  LEADING"))
                 Assert.True(f.SerialError.SerError)
                 Assert.Equal("Upload Value does not equal stored value", f.SerialError.ErrorType)
                 ' While SerError is set, even a good value throws. Clearing the flag lets the
                 ' same upload through.
                 Assert.ThrowsAny(Of Exception)(Sub() DCUPLOAD_UnitName("BAR"))
                 f.SerialError.SerError = False
                 DCUPLOAD_UnitName("BAR")
                 Assert.Equal("BAR", DOWNLOAD_UnitName())
             End Sub)
    End Sub

    <Fact>
    Public Sub AnUnusedSlotIsReadBackAsUnused()
        OnUi(Sub()
                 Dim f = OnlineProgram()
                 Dim liq As New objLiquid
                 liq.Initialize(9)
                 ' An unused item uploads to its slot and reads back unused, but keeps its slot
                 ' number.
                 DCUPLOAD_LiquidItem(liq)
                 Dim back = DOWNLOAD_LiquidItem(9)
                 Assert.False(back.Used)
                 Assert.Equal(9, back.Number)
                 Dim cock As New objCocktail
                 cock.Initialize(30)
                 DCUPLOAD_CocktailItem(cock)
                 Assert.Equal(30, DOWNLOAD_CocktailItem(30).Number)
             End Sub)
    End Sub

End Class
