' Writes the unit setup and button table data held on TF to XML files and reads it back.
' XML_CreateNewFile opens a writer and starts the document. A header sub then opens the root
' "unitsetup" element, the write subs add settings, items or buttons inside it, and XML_Close ends
' that root and closes the file, so a header must come before any other write. Reading runs the
' other way: XML_LoadFile fills an XmlDocument, and the caller hands each item or button node to
' the read subs. Those subs copy child values into TF by matching element names, so the order of
' children inside a node does not matter. Values cross between text and numbers through VB's
' implicit conversions.
Imports System.Xml

Module XML_Tools

    Private Const CTab As Char = Chr(9)         'Tab presented as a character
    Private Const CQte As Char = Chr(34)        'Qte presented as a character


    'This function creates a new XML File
    Friend Function XML_CreateNewFile(ByVal filename As String) As XmlWriter

        Dim settings As New XmlWriterSettings

        ' Indenting puts each element on its own line, so saved files can be read and edited by
        ' hand.
        settings.Indent = True
        Dim xWrite As XmlWriter = XmlWriter.Create(filename, settings)           'Open Textwriter
        ' The XML declaration has to be written before any comment or element, so callers get a
        ' writer that is already past this step.
        xWrite.WriteStartDocument()

        Return xWrite

    End Function


    'This Sub close a recently opened XML File
    Friend Sub XML_Close(ByRef xWrite As XmlWriter)

        ' This closes the root "unitsetup" element opened by a header sub. Each write sub closes
        ' every element it opens, so the root is the only one still open here.
        xWrite.WriteEndElement()                                    'End Document
        xWrite.WriteEndDocument()
        xWrite.Close()

    End Sub

    Friend Sub XML_UnitSetupHeader(ByRef xWrite As XmlWriter)

        xWrite.WriteComment("Zenrebex Unit Setup File")
        xWrite.WriteComment("Amounts in ounces unless otherwise indicated")

        ' This root element stays open until XML_Close, and every settings, item or button element
        ' is written inside it.
        xWrite.WriteStartElement("unitsetup")
        xWrite.WriteAttributeString("softwareversion", TF.SoftwareVersion)
        ' The date is turned into text by VB's implicit conversion, so its format follows the
        ' culture settings of the machine.
        xWrite.WriteElementString("datetime", System.DateTime.Now)

        xWrite.WriteStartElement("unittype")
        xWrite.WriteAttributeString("fwversion", TF.HardWareVersion)
        xWrite.WriteString("MiniBar")
        xWrite.WriteEndElement()

    End Sub

    ''' <summary>
    ''' This writes the same root and unit type as XML_UnitSetupHeader and differs only in its
    ''' comment, so the two kinds of file share a root name.
    ''' </summary>
    Friend Sub XML_ButtonTableSetupHeader(ByRef xWrite As XmlWriter)

        xWrite.WriteComment("Zenrebex Button Table File")

        xWrite.WriteStartElement("unitsetup")
        xWrite.WriteAttributeString("softwareversion", TF.SoftwareVersion)
        xWrite.WriteElementString("datetime", System.DateTime.Now)

        xWrite.WriteStartElement("unittype")
        xWrite.WriteAttributeString("fwversion", TF.HardWareVersion)
        xWrite.WriteString("MiniBar")
        xWrite.WriteEndElement()


    End Sub

    Friend Sub XML_UnitSetupWriteSettings(ByRef xWrite As XmlWriter)

        xWrite.WriteStartElement("settings")
        ' The checkbox state is stored as the text "True" or "False".
        xWrite.WriteElementString("basepourtimeonps1", TF.ChB_BasePourTimesOnPS1.Checked)
        xWrite.WriteEndElement()

    End Sub


    Friend Sub XML_UnitSetupWriteItems(ByRef xWrite As XmlWriter)

        Dim li As objLiquid
        Dim co As objCocktail

        ' Slots run from 1 to the maximum, and unused slots are skipped, so the numbers in a file
        ' can have gaps. The reader uses each "number" to put the data back in the same slot.
        For liq As Integer = 1 To TF.MAX_LIQUIDS
            li = TF.Liquid(liq)
            If li.Used = False Then Continue For

            xWrite.WriteStartElement("item")

            xWrite.WriteElementString("type", "base liquid")
            xWrite.WriteElementString("number", li.Number)
            xWrite.WriteElementString("name", li.Name)
            xWrite.WriteElementString("costperoz", li.CostPerOz)
            xWrite.WriteElementString("pourdevice", li.PourDevice)

            ' Pour sizes are fixed at 1 to 4. The reader indexes by the written "number", not by
            ' position.
            For ps = 1 To 4

                xWrite.WriteStartElement("poursize")
                xWrite.WriteElementString("number", ps)
                xWrite.WriteElementString("pourtime", li.PourTime(ps))
                xWrite.WriteElementString("pouramount", li.PourAmount(ps))
                xWrite.WriteElementString("plu", li.PLU(ps))
                xWrite.WriteElementString("retail", li.Retail(ps))
                xWrite.WriteEndElement()
            Next ps

            xWrite.WriteEndElement()

            ' Each pass loads the next liquid from TF.Liquid, so clearing the local here has no
            ' effect on the stored data.
            li = Nothing

        Next liq

        For cock As Integer = 1 To TF.MAX_COCKTAILS
            co = TF.Cocktail(cock)
            If co.Used = False Then Continue For

            xWrite.WriteStartElement("item")

            xWrite.WriteElementString("type", "cocktail")
            xWrite.WriteElementString("number", co.Number)
            xWrite.WriteElementString("name", co.Name)

            For ps = 1 To 4

                xWrite.WriteStartElement("poursize")
                xWrite.WriteElementString("number", ps)
                xWrite.WriteElementString("plu", co.PLU(ps))
                xWrite.WriteElementString("retail", co.Retail(ps))

                ' An ingredient slot whose LiquidNumber is 0 counts as empty and is left out. Each
                ' kept ingredient is repeated in all four poursize blocks with that size's time
                ' and amount, and it carries its own slot index as "number".
                For ing As Integer = 1 To TF.MAX_INGREDIENTS
                    If co.Ingredient(ing).LiquidNumber = 0 Then Continue For
                    xWrite.WriteStartElement("ingredient")
                    xWrite.WriteElementString("number", ing)
                    xWrite.WriteElementString("liquidnumber", co.Ingredient(ing).LiquidNumber)
                    xWrite.WriteElementString("name", co.Ingredient(ing).Name)
                    xWrite.WriteElementString("pourtime", co.Ingredient(ing).PourTime(ps))
                    xWrite.WriteElementString("pouramount", co.Ingredient(ing).PourAmount(ps))
                    xWrite.WriteEndElement()
                Next ing

                xWrite.WriteEndElement()
            Next ps


            xWrite.WriteEndElement()

            co = Nothing
        Next cock

    End Sub

    Friend Sub XML_ButtonTable_WriteItems(ByRef xWrite As XmlWriter)

        ' This writes 8 R values by 16 S values, giving 128 button elements. Each one holds the
        ' plain entry and the roll entry, which is selected by the True argument.
        For r = 1 To 8
            For s = 1 To 16

                xWrite.WriteStartElement("button")

                xWrite.WriteElementString("S", s)
                xWrite.WriteElementString("R", r)

                xWrite.WriteElementString("itemtofire", TF.ButtonTable(r, s))
                xWrite.WriteElementString("itemtofireroll", TF.ButtonTable(r, s, True))
                xWrite.WriteElementString("ForcedPS", TF.ButtonTable.ForcedPS(r, s))
                xWrite.WriteElementString("ForcedPS_ROLL", TF.ButtonTable.ForcedPS(r, s, True))


                xWrite.WriteEndElement()

            Next s

        Next r

    End Sub

    ''' <summary>
    ''' Reads filename into doc. A file that is not readable XML is reported and gives False, so
    ''' the caller can stop before clearing any data.
    ''' </summary>
    Friend Function XML_LoadFile(ByVal doc As XmlDocument, ByVal filename As String) As Boolean
        ' Only XmlException is caught. A missing file or an access error still throws to the
        ' caller.
        Try
            doc.Load(filename)
            Return True
        Catch ex As XmlException
            MessageBox.Show("Not a readable setup file: " & ex.Message)
            Return False
        End Try
    End Function

    Friend Sub XML_UnitSetupReadItem(ByVal m_node As XmlNode)

        ' Every item needs a "type" child. A "type" other than the two matched here leaves the
        ' item unread.
        Select Case m_node.SelectSingleNode("type").InnerText
            Case "base liquid"
                XML_UnitSetupReadLiquid(m_node)
            Case "cocktail"
                XML_UnitSetupReadCocktail(m_node)
        End Select

    End Sub

    Friend Sub XML_UnitSetupReadLiquid(ByVal m_node As XmlNode)

        Dim Lnumber As Integer
        Dim m_node1 As XmlNode

        ' The number text picks which TF.Liquid slot is written and marked Used. The slot is not
        ' cleared first, so any field missing from the node keeps its old value. Text that is not
        ' a number throws on conversion.
        Lnumber = m_node.SelectSingleNode("number").InnerText
        TF.Liquid(Lnumber).Number = Lnumber
        TF.Liquid(Lnumber).Used = True

        ' The "type" and "number" children fall through to Case Else and are ignored.
        For i = 0 To m_node.ChildNodes.Count - 1
            m_node1 = m_node.ChildNodes.Item(i)
            Select Case m_node1.Name
                Case "name"
                    TF.Liquid(Lnumber).Name = m_node1.InnerText
                Case "costperoz"
                    TF.Liquid(Lnumber).CostPerOz = m_node1.InnerText
                Case "pourdevice"
                    TF.Liquid(Lnumber).PourDevice = m_node1.InnerText
                Case "poursize"
                    For j = 0 To m_node1.ChildNodes.Count - 1
                        ' Pnumber is the poursize block's own "number" child. For example, the
                        ' block numbered 3 fills index 3 of PourTime, PourAmount, PLU and Retail.
                        Dim Pnumber As Integer = m_node1.SelectSingleNode("number").InnerText
                        Select Case m_node1.ChildNodes(j).Name
                            Case "pourtime"
                                TF.Liquid(Lnumber).PourTime(Pnumber) = m_node1.ChildNodes(j).InnerText
                            Case "pouramount"
                                TF.Liquid(Lnumber).PourAmount(Pnumber) = m_node1.ChildNodes(j).InnerText
                            Case "plu"
                                TF.Liquid(Lnumber).PLU(Pnumber) = m_node1.ChildNodes(j).InnerText
                            Case "retail"
                                TF.Liquid(Lnumber).Retail(Pnumber) = m_node1.ChildNodes(j).InnerText
                        End Select
                    Next
                Case Else
            End Select
            m_node1 = Nothing
        Next

    End Sub

    Friend Sub XML_UnitSetupReadCocktail(ByVal m_node As XmlNode)

        Dim Cnumber As Integer
        Dim m_node1 As XmlNode

        ' As with liquids, the cocktail slot is chosen by its written number and is marked Used
        ' without being cleared.
        Cnumber = m_node.SelectSingleNode("number").InnerText
        TF.Cocktail(Cnumber).Number = Cnumber
        TF.Cocktail(Cnumber).Used = True

        Dim Inumber As Integer
        For i = 0 To m_node.ChildNodes.Count - 1
            m_node1 = m_node.ChildNodes.Item(i)
            Select Case m_node1.Name
                Case "name"
                    TF.Cocktail(Cnumber).Name = m_node1.InnerText
                Case "poursize"
                    For j = 0 To m_node1.ChildNodes.Count - 1
                        Dim Pnumber As Integer = m_node1.SelectSingleNode("number").InnerText
                        Select Case m_node1.ChildNodes(j).Name
                            Case "plu"
                                TF.Cocktail(Cnumber).PLU(Pnumber) = m_node1.ChildNodes(j).InnerText
                            Case "retail"
                                TF.Cocktail(Cnumber).Retail(Pnumber) = m_node1.ChildNodes(j).InnerText
                            Case "ingredient"
                                ' This is the same node as m_node1.ChildNodes(j). Its "number"
                                ' picks the ingredient slot. The ingredient's "name" is not
                                ' matched below, so it is not read back.
                                Dim m_node2 As XmlNode = m_node.ChildNodes(i).ChildNodes(j)
                                Inumber = m_node2.SelectSingleNode("number").InnerText

                                ' Only the current pour size's time and amount are set here.
                                ' LiquidNumber is rewritten in each of the four poursize blocks.
                                For k = 0 To m_node2.ChildNodes.Count - 1
                                    Select Case m_node2.ChildNodes(k).Name
                                        Case "liquidnumber"
                                            TF.Cocktail(Cnumber).Ingredient(Inumber).LiquidNumber = m_node2.ChildNodes(k).InnerText
                                        Case "pourtime"
                                            TF.Cocktail(Cnumber).Ingredient(Inumber).PourTime(Pnumber) = m_node2.ChildNodes(k).InnerText
                                        Case "pouramount"
                                            TF.Cocktail(Cnumber).Ingredient(Inumber).PourAmount(Pnumber) = m_node2.ChildNodes(k).InnerText
                                        Case Else
                                    End Select
                                Next
                        End Select
                    Next
                Case Else
            End Select
            m_node1 = Nothing
        Next

    End Sub

    Friend Sub XML_ButtonTable_ReadButton(ByVal m_node As XmlNode)

        Dim S As Integer
        Dim R As Integer
        Dim M_node1 As XmlNode

        ' S and R must both be present, because they select the button cell before any other child
        ' is read. R is passed first, in the same order the writer uses.
        S = m_node.SelectSingleNode("S").InnerText
        R = m_node.SelectSingleNode("R").InnerText
        For k = 0 To m_node.ChildNodes.Count - 1

            M_node1 = m_node.ChildNodes.Item(k)
            Select Case M_node1.Name
                Case "itemtofire"
                    ' False selects the plain entry and True selects the roll entry, matching the
                    ' third argument the writer passes.
                    TF.ButtonTable(R, S, False) = M_node1.InnerText
                Case "itemtofireroll"
                    TF.ButtonTable(R, S, True) = M_node1.InnerText
                Case "ForcedPS"
                    TF.ButtonTable.ForcedPS(R, S, False) = M_node1.InnerText
                Case "ForcedPS_ROLL"
                    TF.ButtonTable.ForcedPS(R, S, True) = M_node1.InnerText
                Case Else
            End Select
            M_node1 = Nothing
        Next
    End Sub

End Module
