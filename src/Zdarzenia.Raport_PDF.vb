Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp

Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a one-page monthly timesheet from the Raport_* fields and rows 0 to 31 of
    ''' Tabela_Raport. It writes the result to Scieszka_do_zapisu_pliku_PDF. The form must already
    ''' hold the report when this runs, because every value is read from the controls at call time.
    ''' </summary>
    Private Sub Zapisz_raport_jako_pdf()
        ' On Error Resume Next skips any failing statement and runs the next one. A missing row or
        ' a cell that cannot be drawn leaves only that text off the page. A Kill on a file that
        ' does not exist yet is passed over, so the first save of a path still runs. A failed Save
        ' empties Scieszka_do_zapisu_pliku_PDF, which tells the caller.
        On Error Resume Next

        ' Create a new PDF document
        Dim document As PdfDocument = New PdfDocument()
        ' The title metadata is a fixed string; it does not carry the employee or the period shown
        ' on the page.
        document.Info.Title = "Created with PDFsharp"

        ' Create an empty page
        Dim page As PdfPage = document.AddPage()
        ' Orientation is set on the new page before XGraphics.FromPdfPage is called, so the
        ' drawing surface is made for the final portrait layout. Every coordinate below is
        ' measured in millimetres from the page's top-left corner. The drawing reaches at most x
        ' 150 and y 230, plus one line of text.
        page.Orientation = PageOrientation.Portrait

        ' Get an XGraphics object for drawing
        Dim gfx As XGraphics = XGraphics.FromPdfPage(page, XGraphicsUnit.Millimeter)

        ' Pen widths are in the same millimetre units as the coordinates. The 0.3 pen draws the
        ' heavy rules above and below the table. The 0.1 pen draws the thin rule under the header
        ' row.
        Dim pioro_grube As New XPen(XColors.Black, 0.3)
        ' Only three DrawLine calls use these pens: the heavy one at y 64 and 225, the thin one
        ' under the header row. No vertical rules or cell borders are drawn, so the columns are
        ' marked only by the 20 mm steps between their x positions.
        Dim pioro_cienkie As New XPen(XColors.Black, 0.1)

        ' Unicode encoding lets Polish letters such as "ś" in "Wyjście", and any in the employee
        ' name, be drawn as typed.
        Dim font_pdf_00_035 As New XPdfFontOptions(PdfFontEncoding.Unicode, PdfFontEmbedding.Default)

        ' Create a font
        Dim font_00_03 As New XFont("Arial", 3, XFontStyleEx.Regular, font_pdf_00_035)
        ' Size 4 is for the two heading lines; the table uses size 3 so each row fits within the 5
        ' mm row pitch.
        Dim font_00_04 As New XFont("Arial", 4, XFontStyleEx.Regular, font_pdf_00_035)

        ' wiersz is the y position in millimetres from the top edge of the page. Each text call
        ' takes it as the top of the text, and each rule call as the y of the line.
        Dim wiersz As Integer = 10
        ' draw the tekst
        wiersz = 30

        ' A zero-size rectangle with TopLeft places the text's top-left corner at the given point.
        ' The text is not wrapped to the rectangle. Name and card number print exactly as typed in
        ' the form.
        gfx.DrawString(Raport_nazwisko.Text & "  -   karta  " & Raport_karta.Text, font_00_04, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)

        ' The second heading line sits 10 mm below the name line at 30 and 24 mm above the table's
        ' top rule at 64.
        wiersz = 40
        ' Year and month are printed as entered, with no padding or checking. A month typed as a
        ' single digit stays a single digit.
        gfx.DrawString("zestawienie czasu pracy " & Raport_rok.Text & "-" & Raport_miesiac.Text, font_00_04, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)

        ' The rule at 64 and the header text at 65 are set by separate assignments. Moving the
        ' header row alone would let its text run into the rule, so the two values are kept 1 mm
        ' apart by hand.
        wiersz = 64
        ' Top rule of the table, running from x 25 to 150, 1 mm above the header row at 65.
        gfx.DrawLine(pioro_grube, 25, wiersz, 150, wiersz)

        ' The thin rule below is computed as wiersz + 4.5, while every day row uses a fixed value.
        ' Moving this header row therefore moves the thin rule with it but leaves day 1 at 70, so
        ' the header and the day rows must be kept in step by hand.
        wiersz = 65
        ' Columns start every 20 mm at x 30, 50, 70, 90, 110 and 130. Text is neither clipped nor
        ' wrapped, so a value wider than 20 mm runs into the next column. The last column has 20
        ' mm before the rules end at 150.
        gfx.DrawString("Data", font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Column 1 has a blank heading, but its cell values are still printed at x 50 on every
        ' row.
        gfx.DrawString(" ", font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Each heading's x equals the x used for the same cell index in every day row; for example
        ' Cells(2) is at 70. Moving or adding a column means changing its heading here and the
        ' matching DrawString in all 31 day blocks. For Cells(4) and Cells(5) the totals line must
        ' change too.
        gfx.DrawString("Wejscie", font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Heading over Cells(3) at x 90. Its "ś" is drawn through the Unicode font options set
        ' above.
        gfx.DrawString("Wyjście", font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Heading over Cells(4) at x 110, the same x as the first value of the totals line read
        ' from row index 31.
        gfx.DrawString("Czas", font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Heading over Cells(5) at x 130, the last column. Its text starts 20 mm before the right
        ' end of the rules at 150.
        gfx.DrawString("Czas pracy", font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' Thin rule at 69.5, between the header text at 65 and the first day row at 70.
        gfx.DrawLine(pioro_cienkie, 25, wiersz + 4.5, 150, wiersz + 4.5)

        ' day 1
        wiersz = 70
        ' Day rows sit at y = 70 + 5 × row index, so row 0 is at 70 and row 30 (day 31) at 220.
        ' All 31 rows are printed whatever the month's length. Rows past the month's last day
        ' print whatever the table holds there.
        gfx.DrawString(Tabela_Raport.Rows(0).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Cells(1) goes under the blank heading at x 50. Each cell's Value is an Object and is
        ' converted implicitly to String for DrawString, so non-text values print in their default
        ' text form.
        gfx.DrawString(Tabela_Raport.Rows(0).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(0).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(0).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(0).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Cells(5) is the last cell read in each row. If the table has fewer than six columns,
        ' only the calls for the missing cells fail and are skipped; the rest of the row is still
        ' drawn.
        gfx.DrawString(Tabela_Raport.Rows(0).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 2
        wiersz = 75
        ' Row index 1 is drawn at 70 + 5 × 1 = 75. Each block hard-codes both its row index and
        ' its wiersz, so inserting or removing a block means renumbering every block after it.
        gfx.DrawString(Tabela_Raport.Rows(1).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(1).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(1).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(1).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(1).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(1).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 3
        wiersz = 80
        ' Row index 2 at 80. Cells(0) goes under the Data heading at x 30 and is printed exactly
        ' as the table holds it; no date formatting is done here.
        gfx.DrawString(Tabela_Raport.Rows(2).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(2).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(2).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(2).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(2).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(2).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 4
        wiersz = 85
        ' Row index 3 at 85. All six calls in a block share one wiersz, so the cells of a day line
        ' up on the same top edge.
        gfx.DrawString(Tabela_Raport.Rows(3).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(3).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(3).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(3).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(3).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(3).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 5
        wiersz = 90
        ' Row index 4 at 90. Only wiersz and the row index change from block to block; fonts,
        ' brush and x positions are the same in all 31 blocks.
        gfx.DrawString(Tabela_Raport.Rows(4).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(4).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(4).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(4).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(4).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(4).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 6
        wiersz = 95
        ' Row index 5 at 95. If the table holds fewer than six rows, Rows(5) fails and each call
        ' in this block is skipped. That leaves a blank band on the page, while the later blocks
        ' still run.
        gfx.DrawString(Tabela_Raport.Rows(5).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(5).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(5).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(5).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(5).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(5).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 7
        wiersz = 100
        ' Row index 6 at 100, 30 mm below the first day row.
        gfx.DrawString(Tabela_Raport.Rows(6).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(6).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(6).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(6).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(6).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(6).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 8
        wiersz = 105
        ' Rows(7) is the eighth row in the grid's current order, drawn at y 105. If that order has
        ' been changed, for instance by sorting the grid, another day's data lands in this band.
        gfx.DrawString(Tabela_Raport.Rows(7).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(7).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(7).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(7).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(7).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(7).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 9
        wiersz = 110
        ' Row index 8 at 110, 46 mm below the top rule at 64.
        gfx.DrawString(Tabela_Raport.Rows(8).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(8).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(8).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(8).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(8).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(8).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 10
        wiersz = 115
        ' Row index 9 at 115. Nothing on the page separates the first ten days from the rest;
        ' every band has the same pitch.
        gfx.DrawString(Tabela_Raport.Rows(9).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(9).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(9).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(9).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(9).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(9).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 11
        wiersz = 120
        ' Row index 10 at 120. The first two-digit row index still follows 70 + 5 × 10.
        gfx.DrawString(Tabela_Raport.Rows(10).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(10).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(10).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(10).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(10).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(10).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 12
        wiersz = 125
        ' Row index 11 at 125. A cell that cannot be converted to text makes only its own call
        ' fail; the other five cells of the row are still drawn.
        gfx.DrawString(Tabela_Raport.Rows(11).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(11).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(11).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(11).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(11).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(11).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 13
        wiersz = 130
        ' Row index 12 at 130. The values are read from the grid at call time, so the page shows
        ' what the grid holds at the moment of export.
        gfx.DrawString(Tabela_Raport.Rows(12).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(12).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(12).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(12).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(12).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(12).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 14
        wiersz = 135
        ' Row index 13 at 135, 65 mm below day 1.
        gfx.DrawString(Tabela_Raport.Rows(13).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(13).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(13).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(13).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(13).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(13).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)


        ' day 15
        wiersz = 140
        ' Row index 14 at 140.
        gfx.DrawString(Tabela_Raport.Rows(14).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(14).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(14).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(14).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(14).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(14).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 16
        wiersz = 145
        ' Row index 15 at 145, exactly midway between day 1 at 70 and day 31 at 220.
        gfx.DrawString(Tabela_Raport.Rows(15).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(15).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(15).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(15).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(15).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(15).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 17
        wiersz = 150
        ' Row index 16 at 150.
        gfx.DrawString(Tabela_Raport.Rows(16).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(16).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(16).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(16).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(16).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(16).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 18
        wiersz = 155
        ' Row index 17 at 155.
        gfx.DrawString(Tabela_Raport.Rows(17).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(17).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(17).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(17).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(17).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(17).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 19
        wiersz = 160
        ' Row index 18 at 160.
        gfx.DrawString(Tabela_Raport.Rows(18).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(18).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(18).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(18).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(18).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(18).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 20
        wiersz = 165
        ' Row index 19 at 165, 95 mm below day 1.
        gfx.DrawString(Tabela_Raport.Rows(19).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(19).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(19).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(19).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(19).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(19).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 21
        wiersz = 170
        ' Row index 20 at 170.
        gfx.DrawString(Tabela_Raport.Rows(20).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(20).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(20).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(20).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(20).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(20).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 22
        wiersz = 175
        ' Row index 21 at 175.
        gfx.DrawString(Tabela_Raport.Rows(21).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(21).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(21).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(21).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(21).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(21).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 23
        wiersz = 180
        ' Row index 22 at 180.
        gfx.DrawString(Tabela_Raport.Rows(22).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(22).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(22).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(22).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(22).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(22).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 24
        wiersz = 185
        ' Row index 23 at 185.
        gfx.DrawString(Tabela_Raport.Rows(23).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(23).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(23).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(23).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(23).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(23).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 25
        wiersz = 190
        ' Row index 24 at 190, 35 mm above the bottom rule at 225.
        gfx.DrawString(Tabela_Raport.Rows(24).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(24).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(24).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(24).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(24).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(24).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 26
        wiersz = 195
        ' Row index 25 at 195.
        gfx.DrawString(Tabela_Raport.Rows(25).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(25).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(25).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(25).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(25).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(25).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 27
        wiersz = 200
        ' Row index 26 at 200.
        gfx.DrawString(Tabela_Raport.Rows(26).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(26).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(26).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(26).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(26).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(26).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 28
        wiersz = 205
        ' Row index 27 at 205.
        gfx.DrawString(Tabela_Raport.Rows(27).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(27).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(27).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(27).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(27).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(27).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 29
        wiersz = 210
        ' Row index 28 at 210.
        gfx.DrawString(Tabela_Raport.Rows(28).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(28).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(28).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(28).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(28).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(28).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 30
        wiersz = 215
        ' Row index 29 at 215.
        gfx.DrawString(Tabela_Raport.Rows(29).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(29).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(29).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(29).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(29).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(29).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' day 31
        wiersz = 220
        ' Row index 30 at 220 is the last day band, ending 5 mm above the bottom rule.
        gfx.DrawString(Tabela_Raport.Rows(30).Cells(0).Value, font_00_03, XBrushes.Black, New XRect(30, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(30).Cells(1).Value, font_00_03, XBrushes.Black, New XRect(50, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(30).Cells(2).Value, font_00_03, XBrushes.Black, New XRect(70, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(30).Cells(3).Value, font_00_03, XBrushes.Black, New XRect(90, wiersz, 0, 0), XStringFormats.TopLeft)
        gfx.DrawString(Tabela_Raport.Rows(30).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Cells(5) of the last day row at x 130. The totals line two steps down uses the same x
        ' for its second value.
        gfx.DrawString(Tabela_Raport.Rows(30).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' The heavy pen closes the table with the same 0.3 rule as at the top. The two rules
        ' enclose 225 − 64 = 161 mm: a 1 mm gap, the 5 mm header band, and 31 day rows of 5 mm.
        wiersz = 225
        ' Bottom rule at 225, 5 mm below the day-31 row, separating the days from the totals line.
        gfx.DrawLine(pioro_grube, 25, wiersz, 150, wiersz)

        ' Totals sit at 230, one 5 mm step below the rule, keeping the day rows' pitch.
        wiersz = 230
        ' The monthly totals are read from row index 31, only from columns 4 and 5. This keeps
        ' them under the "Czas" and "Czas pracy" headings at x 110 and 130. The table is therefore
        ' expected to hold exactly 31 day rows ahead of the totals row, even for shorter months.
        gfx.DrawString(Tabela_Raport.Rows(31).Cells(4).Value, font_00_03, XBrushes.Black, New XRect(110, wiersz, 0, 0), XStringFormats.TopLeft)
        ' Cells(5) of the totals row goes under "Czas pracy"; Cells(0) to Cells(3) of that row are
        ' not printed. If the table has only 31 rows, Rows(31) fails on both calls and the page
        ' ends at the bottom rule with no totals.
        gfx.DrawString(Tabela_Raport.Rows(31).Cells(5).Value, font_00_03, XBrushes.Black, New XRect(130, wiersz, 0, 0), XStringFormats.TopLeft)

        ' Deletes any earlier report at this path before the new one is written, so the file never
        ' holds an older report.
        Kill(Scieszka_do_zapisu_pliku_PDF)

        ' The caller's OpenFile has already created a file at this path. The Kill above therefore
        ' normally finds and removes it, and the save below writes a new file.
        Sleep(500)
        ' This clears any error left by earlier skipped statements, such as a cell that could not
        ' be drawn or a missing Rows(31). Without it, that error would still be in Err.Number
        ' after a successful save. The check below would then empty the path, and the caller would
        ' report a failure.
        Err.Clear()
        ' Save writes the finished document to the path and creates the file there. If it throws,
        ' On Error Resume Next moves on with Err.Number set for the check below.
        document.Save(Scieszka_do_zapisu_pliku_PDF)
        ' Klawisz_export_PDF_Click reads an empty path as failure and shows "Nie udało się zapisać
        ' raportu" instead of the success message.
        If Err.Number <> 0 Then Scieszka_do_zapisu_pliku_PDF = ""

    End Sub
End Class
