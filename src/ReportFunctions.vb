''' <summary>
''' Turns a pour report into a PDF. The main function builds each report section as a list of
''' tab-separated strings, then hands the lists to an objPDF in a fixed order and saves the file to
''' the given path. Shot rows and cocktail rows share the same nine-column layout, and while
''' building them the function adds up objPourCount totals that feed each section's TOTALS row and
''' the closing bottom-line row. The inventory section sums poured volume on its own. All text is
''' assembled before the PDF object is created, so the section order on the page comes only from the
''' order of the Add calls near the end.
''' </summary>
Module ReportFunctions

    ''' <summary>
    ''' YES and NO are used in place of True and False for the row flags and the return value.
    ''' </summary>
    Const YES As Boolean = True
    Const NO As Boolean = False

    ''' <summary>
    ''' Builds five string sections, writes them to a new PDF at filename and returns YES after
    ''' SaveDocument. Cells in each row are joined with vbTab so AddTabDelimitedTable receives one
    ''' string per row. The function is declared without As, so its result is an Object holding
    ''' True.
    ''' </summary>
    Friend Function WriteReportFilefromPourReport(ByVal filename As String, ByVal PourReport As objPourReport)
        Dim TransactionReportStrings As New List(Of String)
        Dim IngredientsPouredStrings As New List(Of String)
        Dim CocktailsPouredStrings As New List(Of String)
        Dim InventoryReportStrings As New List(Of String)
        Dim BottomLineStrings As New List(Of String)
        ' Running totals for the shot table: Item(1) to Item(4) hold summed pour counts, and
        ' TotalCost and TotalRetail hold summed money. TotalProfit is read from this same object
        ' when the TOTALS row is written.
        Dim TotalShots As New objPourCount
        Dim TotalCocktails As New objPourCount
        Dim TotalInventoryUsage As New objPourCount
        ' Formats currency with two decimals in the current culture, so 4.5 prints as $4.50 under
        ' en-US.
        Dim formatstring As String = "{0:C2}"

        Dim outstring As String

        ' Replaces Shots with a new list ordered by Name before any row is built, so the shot
        ' table is alphabetical. Cocktails and inventory keep their incoming order.
        PourReport.Shots = (From x In PourReport.Shots Order By x.Name).ToList ' put in alphabetical order
        TransactionReportStrings.Add("Pour Report for Zenrebex Units")
        ' Date.Now is the moment the file is written, converted to text with the default date
        ' format.
        TransactionReportStrings.Add("Data Read:" & vbTab & Date.Now)
        TransactionReportStrings.Add("")
        TransactionReportStrings.Add("Unit Reporting: " & PourReport.UnitName & " SN#" & PourReport.SerialNumber)
        TransactionReportStrings.Add("")

        IngredientsPouredStrings.Add("SHOTS POURED")
        IngredientsPouredStrings.Add("#" & vbTab &
                                     "Liquid" & vbTab &
                                     "PS1" & vbTab &
                                     "PS2" & vbTab &
                                     "PS3" & vbTab &
                                     "PS4" & vbTab &
                                     "Cost" & vbTab &
                                     "Retail" & vbTab &
                                     "Profit")
        ' On an empty list LongCount gives 0 To -1, so the body never runs and only the header and
        ' TOTALS rows remain.
        For i As Integer = 0 To PourReport.Shots.LongCount - 1 ' go though all of the shots to add them to the strings
            With PourReport.Shots.Item(i)
                ' A row is written only when at least one of Item(1) to Item(4) is positive.
                ' Counts 0,0,0,0 skip the row, while 0,2,0,0 print it, and the search stops at the
                ' first positive slot.
                Dim foundnonzero As Boolean = NO
                For k = 1 To 4
                    If .Item(k) > 0 Then
                        foundnonzero = YES
                        Exit For
                    End If
                Next
                If foundnonzero = YES Then
                    ' A Number of 0 is printed as M in the # column instead of a digit.
                    If .Number = 0 Then
                        outstring = "M" & vbTab
                    Else
                        outstring = .Number & vbTab
                    End If
                    outstring = outstring & .Name & vbTab
                    outstring = outstring & .Item(1) & vbTab &
                                            .Item(2) & vbTab &
                                            .Item(3) & vbTab &
                                            .Item(4) & vbTab
                    ' Cost is negated for display, so a TotalCost of 3.2 appears as a negative
                    ' amount such as -$3.20 or ($3.20), depending on culture.
                    outstring = outstring & String.Format(formatstring, -.TotalCost) & vbTab ' write the cost
                    outstring = outstring & String.Format(formatstring, .TotalRetail) & vbTab
                    outstring = outstring & String.Format(formatstring, .TotalProfit) 'always the last item so no tab here
                    IngredientsPouredStrings.Add(outstring)

                    ' Only printed rows add to the PS column totals.
                    For k = 1 To 4 ' summing column totals
                        TotalShots.Item(k) += .Item(k)
                    Next

                End If
                ' Cost and retail are added outside the nonzero check, so every shot, printed or
                ' not, counts toward the money totals and the bottom line.
                TotalShots.TotalCost += .TotalCost
                TotalShots.TotalRetail += .TotalRetail
            End With
        Next

        With TotalShots 'writing the subtotals
            ' The TOTALS row leaves the # cell empty and puts its label in the name column, so it
            ' keeps the same nine cells as the data rows.
            outstring = "" & vbTab & "TOTALS" & vbTab
            outstring = outstring & .Item(1) & vbTab &
                                    .Item(2) & vbTab &
                                    .Item(3) & vbTab &
                                    .Item(4) & vbTab
            outstring = outstring & String.Format(formatstring, -.TotalCost) & vbTab ' write the cost
            outstring = outstring & String.Format(formatstring, .TotalRetail) & vbTab
            outstring = outstring & String.Format(formatstring, .TotalProfit) ' formatting the profit
            IngredientsPouredStrings.Add(outstring)
        End With


        CocktailsPouredStrings.Add("COCKTAILS POURED")
        CocktailsPouredStrings.Add("#" & vbTab &
                                     "Name" & vbTab &
                                     "PS1" & vbTab &
                                     "PS2" & vbTab &
                                     "PS3" & vbTab &
                                     "PS4" & vbTab &
                                     "Cost" & vbTab &
                                     "Retail" & vbTab &
                                     "Profit")
        ' Same filtering, formatting and totaling as the shot loop, accumulated into
        ' TotalCocktails instead.
        For i As Integer = 0 To PourReport.Cocktails.LongCount - 1
            With PourReport.Cocktails.Item(i)
                Dim foundnonzero As Boolean = NO
                For k = 1 To 4
                    If .Item(k) > 0 Then
                        foundnonzero = YES
                        Exit For
                    End If
                Next
                If foundnonzero = YES Then
                    If .Number = 0 Then
                        outstring = "M" & vbTab
                    Else
                        outstring = .Number & vbTab
                    End If
                    outstring = outstring & .Name & vbTab
                    outstring = outstring & .Item(1) & vbTab &
                                            .Item(2) & vbTab &
                                            .Item(3) & vbTab &
                                            .Item(4) & vbTab
                    outstring = outstring & String.Format(formatstring, -.TotalCost) & vbTab ' write the cost
                    outstring = outstring & String.Format(formatstring, .TotalRetail) & vbTab
                    outstring = outstring & String.Format(formatstring, .TotalProfit) ' formatting the profit
                    CocktailsPouredStrings.Add(outstring)

                    For k = 1 To 4 ' summing column totals
                        TotalCocktails.Item(k) += .Item(k)
                    Next
                End If
                TotalCocktails.TotalCost += .TotalCost
                TotalCocktails.TotalRetail += .TotalRetail
            End With
        Next

        With TotalCocktails
            outstring = "" & vbTab & "TOTALS" & vbTab

            outstring = outstring & .Item(1) & vbTab &
                                    .Item(2) & vbTab &
                                    .Item(3) & vbTab &
                                    .Item(4) & vbTab
            outstring = outstring & String.Format(formatstring, -.TotalCost) & vbTab ' write the cost
            outstring = outstring & String.Format(formatstring, .TotalRetail) & vbTab
            outstring = outstring & String.Format(formatstring, .TotalProfit)
            CocktailsPouredStrings.Add(outstring)
        End With

        Dim inv = PourReport.InventoryReport
        InventoryReportStrings.Add("INVENTORY REPORT")
        InventoryReportStrings.Add("#" & vbTab &
                                   "Liquid" & vbTab &
                                    "Volume Poured [oz]" & vbTab &
                                   "Bottles Used [750ml]")
        ' Every inventory entry is printed, with no nonzero filter, and its Amount_Actual is added
        ' to the total.
        For Each i In inv
            With i
                TotalInventoryUsage.Amount_Actual += i.Amount_Actual
                If .Number = 0 Then
                    outstring = "M" & vbTab
                Else
                    outstring = .Number & vbTab
                End If
                outstring = outstring & .Name & vbTab
                ' Prints ounces to one decimal, so 12.34 prints as 12.3. The next cell multiplies
                ' the same amount by TF.mlPerOz and divides by 750 for the bottles column, shown
                ' to two decimals.
                outstring = outstring & Format(.Amount_Actual, "0.0") & vbTab
                outstring = outstring & Format(.Amount_Actual * TF.mlPerOz / 750, "0.00") 'formatting
                InventoryReportStrings.Add(outstring)
            End With
        Next
        With TotalInventoryUsage
            outstring = "" & vbTab & "TOTALS" & vbTab
            outstring = outstring & Format(.Amount_Actual, "0.0") & vbTab
            ' The total's bottle figure is scaled by the literal 29.5735 and divided by 750. For
            ' example, 25.4 gives 25.4 × 29.5735 / 750 ≈ 1.0016, printed as 1.00.
            outstring = outstring & Format((.Amount_Actual * 29.5735 / 750), "0.00")
            InventoryReportStrings.Add(outstring)
        End With

        BottomLineStrings.Add("BOTTOM LINE")
        BottomLineStrings.Add("Cost" & vbTab &
                              "Retail" & vbTab &
                              "Profit")
        ' The bottom line merges both sections. Cost is the negated sum of the shot and cocktail
        ' TotalCost values, while retail and profit are plain sums. Costs of 10 and 5 print as a
        ' negative 15.
        outstring = String.Format(formatstring, -TotalShots.TotalCost - TotalCocktails.TotalCost) & vbTab ' write the cost
        outstring = outstring & String.Format(formatstring, TotalShots.TotalRetail + TotalCocktails.TotalRetail) & vbTab
        outstring = outstring & String.Format(formatstring, TotalShots.TotalProfit + TotalCocktails.TotalProfit)
        BottomLineStrings.Add(outstring)


        ' The PDF is created only after every string list is complete, and the sections are added
        ' below in page order.
        Dim PDF As New objPDF


        For Each i In TransactionReportStrings
            PDF.AddLine(i)
        Next

        ' A section is added only when its source list is not empty. If shots exist but every row
        ' is all zeros, the table still shows its header and a TOTALS row. The nine widths match
        ' the nine tab-separated cells in each row.
        If PourReport.Shots.Count > 0 Then
            PDF.AddTabDelimitedTable(IngredientsPouredStrings, {"0.8cm",
                                                                "5.7cm",
                                                                "1.25cm",
                                                                "1.25cm",
                                                                "1.25cm",
                                                                "1.25cm",
                                                                "2cm",
                                                                "2cm",
                                                                "2cm"}, True, True)
            PDF.AddLine("")
        End If


        If PourReport.Cocktails.Count > 0 Then
            PDF.AddTabDelimitedTable(CocktailsPouredStrings, {"0.8cm",
                                                                "5.7cm",
                                                                "1.25cm",
                                                                "1.25cm",
                                                                "1.25cm",
                                                                "1.25cm",
                                                                "2cm",
                                                                "2cm",
                                                                "2cm"}, True, True)
            PDF.AddLine("")
        End If

        ' Whether the inventory table appears depends on shots or cocktails existing, not on
        ' whether the inventory list has entries.
        If PourReport.Shots.Count > 0 OrElse PourReport.Cocktails.Count > 0 Then
            PDF.AddTabDelimitedTable(InventoryReportStrings, {"0.8cm",
                                                                "5.7cm",
                                                                "2cm",
                                                                "2cm"}, True, True)
            PDF.AddLine("")
        End If


        ' The bottom line is always added. When both sections are empty, its figures come from the
        ' newly created total objects.
        PDF.AddTabDelimitedTable(BottomLineStrings, {"2.65cm",
                                              "2.65cm",
                                              "2.65cm"}, True, True)

        ' YES is returned after SaveDocument, and this function has no path that returns NO.
        PDF.SaveDocument(filename)
        Return YES
    End Function

    Friend Function WriteolReportFilefromPourReport(ByVal filename As String, ByVal PourReport As objPourReport)
        Return YES
    End Function

End Module
