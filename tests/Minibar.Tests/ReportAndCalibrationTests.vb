''' <summary>
''' The pour report and the two calibrations, against the unit stand-in, and the report's rules.
''' </summary>
Public Class ReportAndCalibrationTests

    ''' <summary>Vodka (liquid 5) and a Screwdriver (cocktail 6) written to the unit.</summary>
    Private Function ProgramWithSetup() As TF
        ' Uploads the items and clears the unit's tallies, so each test starts from zero counts.
        Dim f = StartProgram(findUnit:=DialogResult.Yes)
        With f.Liquid(5)
            .Initialize(5) : .Used = True : .Name = "Vodka" : .CostPerL = 20D
            .PourAmount(1) = 1.5D : .PourTime(1) = 1200 : .Retail(1) = 5D
        End With
        With f.Cocktail(6)
            .Initialize(6) : .Used = True : .Name = "Screwdriver" : .Retail(2) = 8D
            .Ingredient(1).LiquidNumber = 5 : .Ingredient(1).PourAmount(2) = 2D : .Ingredient(1).PourTime(2) = 1600
        End With
        DCUPLOAD_UnitName("BAR")
        DCUPLOAD_LiquidItem(f.Liquid(5))
        DCUPLOAD_CocktailItem(f.Cocktail(6))
        ClearMemory()
        Return f
    End Function

    <Fact>
    Public Sub GetReportWritesThePdfThenClearsTheTallies()
        OnUi(Sub()
                 Dim f = ProgramWithSetup()
                 ' Two vodka shots at pour size 1 and one screwdriver at pour size 2.
                 TypeAtUnit("L 5 1")
                 TypeAtUnit("L 5 1")
                 TypeAtUnit("C 6 2")
                 Dim before = IO.Directory.GetFiles(f.DIR_Reports)
                 ' The queued Yes answers the prompt to clear the tallies after the report.
                 Answers.Enqueue(DialogResult.Yes)
                 Try
                     Click(f, "TSMI_GetReport_Click")
                 Catch ex As ComponentModel.Win32Exception
                     ' Mono's Process.Start hands no file to the desktop's opener.
                 End Try
                 Dim report = IO.Directory.GetFiles(f.DIR_Reports).Except(before).Single()
                 Assert.Matches("Pour Report_BAR_[0-9A-F]{20}_.*\.pdf$", report)
                 Dim text = PdfText(report)
                 Assert.Contains("SHOTS POURED", text)
                 ' A vodka shot costs 1.5 oz × 20 × 29.5735 / 1000 ≈ 0.887, so two make $1.77
                 ' against $10.00 retail. The screwdriver's 2 oz makes $1.18 against $8.00.
                 Assert.Matches("5\s+Vodka\s+2\s+0\s+0\s+0\s+\(\$1\.77\)\s+\$10\.00\s+\$8\.23", text)
                 Assert.Matches("6\s+Screwdriver\s+0\s+1\s+0\s+0\s+\(\$1\.18\)\s+\$8\.00\s+\$6\.82", text)
                 ' Vodka usage sums to 1.5 × 2 + 2 = 5.0 oz.
                 Assert.Matches("5\s+Vodka\s+5\.0\s+0\.20", text)
                 ' The bottom line adds unrounded costs, 1.774 + 1.183 ≈ 2.957, giving $2.96
                 ' rather than the $2.95 the rounded rows add to.
                 Assert.Matches("\(\$2\.96\)\s+\$18\.00\s+\$15\.04", text)
                 Dim after As New objPourReport
                 DOWNLOAD_PourList(after)
                 Assert.Empty(after.Shots.Concat(after.Cocktails))

                 ' This unit answers @n with a name and >s with eleven zero bytes. The report then
                 ' writes no file, @t is heard three times and the cable message is shown.
                 Using unit As New ScriptedUnit(New Dictionary(Of String, Byte()) From {{"@n", System.Text.Encoding.ASCII.GetBytes("BAR".PadRight(26))}, {">s", New Byte(10) {}}})
                     f.COMport = unit.Port
                     before = IO.Directory.GetFiles(f.DIR_Reports)
                     Answers.Enqueue(DialogResult.Yes)
                     Click(f, "TSMI_GetReport_Click")
                     Assert.Equal(before, IO.Directory.GetFiles(f.DIR_Reports))
                     Assert.Equal({"@n", ">s", "@t", "@t", "@t"}, unit.Heard)
                     Assert.Equal("Serial Error. Check Cable", Messages.Last())
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub CalibrateLiquidRecalculatesFromAPourAtTheUnit()
        OnUi(Sub()
                 ' Offline, calibration cannot enter calibration mode and says so.
                 Click(StartProgram(), "CalibrateLiquid_Click")
                 Assert.Equal("Serial Error, not in calibration mode", Messages.Last())

                 Dim f = ProgramWithSetup()
                 Click(f, "CalibrateLiquid_Click")
                 Dim cal = Minibar.My.MyProject.Forms.UF_CalibrationForm
                 ' The calibration form fills in when a pour is made at the unit, so the loop
                 ' pumps messages for up to five seconds until it shows the liquid.
                 TypeAtUnit("L 5 1")
                 Dim until = Date.Now.AddSeconds(5)
                 Do While cal.L_Liquid.Text <> "5-Vodka" AndAlso Date.Now < until
                     Application.DoEvents()
                 Loop
                 ' The requested pour is 1.5 oz in mL: 1.5 × 29.5735 ≈ 44.4.
                 Assert.Equal({"5-Vodka", "1200", "44.4"}, {cal.L_Liquid.Text, CStr(cal.NUD_PourTime.Value), cal.TB_RequestedPour.Text})
                 ' The new time scales by requested over actual: 1200 × 44.4 / 37 = 1440, which is
                 ' kept locally and uploaded.
                 cal.NUD_ActPour.Value = 37
                 Click(cal, "CalcButt_Click")
                 Assert.Equal(1440, f.Liquid(5).PourTime(1))
                 Assert.Equal(1440, DOWNLOAD_LiquidItem(5).PourTime(1))
                 ' 1200 × 44.4 / 0.5 is 106560, beyond 65535, so the time is capped there.
                 cal.NUD_ActPour.Value = 0.5D
                 Click(cal, "CalcButt_Click")
                 Assert.Equal(65535, f.Liquid(5).PourTime(1))
                 Click(cal, "DoneButt_Click")
                 ' After Done, this pour is tallied and the calibration pour was not, so exactly
                 ' one shot counts.
                 TypeAtUnit("L 5 1")
                 Dim counted As New objPourReport
                 DOWNLOAD_PourList(counted)
                 Assert.Equal(1, counted.Shots.Single()(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub CalibrateCocktailPoursAnIngredientAndUploadsItsNewTime()
        OnUi(Sub()
                 Dim f = ProgramWithSetup()
                 ' Results are captured inside the dialog handler and asserted once it closes.
                 Dim requested As String = Nothing, emptyPoured As Boolean = True, zeroRecalc As Exception = Nothing
                 OnDialog = Sub(d)
                                Dim cc = DirectCast(d, UF_CocktailCalibrationForm)
                                cc.CB_ActiveCocktail.SelectedItem = "Screwdriver"
                                cc.CB_ActivePS.Text = "2"
                                ' Clicking column 6 on row 1, an empty ingredient, must not show
                                ' the recalc button. Row 0 is the vodka.
                                Invoke(cc, "DGV_CocktailCalibration_CellContentClick", cc.DGV_CocktailCalibration, New DataGridViewCellEventArgs(6, 1))
                                emptyPoured = cc.BUTT_ReCalc_Cocktail.Visible
                                Invoke(cc, "DGV_CocktailCalibration_CellContentClick", cc.DGV_CocktailCalibration, New DataGridViewCellEventArgs(6, 0))
                                requested = cc.TB_RequestedPour_Cocktail.Text
                                ' An actual pour of 0 must not throw.
                                cc.NUD_ActPour_Cocktail.Value = 0
                                zeroRecalc = Record.Exception(Sub() Click(cc, "BUTT_ReCalc_Cocktail_Click"))
                                ' 50 mL against a requested 2 × 29.5735 ≈ 59.1 gives 1600 × 59.1 /
                                ' 50 = 1891.2, stored as 1891.
                                cc.NUD_ActPour_Cocktail.Value = 50
                                Click(cc, "BUTT_ReCalc_Cocktail_Click")
                                ' Editing column 2 sets the pour size 1 time, which is also
                                ' uploaded.
                                SetCell(cc.DGV_CocktailCalibration, 2, 0, "1300")
                                cc.Close()
                            End Sub
                 Click(f, "BUTT_Calibrate_Cocktail_Click")
                 Assert.False(emptyPoured)
                 Assert.Null(zeroRecalc)
                 Assert.Equal("59.1", requested)
                 Dim onUnit = DOWNLOAD_CocktailItem(6).Ingredient(1)
                 Assert.Equal({1891, 1300}, {onUnit.PourTime(2), onUnit.PourTime(1)})
             End Sub)
    End Sub

    <Fact>
    Public Sub ReportLeavesOutEmptySectionsAndGathersEachLiquid()
        OnUi(Sub()
                 ' The report is built by hand offline. Only the liquid names and cocktail 3's
                 ' recipe come from the program.
                 Dim f = StartProgram()
                 f.Liquid(1).Name = "Rum"
                 f.Liquid(2).Name = "Cola"
                 With f.Cocktail(3)
                     .Ingredient(1).LiquidNumber = 1 : .Ingredient(1).PourAmount(1) = 1.5D : .Ingredient(1).PourAmount(4) = 3D
                     .Ingredient(5).LiquidNumber = 2 : .Ingredient(5).PourAmount(1) = 4D
                 End With
                 ' Two drinks at pour size 1 and one at size 4.
                 Dim drink As New objPourCount With {.Number = 3, .Name = "Cuba Libre", .Type = TF.TYPE_COCKTAIL, .TotalCost = 2.5D, .TotalRetail = 14D}
                 drink(1) = 2
                 drink(4) = 1
                 Dim pr As New objPourReport With {.UnitName = "U", .SerialNumber = "S"}
                 pr.Cocktails.Add(drink)
                 Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "minibar-report.pdf")
                 WriteReportFilefromPourReport(file, pr)
                 Dim text = PdfText(file)
                 ' No shots were added, so the shots section is left out.
                 Assert.DoesNotContain("SHOTS POURED", text)
                 Assert.Matches("3\s+Cuba Libre\s+2\s+0\s+0\s+1\s+\(\$2\.50\)\s+\$14\.00\s+\$11\.50", text)
                 ' Rum is 1.5 × 2 + 3 = 6 oz and cola is 4 × 2 = 8 oz. The total shows 0.55 rather
                 ' than the 0.56 the rounded rows add to, so it is not a sum of those rows.
                 Assert.Matches("1\s+Rum\s+6\.0\s+0\.24\s+2\s+Cola\s+8\.0\s+0\.32\s+TOTALS\s+14\.0\s+0\.55", text)
                 Assert.Matches("BOTTOM LINE\s+Cost\s+Retail\s+Profit\s+\(\$2\.50\)\s+\$14\.00\s+\$11\.50", text)
             End Sub)
    End Sub

    Private Function PdfText(ByVal file As String) As String
        ' -layout keeps each table row on one line for the regex checks, and "-" sends the text to
        ' standard output. Backslashes become slashes because the program builds its folder paths
        ' with "\".
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & file.Replace("\", "/") & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

End Class
