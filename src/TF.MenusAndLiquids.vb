' Handles the form's menus, serial-port controls and liquid grids: loading and saving setup XML
' files, finding a unit on a serial port, turning downloaded pour data into a PDF report, and
' pushing edits to a connected unit. Most edit handlers follow one pattern. They change the
' in-memory Liquid, Cocktail or ButtonTable data, upload the changed item only when Online is
' True, and on an exception show either the SerialError details or a non-serial message.
' DisableEvents is shared state that keeps grid and combo-box handlers from reacting while code
' itself writes to controls; some methods save and restore it rather than simply clearing it.
' After a data change, the dependent views (ingredient boxes, PLU, cocktail and cost/retail tabs)
' are rebuilt from the same arrays.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Styles
Imports System.IO.Ports
Imports System.IO
Imports System.IO.Path
Imports System.Globalization.CultureInfo
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Linq


Partial Public Class TF
    Inherits System.Windows.Forms.Form

    Private Sub LOAD_ButtonTable(ByVal filename As String)

        ' Rejects an empty name or a missing file before touching DisableEvents, so this early
        ' exit leaves the flag as the caller had it.
        If filename = "" OrElse My.Computer.FileSystem.FileExists(filename) = False Then
            MessageBox.Show("Empty file or file does not exist")
            Exit Sub
        End If

        ' Held True for the whole read so that controls filled by the button reader don't fire
        ' change handlers; every path below sets it back to False.
        DisableEvents = True

        If File.Exists(filename) Then
            Dim xmlfile As New XmlDocument
            If Not XML_LoadFile(xmlfile, filename) Then
                DisableEvents = False
                Exit Sub
            End If

            Dim myXML As XmlNode 'for reading single nodes

            'Check Document Version
            myXML = xmlfile.SelectSingleNode("unitsetup")
            ' Keeps only the first two dot-separated parts of the first attribute of the root
            ' element, so a version text of "1.2.3" becomes "1.2" and then the Decimal 1.2.
            Dim XmlFileVer As Decimal = myXML.Attributes(0).InnerText.Split(".")(0) & "." & myXML.Attributes(0).InnerText.Split(".")(1)

            myXML = xmlfile.SelectSingleNode("/unitsetup/unittype")
            Dim UnitType As Decimal
            Try
                ' Same two-part reduction as the version, but any failure, such as a missing
                ' unittype node or text with no dot, falls back to 0.
                UnitType = myXML.Attributes(0).InnerText.Split(".")(0) & "." & myXML.Attributes(0).InnerText.Split(".")(1)
            Catch
                UnitType = 0
            End Try


            Dim IndivNodeList As XmlNodeList

            ' Each button element under the root is handed to the single-button reader in document
            ' order.
            IndivNodeList = xmlfile.SelectNodes("/unitsetup/button")
            For Each myXML In IndivNodeList
                XML_ButtonTable_ReadButton(myXML)
            Next

        End If

        DisableEvents = False
        ' RefreshUI runs only after DisableEvents is cleared, so the rebuilt controls can raise
        ' their handlers again.
        RefreshUI()
    End Sub

    Private Sub SAVE_Setup(ByVal FileName As String)
        DisableEvents = True

        'UnitSetup
        Using writer As XmlWriter = XML_CreateNewFile(FileName)
            ' The sections are written in this order into one file: header, settings, items, then
            ' the button table. The load menu reads that same file with both LoadSetup and
            ' LOAD_ButtonTable.
            XML_UnitSetupHeader(writer)
            XML_UnitSetupWriteSettings(writer)
            XML_UnitSetupWriteItems(writer)
            XML_ButtonTable_WriteItems(writer)
            writer.Close()
        End Using
        DisableEvents = False
    End Sub

    Private Sub SAVE_ButtonTable(ByVal FileName As String)
        'ButtonTable
        Using writer As XmlWriter = XML_CreateNewFile(FileName)
            ' Writes a file holding only the button-table header and button items, without the
            ' settings and item sections that SAVE_Setup adds.
            XML_ButtonTableSetupHeader(writer)
            XML_ButtonTable_WriteItems(writer)
            writer.Close()
        End Using
        DisableEvents = False
    End Sub

    Private Sub GetReport()

        Dim goodtogo As Boolean = True
        Dim ds As New objPourReport
        'tallyclear is an option set by the user, silently done after read
        'done so operator cannot forget to clear after getting report
        Dim tallyclear As Boolean = False
        ' The user's answer is saved now but acted on only after the report PDF has been written,
        ' so tallies are never cleared before their report exists.
        If MessageBox.Show("Reset all tallies to zero after read?", "Clear Tally Request", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then tallyclear = True

        ' When no unit is online, a port search and a full read are tried first. The downloads
        ' below run either way and rely on SerialError to catch a missing unit.
        If Online = False Then
            COMport = FindUnit(Nothing)
            If Not COMport Is Nothing Then
                ReadDataFromUnit()
            End If
        End If

        Try
            ds.UnitName = DOWNLOAD_UnitName(Nothing)
            ' Each download reports failure only through the SerialError flag. Throwing here turns
            ' that flag into the catch path, which skips the remaining downloads and the report.
            If SerialError.SerError = True Then Throw New Exception
            ds.Time = DateTime.Now
            ds.SerialNumber = DOWNLOAD_SerialNumber(Nothing)
            If SerialError.SerError = True Then Throw New Exception
            DOWNLOAD_PourList(ds, Nothing)
            If SerialError.SerError = True Then Throw New Exception
        Catch ex As Exception
            MessageBox.Show("Serial Error. Check Cable")
            goodtogo = False
        End Try

        If goodtogo = True Then
            ' Builds names of the form DIR_Reports\Pour Report_<unit name>_<serial>_<time>.pdf,
            ' with the unit name and time passed through the filename-cleaning helpers first.
            Dim reportFilename As String = DIR_Reports & "\" & "Pour Report_" & RemoveIllegalCharsfromFilename(ds.UnitName) & "_" & ds.SerialNumber & "_" & MakeDateTimeFilenameAppropriate(ds.Time) & ".pdf"
            WriteReportFilefromPourReport(reportFilename, ds)

            ' Memory is cleared after the PDF is saved. Earlier serial errors always ended in the
            ' catch, so a set SerialError flag at the check below can only come from ClearMemory.
            If tallyclear = True Then ClearMemory(Nothing)
            Process.Start(reportFilename)
            If SerialError.SerError = True Then MessageBox.Show("Memory clear error. Take report again to ensure memory cleared.")
        End If

    End Sub

    Private Sub CB_COMport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_COMport.SelectedIndexChanged
        ' Ignored while code is filling the combo box, for example during CB_COMport_RELOAD or
        ' BUTT_FindUnit, and when the text is empty.
        If DisableEvents = True OrElse CB_COMport.Text = "" Then Exit Sub
        Online = False
        'Check the box if it is good
        COMport = FindUnit(CB_COMport.Text)

        If COMport Is Nothing Then
            MessageBox.Show("No Unit Found")
            RefreshUI_UnitOffline()
        Else
            ReadDataFromUnit()
        End If

    End Sub

    Private Sub CB_COMport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_COMport.Click
        ' The port list is rebuilt on every click, before the drop-down opens, so ports plugged in
        ' since the last click appear.
        CB_COMport_RELOAD()
        CB_COMport.DroppedDown = True
    End Sub

    Private Sub BUTT_FindUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTT_FindUnit.Click
        ' Events stay off so that writing the found port into CB_COMport below doesn't fire
        ' SelectedIndexChanged and start a second search.
        DisableEvents = True
        Online = False
        TSSL_MainStatus.Text = "searching..."
        ' Forces a repaint so the "searching..." status is visible while FindUnit blocks the UI
        ' thread.
        Me.Refresh()
        COMport = FindUnit(Nothing)
        CB_COMport.Text = COMport
        If COMport Is Nothing Then
            MessageBox.Show("No Unit Found")
            RefreshUI_UnitOffline()
            DisableEvents = False
        Else
            ReadDataFromUnit()
            DisableEvents = False
            ' Called by hand after DisableEvents is cleared, so the cocktail details shown match
            ' the data just read.
            DGV_Main_COCK_SelectionChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub BUTT_SetPOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTT_SetPOS.Click
        UF_Online_POS.POSinfo(TB_POS.Text)
        UF_Online_POS.ShowDialog()
        Try
            ' The POS text is sent only after the dialog closes and only when a unit is online.
            ' Offline, the value stays local until the next full write.
            If Online = True Then DCUPLOAD_POS(TB_POS.Text, Nothing)
        Catch
            If SerialError.SerError = True Then
                MessageBox.Show("*Serial Error*" + vbCrLf + "Source: " + SerialError.ErrorSource + vbCrLf + "Type: " + SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
        End Try

    End Sub

    Private Sub WriteToUnitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteToUnitToolStripMenuItem.Click
        ' Moves focus to TB_Trick so that any grid cell or text box still being edited commits its
        ' value before the data is sent.
        TB_Trick.Select()
        If Online = True Then
            Try
                TSPB_SerialProgress.Value = 0
                ' The maximum is fixed at 71. The increments below are three header uploads, then
                ' one per liquid and one per cocktail, then four button-table uploads.
                TSPB_SerialProgress.Maximum = 4 + 65 + 2
                TSSL_MainStatus.Text = "WRITING DATA"
                TSPB_SerialProgress.Visible = True
                Me.Refresh()

                'WRITING DATA TO UNIT
                DCUPLOAD_UnitName(TB_UnitName.Text, Nothing)
                TSPB_Increment_Trick()


                DCUPLOAD_BasePourTimesOnPS1(ChB_BasePourTimesOnPS1.Checked, Nothing)
                TSPB_Increment_Trick()

                DCUPLOAD_POS(TB_POS.Text, Nothing)
                TSPB_Increment_Trick()

                ' Liquids and cocktails are 1-based arrays; every slot is sent, including unused
                ' ones, so the unit's copy matches the local arrays exactly.
                For i = 1 To MAX_LIQUIDS
                    DCUPLOAD_LiquidItem(Liquid(i), Nothing)
                    TSPB_Increment_Trick()
                Next


                For i = 1 To MAX_COCKTAILS
                    DCUPLOAD_CocktailItem(Cocktail(i), Nothing)
                    TSPB_Increment_Trick()
                Next


                'buttons
                DCUPLOAD_ButtonTable(ButtonTable, False, False, Nothing)
                TSPB_Increment_Trick()
                DCUPLOAD_ButtonTable(ButtonTable, True, False, Nothing)
                TSPB_Increment_Trick()
                DCUPLOAD_ButtonTable(ButtonTable, False, True, Nothing)
                TSPB_Increment_Trick()
                DCUPLOAD_ButtonTable(ButtonTable, True, True, Nothing)
                TSPB_Increment_Trick()

                Me.Refresh()
            Catch ex As Exception
                If SerialError.SerError = True Then
                    MessageBox.Show("*Serial Error*" + vbCrLf + "Source: " + SerialError.ErrorSource + vbCrLf + "Type: " + SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                ' The flag is reset so a later operation doesn't see this error. The early exit
                ' leaves the progress bar and status text as they were at the failure.
                SerialError.SerError = False
                Exit Sub
            End Try
            ' Reached only when every upload succeeded.
            TSSL_MainStatus.Text = "ONLINE"
            TSPB_SerialProgress.Value = 0
            TSPB_SerialProgress.Visible = False
        Else
            MessageBox.Show("A unit must be connected before writing")
        End If
    End Sub

    Private Sub ReadFromUnitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadFromUnitToolStripMenuItem.Click
        If Online = False Then
            MessageBox.Show("A unit must be connected to read data")
        Else
            ReadDataFromUnit()
        End If
    End Sub

    Private Sub LoadSetupFromFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadSetupFromFileToolStripMenuItem.Click
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = GetDirectoryfromFilename(DefaultSetupFile)
        openFileDialog1.Filter = "XML file|*.xml"
        openFileDialog1.FileName = ""
        openFileDialog1.Title = "Open Setup file"

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If Not openFileDialog1.FileName = "" Then
                ' One file feeds both loaders, matching SAVE_Setup, which writes the settings,
                ' items and button table into a single file.
                LoadSetup(openFileDialog1.FileName)
                LOAD_ButtonTable(openFileDialog1.FileName)
                'Offer to write if online
                If Online = True Then
                    If MessageBox.Show("Write Setup to Unit? This will overwrite previous setup.", "Load Setup", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' A full write with Nothing arguments, the same as the menu click, so the
                        ' unit is overwritten only after the user confirms.
                        WriteToUnitToolStripMenuItem_Click(Nothing, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub SaveSetupToFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSetupToFileToolStripMenuItem.Click
        ' Moves focus away from any open editor so that pending cell edits reach the arrays before
        ' they are saved.
        TB_Trick.Select()

        Dim saveFileDialog1 As New SaveFileDialog()

        saveFileDialog1.InitialDirectory = GetDirectoryfromFilename(DefaultSetupFile)
        saveFileDialog1.Filter = "XML file|*.xml"
        saveFileDialog1.FileName = "Setup.xml"
        saveFileDialog1.Title = "Save Setup File"

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If Not saveFileDialog1.FileName = "" Then
                SAVE_Setup(saveFileDialog1.FileName)
                ' After every successful save the chosen file also overwrites DefaultSetupFile, so
                ' the default always holds the most recent setup.
                File.Copy(saveFileDialog1.FileName, DefaultSetupFile, True)
            End If
        End If
    End Sub

    Private Sub ClearMemoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearMemoryToolStripMenuItem.Click
        If MessageBox.Show("Clear all pour data from unit?", "Confirm Clear", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Exit Sub

        ' When offline, a unit is searched for before clearing; if none is found the method
        ' returns without contacting any port.
        If Online = False Then
            COMport = FindUnit(Nothing)
            If COMport Is Nothing Then
                MessageBox.Show("No unit found. Make sure unit is connected and on.")
                Exit Sub
            End If
        End If

        ClearMemory(Nothing)
        If SerialError.SerError = True Then MessageBox.Show("Serial Error. Check Cable")
    End Sub

    Private Sub TB_UnitName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_UnitName.TextChanged
        ' Any change to the unit name text clears DisableEvents, so guarded handlers run again
        ' afterwards.
        DisableEvents = False
    End Sub

    Private Sub SetSerialNumberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSerialNumberToolStripMenuItem.Click

        ' Both boxes are set with events off, then the defaults are pushed to the unit after the
        ' serial number upload.
        DisableEvents = True
        TB_UnitName.Text = "NEW UNIT"
        TB_POS.Text = "**NONE**"
        DisableEvents = False

        ' The text box shows whatever UPLOAD_SerialNumber returns. A serial error is reported, but
        ' the name and POS uploads below are still attempted.
        TB_SerialNumber.Text = UPLOAD_SerialNumber(Nothing)
        If SerialError.SerError = True Then
            MessageBox.Show("Serial Error: UPLOAD_SerialNumber")
        End If

        Try
            DCUPLOAD_UnitName(TB_UnitName.Text, Nothing)
            DCUPLOAD_POS(TB_POS.Text, Nothing)
        Catch
            If SerialError.SerError = True Then
                MessageBox.Show("*Serial Error*" + vbCrLf + "Source: " + SerialError.ErrorSource + vbCrLf + "Type: " + SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
        End Try

    End Sub

    Private Sub About7BraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About7BraToolStripMenuItem.Click
        Dim builder As String = ""
        ' Builds the about text one line at a time; SoftwareVersion supplies the version number
        ' shown.
        builder = "MiniBar Config" & vbNewLine
        builder = builder & "Software Version: " & SoftwareVersion & vbNewLine & vbNewLine
        builder = builder & "Zenrebex-Beverage Management Systems" & vbNewLine
        builder = builder & "(555) 010-0199" & vbNewLine
        builder = builder & "100 Example Road Suite A" & vbNewLine
        builder = builder & "Sampletown, ST 00000"
        MessageBox.Show(builder, "MiniBar")
    End Sub

    Private Sub InstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstructionsToolStripMenuItem.Click
        ' The path is wrapped in quotes so that spaces in DIR_Data or the file name don't split
        ' the argument.
        Process.Start("""" & DIR_Data & "\Minibar Manual.pdf" & """")
    End Sub

    Private Sub TSMI_GetReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_GetReport.Click
        GetReport()
    End Sub

    Friend Sub CB_COMport_RELOAD()
        'Load of Comports | Re-run UpdateAvailablePorts to Return back to original state
        Dim DisableEventsold As Boolean = DisableEvents
        DisableEvents = True
        Dim previousValue As String = CB_COMport.Text
        Dim portAssignments As New List(Of String)

        CB_COMport.Items.Clear()
        ' Distinct drops duplicate port names before the list is filled.
        portAssignments = SerialPort.GetPortNames.Distinct.ToList
        For Each port As String In portAssignments
            CB_COMport.Items.Add(port)
        Next
        ' If the previously chosen port is gone, the selection is left empty and the UI goes to
        ' offline.
        If portAssignments.Contains(previousValue) Then
            CB_COMport.Text = previousValue
        Else
            RefreshUI_UnitOffline()
        End If
        DisableEvents = DisableEventsold
    End Sub

    Friend Sub RefreshTab_Main_Liquid()
        Dim DisableEventsold As Boolean = DisableEvents
        DisableEvents = True

        DGV_Main_LIQ.Rows.Clear()
        For i = 1 To MAX_LIQUIDS
            Dim ThisLiq As objLiquid = Liquid(i)
            ' Only slots marked Used get a row; cell 0 holds the slot number, which the edit and
            ' remove handlers later use as the Liquid index.
            If ThisLiq.Used = False Then Continue For
            Dim newrow As New DataGridViewRow
            newrow.CreateCells(DGV_Main_LIQ)
            newrow.Cells(0).Value = ThisLiq.Number
            newrow.Cells(1).Value = ThisLiq.Name
            newrow.Cells(2).Value = ThisLiq.PourDevice
            newrow.Cells(3).Value = ThisLiq.CostPerL
            DGV_Main_LIQ.Rows.Add(newrow)
            ThisLiq = Nothing
        Next

        With DGV_Main_LIQ_PS
            ' When base pour times come from PS1, row index 1 of the PS2–PS4 columns is locked.
            ' The gray text on a gray background also hides those values.
            If ChB_BasePourTimesOnPS1.Checked Then
                .Item("DGV_Main_LIQ_PS2", 1).ReadOnly = True
                .Item("DGV_Main_LIQ_PS3", 1).ReadOnly = True
                .Item("DGV_Main_LIQ_PS4", 1).ReadOnly = True
                .Item("DGV_Main_LIQ_PS2", 1).Style.BackColor = System.Drawing.Color.DarkGray
                .Item("DGV_Main_LIQ_PS3", 1).Style.BackColor = System.Drawing.Color.DarkGray
                .Item("DGV_Main_LIQ_PS4", 1).Style.BackColor = System.Drawing.Color.DarkGray
                .Item("DGV_Main_LIQ_PS2", 1).Style.ForeColor = System.Drawing.Color.DarkGray
                .Item("DGV_Main_LIQ_PS3", 1).Style.ForeColor = System.Drawing.Color.DarkGray
                .Item("DGV_Main_LIQ_PS4", 1).Style.ForeColor = System.Drawing.Color.DarkGray
            Else
                .Item("DGV_Main_LIQ_PS2", 1).ReadOnly = False
                .Item("DGV_Main_LIQ_PS3", 1).ReadOnly = False
                .Item("DGV_Main_LIQ_PS4", 1).ReadOnly = False
                .Item("DGV_Main_LIQ_PS2", 1).Style.BackColor = System.Drawing.Color.White
                .Item("DGV_Main_LIQ_PS3", 1).Style.BackColor = System.Drawing.Color.White
                .Item("DGV_Main_LIQ_PS4", 1).Style.BackColor = System.Drawing.Color.White
                .Item("DGV_Main_LIQ_PS2", 1).Style.ForeColor = System.Drawing.Color.Black
                .Item("DGV_Main_LIQ_PS3", 1).Style.ForeColor = System.Drawing.Color.Black
                .Item("DGV_Main_LIQ_PS4", 1).Style.ForeColor = System.Drawing.Color.Black
            End If
        End With

        BUTT_LIQ_AddNew.Enabled = True
        ' FindUnusedLiquid returns -1 when every slot is in use, so the add button is disabled
        ' only while no free slot exists.
        If FindUnusedLiquid() = -1 Then BUTT_LIQ_AddNew.Enabled = False
        BUTT_LIQ_Remove.Enabled = True
        If DGV_Main_LIQ.Rows.Count = 0 Then BUTT_LIQ_Remove.Enabled = False

        ' DisableEvents is restored before the manual SelectionChanged call, so that handler runs
        ' unless the caller had events off.
        DisableEvents = DisableEventsold

        DGV_Main_LIQ_SelectionChanged(Nothing, Nothing)

    End Sub

    Private Sub BUTT_LIQ_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTT_LIQ_Remove.Click

        With DGV_Main_LIQ
            ' The ItemNum column of the current row gives the Liquid slot. For example, a row
            ' showing 5 removes Liquid(5), not the sixth row.
            Dim itemnum As Integer = .Item("DGV_Main_LIQ_ItemNum", .CurrentRow.Index).Value
            ' A temporary TopMost owner keeps the confirmation above other windows; the Using
            ' block disposes it once the dialog closes.
            Using owner As New Form With {.TopMost = True}
                If MessageBox.Show(owner, "This will remove item " & itemnum & "-" & Liquid(itemnum).Name & vbNewLine & vbNewLine & "Continue?", "Remove Liquid", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            End Using

            'DELETE AND DESELECT
            Dim conflictlist As List(Of Integer) = CocktailConflicts(itemnum)
            Try
                If conflictlist.Count > 0 Then
                    Dim message As String = "The item you are trying to remove is used in the cocktails below." & vbNewLine & "Removing this item will remove the ingredient from these cocktails." & vbNewLine & "Do you want to remove the item?"
                    For Each conf As Integer In conflictlist
                        message = message & vbNewLine & conf & "-" & Cocktail(conf).Name
                    Next
                    If MessageBox.Show(message, "Cocktail Conflict", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub

                    For Each conf As Integer In conflictlist
                        Dim cock As objCocktail = Cocktail(conf)
                        For i As Integer = 1 To MAX_INGREDIENTS
                            If cock.Ingredient(i).LiquidNumber = itemnum Then cock.Ingredient(i).LiquidNumber = 0
                        Next
                        If Online = True Then DCUPLOAD_CocktailItem(Cocktail(conf), Nothing)
                        cock = Nothing
                    Next
                End If

                ' Initialize(0) resets the slot and Number is then set back to itemnum, so the
                ' slot keeps its position for a later add.
                Liquid(itemnum).Initialize(0)
                Liquid(itemnum).Number = itemnum
                If Online = True Then DCUPLOAD_LiquidItem(Liquid(itemnum), Nothing)
            Catch
                If SerialError.SerError = True Then
                    MessageBox.Show("*Serial Error*" + vbCrLf + "Source: " + SerialError.ErrorSource + vbCrLf + "Type: " + SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                ' On an upload failure, the method returns before the views are refreshed,
                ' although the local arrays may already have been changed.
                Exit Sub
            End Try

            RebuildIngredientBoxes()
            RefreshTab_Main_Liquid()
            RefreshTab_PLU()
            RefreshTab_Cost_Retail()
        End With
    End Sub

    Private Sub BUTT_LIQ_AddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTT_LIQ_AddNew.Click

        Dim unusedliquid As Integer = FindUnusedLiquid()
        If unusedliquid = -1 Then
            Exit Sub
        End If
        ' The slot is initialized with its own number and marked Used before the tabs refresh, so
        ' it shows up as a new row in the liquid grid.
        Liquid(unusedliquid).Initialize(unusedliquid)
        Liquid(unusedliquid).Used = True
        RefreshTab_Main_Liquid()
        RefreshTab_PLU()
        RefreshTab_Cost_Retail()
        Try
            If Online = True Then UPLOAD_LiquidItem(Liquid(unusedliquid), Nothing)
        Catch
            If SerialError.SerError = True Then
                MessageBox.Show("*Serial Error*" + vbCrLf + "Source: " + SerialError.ErrorSource + vbCrLf + "Type: " + SerialError.ErrorType)
            Else
                MessageBox.Show("UPLOAD Error: Non-Serial Problem")
            End If
        End Try

    End Sub

    Private Sub DGV_Main_LIQ_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Main_LIQ.CellValueChanged
        ' The handler sets DisableEvents itself because reverting or clamping the cell below
        ' writes CurrentCell.Value, which would otherwise re-enter this handler.
        If DisableEvents = True Then Exit Sub
        DisableEvents = True


        With DGV_Main_LIQ

            Dim itemnum As Integer = .Item("DGV_Main_LIQ_ItemNum", e.RowIndex).Value
            ' The column is taken from CurrentCell, not from e.ColumnIndex, so the edited cell is
            ' assumed to be the current one.
            Select Case .Columns(.CurrentCell.ColumnIndex).Name
                Case "DGV_Main_LIQ_Name"
                    ' Blank or space-only names are reverted to OldLiquidName, which CellBeginEdit
                    ' captured, and the method returns without any upload.
                    If .CurrentCell.Value Is Nothing OrElse .CurrentCell.Value.ToString.Trim(" ") = "" Then
                        MessageBox.Show("Name cannot be blank, reverting to previous name")
                        .CurrentCell.Value = OldLiquidName
                        DisableEvents = False
                        Exit Sub
                    ElseIf FindLiquidByName(.CurrentCell.Value) > 0 Then
                        MessageBox.Show("Duplicate Name, reverting to previous name")
                        .CurrentCell.Value = OldLiquidName
                        DisableEvents = False
                        Exit Sub
                    Else
                        Liquid(itemnum).Name = .CurrentCell.Value
                    End If
                Case "DGV_Main_LIQ_PourDevice"
                    ' Values above 16 are replaced by 0; for example, entering 20 stores
                    ' PourDevice 0.
                    If .CurrentCell.Value > 16 Then
                        MessageBox.Show("Maximum Pour Device is 16. Setting to no pour device control")
                        .CurrentCell.Value = 0
                    End If
                    Liquid(itemnum).PourDevice = .CurrentCell.Value
                Case "DGV_Main_LIQ_CostPerL"
                    ' Values above 655.35 are replaced by 0, so entering 700 stores a cost of 0.
                    ' The cell is then formatted as currency with two decimals.
                    If .CurrentCell.Value > 655.35 Then
                        MessageBox.Show("Maximum Cost/Liter is 655.35")
                        .CurrentCell.Value = 0
                    End If
                    DGV_Main_LIQ.Item(3, (.CurrentCell.RowIndex)).Style.Format = "C2"
                    Liquid(itemnum).CostPerL = .CurrentCell.Value
                Case Else
            End Select
            Try
                If Online = True Then DCUPLOAD_LiquidItem(Liquid(itemnum), Nothing)
            Catch
                If SerialError.SerError = True Then
                    MessageBox.Show("*Serial Error*" + vbCrLf + "Source: " + SerialError.ErrorSource + vbCrLf + "Type: " + SerialError.ErrorType)
                Else
                    MessageBox.Show("UPLOAD Error: Non-Serial Problem")
                End If
                DisableEvents = False
                Exit Sub
            End Try

            ' The other views are rebuilt only after a successful upload, or right away when
            ' offline, so liquid names and costs show up in every tab.
            RebuildIngredientBoxes()
            RefreshTab_PLU()
            RefreshTab_Main_Cocktail()
            RefreshTab_Cost_Retail()
        End With



        DisableEvents = False
    End Sub

    Private Sub DGV_Main_LIQ_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Main_LIQ.CellValidated
        If DisableEvents = True Then Exit Sub
        DisableEvents = True
        ' Clears any error marker on the cost/retail grid, not on this grid.
        ErrorProvider1.SetError(DGV_Items_CostRetail, "")
        Try
            ' Columns 3 and up are converted to Decimal. A value that won't convert throws, and
            ' the catch leaves the cell as it is.
            If e.ColumnIndex >= 3 Then DGV_Main_LIQ.Item(e.ColumnIndex, e.RowIndex).Value = CType(DGV_Main_LIQ.Item(e.ColumnIndex, e.RowIndex).Value, Decimal)
        Catch ex As Exception
            'not decimal type, forget about it. user untouched decimal field, probably not clicked into it
        End Try
        DisableEvents = False
    End Sub

    ''' <summary>
    ''' Set at the start of each edit and used by CellValueChanged to restore a blank or duplicate
    ''' name.
    ''' </summary>
    Private OldLiquidName As String
    Private Sub DGV_Main_LIQ_NameNum_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGV_Main_LIQ.CellBeginEdit
        OldLiquidName = DGV_Main_LIQ.CurrentCell.Value
    End Sub

    Private Sub DGV_Main_LIQ_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGV_Main_LIQ.EditingControlShowing
        Dim TB As TextBox = e.Control
        With DGV_Main_LIQ
            ' The editing TextBox is reused from cell to cell, so both filters are removed first.
            ' Without this, handlers would pile up, and a column could end up with both filters or
            ' the filter of the previous column.
            RemoveHandler TB.KeyPress, AddressOf TextBox_DecimalOnly
            RemoveHandler TB.KeyPress, AddressOf TextBox_UINT16_IntegerOnly


            Select Case .Columns(.CurrentCell.ColumnIndex).Name
                Case "DGV_Main_LIQ_CostPerL"
                    ' Cost takes decimal keystrokes, the pour device takes whole numbers only, and
                    ' the name column gets no filter.
                    AddHandler TB.KeyPress, AddressOf TextBox_DecimalOnly
                Case "DGV_Main_LIQ_PourDevice"
                    AddHandler TB.KeyPress, AddressOf TextBox_UINT16_IntegerOnly
                Case Else
            End Select
        End With

    End Sub

    Private Sub DGV_Main_LIQ_PS_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGV_Main_LIQ_PS.EditingControlShowing
        'Prepare TB, Remove Existing Handlers
        Dim TB As TextBox = e.Control
        With DGV_Main_LIQ_PS
            RemoveHandler TB.KeyPress, AddressOf TextBox_DecimalOnly
            RemoveHandler TB.KeyPress, AddressOf TextBox_UINT16_IntegerOnly

            ' This grid chooses the filter by the row's header text rather than by column, because
            ' each row holds a different kind of value.
            Dim members As Object = .CurrentRow.HeaderCell.Value
            Select Case True
                ' Select Case True runs the first Case whose comparison is true. Amounts and
                ' prices accept decimals, pour times and PLUs accept whole numbers, and any other
                ' row gets no filter.
                Case members = "Pour Amount[oz]", members = "Retail Price"
                    AddHandler TB.KeyPress, AddressOf TextBox_DecimalOnly
                Case members = "Pour Time[ms]", members = "PLU"
                    AddHandler TB.KeyPress, AddressOf TextBox_UINT16_IntegerOnly
                Case Else

            End Select
        End With
    End Sub

End Class
