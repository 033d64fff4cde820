' Sets up the main configuration form on startup, reads a full configuration from a connected unit
' over the serial port, and loads a saved setup from an XML file. TF_Load builds the grid rows and
' factory-only features, then runs Initialize, RefreshUI and RefreshUI_UnitOffline.
' ReadDataFromUnit and LoadSetup both call Initialize first, so Liquid, Cocktail and ButtonTable
' hold defaults until they are overwritten. Both then run RebuildIngredientBoxes and RefreshUI.
' The shared DisableEvents flag is raised while controls are set from code and is restored
' afterwards.
Imports MigraDoc
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables

Imports System.IO
Imports System.IO.Ports
Imports System.Xml

Partial Public Class TF
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' DisableEvents stays True through all grid, tab and data setup and is cleared only after
	''' Show, just before the user is asked whether to search for a unit.
	''' </summary>
	Private Sub TF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Text = "Minibar Config " & SoftwareVersion

		DisableEvents = True
		'set alignment on the columns
		DGV_Ingredient_Amounts.Columns.Item(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
		DGV_Ingredient_Time.Columns.Item(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
		'setup main liuid tab rows
		DGV_Main_LIQ_PS.Rows.Clear()
		' The grid gets four fixed rows whose order matters: row 0 is formatted to one decimal,
		' for example 1.25 shows as "1.3", and row 3 is formatted as currency.
		For i As Integer = 1 To 4
			Dim row = New DataGridViewRow
			row.CreateCells(Me.DGV_Main_LIQ_PS)
			Me.DGV_Main_LIQ_PS.Rows.Add(row)
		Next
		DGV_Main_LIQ_PS.Rows(0).HeaderCell.Value = "Pour Amount[oz]"
		DGV_Main_LIQ_PS.Rows(1).HeaderCell.Value = "Pour Time[ms]"
		DGV_Main_LIQ_PS.Rows(2).HeaderCell.Value = "PLU"
		DGV_Main_LIQ_PS.Rows(3).HeaderCell.Value = "Retail Price"
		For ColumnIndex = 0 To DGV_Main_LIQ_PS.Columns.Count - 1
			DGV_Main_LIQ_PS(ColumnIndex, 0).Style.Format = "0.0"
			DGV_Main_LIQ_PS(ColumnIndex, 3).Style.Format = "C2"
		Next

		' Without factory.ini the button table tab is removed entirely. With it, the button table
		' directory is created.
		If File.Exists(DIR_Data & "\factory.ini") = False Then
			Me.MainTab.TabPages.Remove(Me.MainTab_ButtonTable)
		Else
			My.Computer.FileSystem.CreateDirectory(DIR_ButtonTable)
		End If

		'rebuid ingredient_col1_box 
		IngredientComboBox = Me.DGV_Ingredient_Amounts.Columns("DGV_Ingredient_Amounts_Name")

		'setup the top
		Initialize()
		RefreshUI()
		RefreshUI_UnitOffline()

		'on startup, be sure dirs exist.
		My.Computer.FileSystem.CreateDirectory(DIR_Setup)
		My.Computer.FileSystem.CreateDirectory(DIR_Reports)

		'copy the manual
		Try
			' The manual is written from the embedded resource only when it is not already on
			' disk. Any write failure is silently ignored.
			If File.Exists(DIR_Data & "\Minibar Manual.pdf") = False Then File.WriteAllBytes(DIR_Data & "\Minibar Manual.pdf", My.Resources.Minibar_Manual)
		Catch
		End Try

		Show()
		DisableEvents = False
		' BUTT_FindUnit_Click is called directly with Nothing for sender and e.
		If MessageBox.Show("Look for MiniBar Unit?", "Find Unit", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
			BUTT_FindUnit_Click(Nothing, Nothing)
		End If

	End Sub

	''' <summary>
	''' The net change is +1. The bar briefly passes the target value and steps back before settling
	''' on it.
	''' </summary>
	Private Sub TSPB_Increment_Trick()
		TSPB_SerialProgress.Value += 1
		TSPB_SerialProgress.Value -= 1
		TSPB_SerialProgress.Value += 1
	End Sub

	Private Sub Initialize()
		SerialPort1.Encoding = System.Text.Encoding.Default

		'factory running variable
		If File.Exists(DIR_Data & "\factory.ini") = True Then
			FactoryRunning = True
			Me.SetSerialNumberToolStripMenuItem.Visible = True
		Else
			Me.SetSerialNumberToolStripMenuItem.Visible = False
		End If

		'create a functional set of liquid objects
		Liquid.Clear()
		' Indexes 0 through MAX_LIQUIDS are created, so the list holds MAX_LIQUIDS + 1 entries.
		' The download and combo-box loops start at 1, so entry 0 only ever holds its initialized
		' state.
		For i = 0 To MAX_LIQUIDS
			Dim NewLiq = New objLiquid
			NewLiq.Initialize(i)
			Liquid.Add(NewLiq)
		Next

		'create a functional set of cocktails objects
		Cocktail.Clear()
		For i = 0 To MAX_COCKTAILS
			Dim NewCock = New objCocktail
			NewCock.Initialize(i)
			Cocktail.Add(NewCock)
		Next

		'create a functional set of buttons 
		For a = 1 To 8
			For b = 1 To 16
				' Every one of the 8 by 16 slots gets 255, in both the True and False tables and
				' in both ForcedPS tables.
				ButtonTable(a, b, False) = 255
				ButtonTable(a, b, True) = 255
				ButtonTable.ForcedPS(a, b, False) = 255
				ButtonTable.ForcedPS(a, b, True) = 255
			Next
		Next

		'reset progress bar
		TSPB_SerialProgress.Value = 0

		RebuildIngredientBoxes()

		CB_COMport_RELOAD()

	End Sub

	''' <summary>
	''' On hardware below 1.3 the checkbox is unchecked with events suppressed, so no handler reacts
	''' to the change, and then hidden.
	''' </summary>
	Friend Sub RefreshUI()
		Dim saveDisableEvents = DisableEvents

		If HardWareVersion >= 1.3 Then
			Me.ChB_BasePourTimesOnPS1.Visible = True
		Else
			DisableEvents = True
			Me.ChB_BasePourTimesOnPS1.Checked = False
			Me.ChB_BasePourTimesOnPS1.Visible = False
			DisableEvents = saveDisableEvents
		End If

		
		' An exception in any tab refresh skips the remaining refreshes after it and is swallowed
		' without notice.
		Try
			RefreshTab_Main_Liquid()
			RefreshTab_Main_Cocktail()
			RefreshTab_PLU()
			RefreshTab_Cost_Retail()
			RefreshTab_ButtonTable()
		Catch ex As Exception
		End Try
	End Sub

	Private Sub RefreshUI_UnitOffline()
		TB_UnitName.Text = "*NO UNIT CONNECTED*"
		TB_SerialNumber.Text = "N/A"
		TB_POS.Text = "**NONE**"
		TSSL_MainStatus.Text = "offline"
		TSPB_SerialProgress.Visible = False
		CB_COMport.SelectedIndex = -1
	End Sub

	''' <summary>
	''' Every ingredient row name is reset to "**NONE**" before the list is rebuilt. Only liquids
	''' marked Used are added, in index order from 1.
	''' </summary>
	Friend Sub RebuildIngredientBoxes()
		Dim saveDisableEvents = DisableEvents
		DisableEvents = True
		IngredientComboBox.Items.Clear()
		IngredientComboBox.Items.Add("**NONE**")
		If DGV_Ingredient_Amounts.RowCount > 0 Then
			For r = 0 To DGV_Ingredient_Amounts.RowCount - 1
				DGV_Ingredient_Amounts.Item("DGV_Ingredient_Amounts_Name", r).Value = "**NONE**"
			Next
		End If
		For i = 1 To MAX_LIQUIDS
			If Liquid.Item(i).Used = True Then
				IngredientComboBox.Items.Add(Liquid.Item(i).Name)
			End If
		Next
		' The cocktail selection handler is re-run with Nothing arguments so it works against the
		' rebuilt list.
		DGV_Main_COCK_SelectionChanged(Nothing, Nothing)
		Refresh()
		DisableEvents = saveDisableEvents
	End Sub

	Private Sub ReadDataFromUnit()
		Try
			Initialize()
			' Each successful read makes 8 + MAX_LIQUIDS + MAX_COCKTAILS calls to
			' TSPB_Increment_Trick against this Maximum of 72.
			TSPB_SerialProgress.Maximum = 72
			'get the delegated serial number
			TSSL_MainStatus.Text = "READING DATA"
			Refresh()
			TSPB_SerialProgress.Visible = True
			SerialError.SerError = False

			'start an ONLINE transaction logger. some input will fire commands if not online
			Online = True	'turned back off on failure
			' Every download is followed by a SerError check. The first failure throws into the
			' Catch block, leaving any items not yet read at their Initialize defaults.
			TB_UnitName.Text = DOWNLOAD_UnitName(Nothing)
			If SerialError.SerError = True Then Throw New Exception
			'When a serial command is executed, the value will go up twice, then back down 1. 
			'this is a trick to get around the delay of the RichTextBox drawing
			TSPB_Increment_Trick()

			TB_SerialNumber.Text = DOWNLOAD_SerialNumber(Nothing)
			If SerialError.SerError = True Then Throw New Exception
			TSPB_Increment_Trick()

			ChB_BasePourTimesOnPS1.Checked = DOWNLOAD_BasePourTimesOnPS1(Nothing)
			If SerialError.SerError = True Then Throw New Exception
			TSPB_Increment_Trick()

			TB_POS.Text = DOWNLOAD_POS()
			If SerialError.SerError = True Then Throw New Exception
			TSPB_Increment_Trick()

			
			'download liquids
			Dim NewButtonTable As objButtonTable

			For x = 1 To MAX_LIQUIDS
				Liquid.Item(x) = DOWNLOAD_LiquidItem(x, Nothing)
				If SerialError.SerError = True Then Throw New Exception()
				TSPB_Increment_Trick()
			Next

			For x = 1 To MAX_COCKTAILS
				Cocktail.Item(x) = DOWNLOAD_CocktailItem(x, Nothing)
				If SerialError.SerError = True Then Throw New Exception()
				TSPB_Increment_Trick()
			Next
			'download button table for POS1
			NewButtonTable = DOWNLOAD_ButtonTable(False, False, Nothing)
			If SerialError.SerError = True Then Throw New Exception()
			TSPB_Increment_Trick()

			For i = 1 To 8
				For ii = 1 To 16
					ButtonTable(i, ii, False) = NewButtonTable(i, ii, False)
				Next
			Next

			'download button table for POS2
			NewButtonTable = DOWNLOAD_ButtonTable(True, False, Nothing)
			If SerialError.SerError = True Then Throw New Exception()
			TSPB_Increment_Trick()

			For i = 1 To 8
				For ii = 1 To 16
					ButtonTable(i, ii, True) = NewButtonTable(i, ii, True)
				Next
			Next

			'download FORCEDPS table for POS1
			NewButtonTable = DOWNLOAD_ButtonTable(False, True, Nothing)
			If SerialError.SerError = True Then Throw New Exception()
			TSPB_Increment_Trick()

			For i = 1 To 8
				For ii = 1 To 16
					ButtonTable.ForcedPS(i, ii, False) = NewButtonTable.ForcedPS(i, ii, False)
				Next
			Next
			'download FORCEDPS table for POS2
			NewButtonTable = DOWNLOAD_ButtonTable(True, True, Nothing)
			If SerialError.SerError = True Then Throw New Exception()
			TSPB_Increment_Trick()
			For i = 1 To 8
				For ii = 1 To 16
					ButtonTable.ForcedPS(i, ii, True) = NewButtonTable.ForcedPS(i, ii, True)
				Next
			Next

			RebuildIngredientBoxes()

			RefreshUI()
			Refresh()

		Catch ex As Exception
			MessageBox.Show("An error occured during the read. Values may be innacurate")
		End Try
		' The status is set to "ONLINE" and the bar is hidden whether or not the read failed.
		TSSL_MainStatus.Text = "ONLINE"
		TSPB_SerialProgress.Value = 0
		TSPB_SerialProgress.Visible = False
	End Sub

	Private Sub LoadSetup(ByVal filename As String)

		If filename = "" OrElse My.Computer.FileSystem.FileExists(filename) = False Then
			MessageBox.Show("Empty file or file does not exist")
			Exit Sub
		End If

		DisableEvents = True


		If File.Exists(filename) = True Then
			'get a single node document
			Dim xmlDoc = New XmlDocument
			' Setting XmlResolver to Nothing stops external resources referenced by the file from
			' being resolved.
			xmlDoc.XmlResolver = Nothing
			' The current data is cleared only once the file has been read.
			If Not XML_LoadFile(xmlDoc, filename) Then
				DisableEvents = False
				Exit Sub
			End If
			Initialize()
			Dim xmlNode = xmlDoc.SelectSingleNode("unitsetup")

			'get pertinant unit info and make sure it's able to load
			Dim unitsetup_SWversion As Decimal = xmlNode.Attributes(0).InnerText.Split(".")(0) & "." & xmlNode.Attributes(0).InnerText.Split(".")(1)
			xmlNode = xmlDoc.SelectSingleNode("/unitsetup/unittype")
			Dim unitsetup_HWversion As Decimal
			Try 'fails for some unit setups
				unitsetup_HWversion = xmlNode.Attributes(0).InnerText.Split(".")(0) & "." & xmlNode.Attributes(0).InnerText.Split(".")(1)
			Catch
				' Assigning Nothing to a Decimal stores 0.
				unitsetup_HWversion = Nothing

			End Try

			'modern versions
			xmlNode = xmlDoc.SelectSingleNode("/unitsetup/settings/basepourtimeonps1")
			' The file's value is used only on hardware 1.3 or later and only when the node
			' exists. InnerText such as "True" is converted to Boolean.
			If HardWareVersion >= 1.3 AndAlso (Not xmlNode Is Nothing) Then
				ChB_BasePourTimesOnPS1.Checked = xmlNode.InnerText
			Else
				ChB_BasePourTimesOnPS1.Checked = False
			End If


			'Liquid Setup
			Dim xmlNodeList = xmlDoc.SelectNodes("/unitsetup/item")
			' Each item node is passed to XML_UnitSetupReadItem in document order.
			For Each xmlNode In xmlNodeList
				XML_UnitSetupReadItem(xmlNode)
			Next
		End If
		'done
		RebuildIngredientBoxes()
		' DisableEvents is cleared here before RefreshUI.
		DisableEvents = False
		RefreshUI()

	End Sub

End Class
