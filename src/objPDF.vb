Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering

''' <summary>
''' A PDF report built line by line: plain lines and tables given as tab-delimited rows.
''' </summary>
Public Class objPDF
    Private Doc As New Document
    Private Body As Section = Doc.AddSection()

    Public Sub AddLine(ByVal text As String)
        Body.AddParagraph(text)
    End Sub

    ''' <summary>
    ''' One table row a string, one column a tab-separated field, widths such as "2cm". With
    ''' TitleRow the first row is a bold title across the table; with HeaderRow the next row (the
    ''' column headings) is bold.
    ''' </summary>
    Public Sub AddTabDelimitedTable(ByVal rows As List(Of String), ByVal widths() As String, ByVal TitleRow As Boolean, ByVal HeaderRow As Boolean)
        Dim tbl As Table = Body.AddTable()
        tbl.Borders.Width = 0.5
        For Each w In widths
            tbl.AddColumn(Unit.Parse(w))
        Next
        For r = 0 To rows.Count - 1
            Dim row As Row = tbl.AddRow()
            Dim fields() As String = rows(r).Split(vbTab)
            If r = 0 AndAlso TitleRow Then
                row.Cells(0).MergeRight = widths.Length - 1
                row.Format.Font.Bold = True
            ElseIf r = If(TitleRow, 1, 0) AndAlso HeaderRow Then
                row.Format.Font.Bold = True
            End If
            For c = 0 To Math.Min(fields.Length, widths.Length) - 1
                row.Cells(c).AddParagraph(fields(c))
            Next
        Next
    End Sub

    Public Sub SaveDocument(ByVal filename As String)
        ' PDFsharp finds no system fonts here without a resolver.
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
        Dim renderer As New PdfDocumentRenderer()
        renderer.Document = Doc
        renderer.RenderDocument()
        renderer.Save(filename)
    End Sub
End Class
