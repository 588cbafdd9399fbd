Imports System.Drawing.Printing  'przy pomocy printpage wysyła informacje do drukarki

Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form

    '---------------------------  Zestawienie czasu pracy -------------------------------------
    Private Sub Wydrukuj_tabele_raport(ByVal sender As Object, ByVal ev As PrintPageEventArgs)

        ' Prints the whole summary on a single page from the Tabela_Raport grid and the form's
        ' text boxes. Because of On Error Resume Next, any statement that throws, such as reading
        ' a row the grid does not have, is skipped and drawing goes on with the next statement. A
        ' short grid therefore gives a page with blank rows rather than an exception, and
        ' execution always reaches the line that sets HasMorePages to False.
        On Error Resume Next
        ' The 0.3 width is used for the outer rules at the top and bottom of the table.
        Dim myPen As Pen = New Pen(Drawing.Color.Black, 0.3)
        ' The 0.1 width is used only for the thin rule under the headings.
        Dim pioro_cienkie As Drawing.Pen = New Pen(Drawing.Color.Black, 0.1)

        Dim tex As String = ""
        Dim wiersz As String

        ' The printer only ever sees the final False set at the end. This True is always
        ' overwritten before the handler returns, because the error handling lets every statement
        ' run.
        ev.HasMorePages = True

        ' Only yt drives the layout. Being an Integer, it keeps every y value below on a whole
        ' millimetre, and it widens to Single when passed to DrawString, so nothing is rounded on
        ' the way. The one fractional position, the rule under the headings, is a Single
        ' expression computed without storing it in yt.
        Dim xt, yt As Integer
        ' From here on every coordinate is in millimetres, with x from 25 to 150 and y from 30 to
        ' 230. Pen widths are read in the same units when a line is drawn, so myPen is 0.3 mm and
        ' pioro_cienkie 0.1 mm wide even though both are created before this line. Fonts keep their
        ' size in points, the default of the Font constructor used below, so they do not scale
        ' with PageUnit.
        ev.Graphics.PageUnit = GraphicsUnit.Millimeter


        ' Each block sets yt to an absolute value instead of adding to it. Inserting a row means
        ' shifting every later value by hand, including the bottom rule and the total line.
        yt = 30 ' ---------------------------  tu zaczynam rysowac tabele -------------------------------

        ' Name and card number are joined from the two text boxes as they stand, with nothing
        ' checked. Both title lines start at x = 60 mm, 35 mm to the right of the table's left
        ' end.
        ev.Graphics.DrawString((Raport_nazwisko.Text + "  -   karta  " + Raport_karta.Text), New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 60, yt)
        ' The second title line sits 10 mm below the first. A 10 pt Arial line is about 3.5 mm
        ' tall (10 / 72 × 25.4), so roughly 6.5 mm of white space separates the two. DrawString
        ' places each string with its top-left corner at the given point.
        yt = 40

        ' Year and month are printed as typed and joined by "-". No padding or validation is
        ' applied here, so a month typed as 3 prints as "-3".
        ev.Graphics.DrawString(("zestawienie czasu pracy " + (Raport_rok.Text + ("-" + Raport_miesiac.Text))), New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 60, yt)
        ' Going from 40 to 64 mm leaves a 24 mm band with nothing drawn between the second title
        ' line and the table. All millimetres here are measured from the origin of the Graphics
        ' the printer supplies. MarginBounds and PageBounds from ev are never read, so the layout
        ' does not adapt to the chosen paper or margins.
        yt = 64

        ' Top rule from 25 to 150 mm, 125 mm long. It spans all six columns, whose left edges run
        ' from 30 to 130 mm.
        ev.Graphics.DrawLine(myPen, 25, yt, 150, yt) 'pozioma górna 1

        ' Headings start 1 mm below the top rule.
        yt = 65

        ' naglowki tabeli
        ev.Graphics.DrawString("Data", New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt) 'pozioma 1 tyt
        ' Column 1 (x = 50 mm) gets a single-space heading. Only cells 0, 2, 3, 4 and 5 have a
        ' visible title above them.
        ev.Graphics.DrawString(" ", New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt) 'pozioma 1 tyt
        ' Headings use the same x positions as the data cells below them, so Wejscie at 70 mm
        ' stands over cell 2 of every row. Each call builds its own 7 pt Font. Changing the
        ' table's text size therefore means editing every one of these calls, the data rows
        ' included.
        ev.Graphics.DrawString("Wejscie", New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt) 'pozioma 1 tyt
        ' Wyjście at 90 mm heads cell 3. Heading texts are fixed strings. Renaming or reordering
        ' the grid's columns changes neither these titles nor which cell is printed under each
        ' one.
        ev.Graphics.DrawString("Wyjście", New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt) 'pozioma 1 tyt
        ' Czas at 110 mm heads cell 4. This is also the only cell read from the extra row printed
        ' below the bottom rule.
        ev.Graphics.DrawString("Czas", New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt) 'pozioma 1 tyt
        ' Czas pracy at 130 mm heads cell 5, the rightmost column. Drawing at a point neither
        ' wraps nor clips. Text in this column wider than 20 mm runs past the rule's end at 150
        ' mm, and text in any other column wider than 20 mm runs into its right neighbour.
        ev.Graphics.DrawString("Czas pracy", New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt) 'pozioma 1 tyt

        ' yt is an Integer, but adding 4.5F gives a Single. The rule under the headings therefore
        ' sits at 69.5 mm, half a millimetre above the first data row at 70 mm.
        ev.Graphics.DrawLine(pioro_cienkie, 25, yt + 4.5F, 150, yt + 4.5F)

        ' Data rows follow a fixed grid. Row i of Tabela_Raport goes at y = 70 + 5 × i mm for i =
        ' 0 to 30, so row 12 is at 130 mm and row 30 at 220 mm. Cell c goes at x = 30 + 20 × c mm
        ' for c = 0 to 5. A 7 pt font is about 2.5 mm tall (7 / 72 × 25.4), which fits inside the
        ' 5 mm pitch. Rows 0 to 30 are always read whatever the length of the month, so the grid
        ' alone decides what appears on days past the month's end.
        yt = 70
        ' Cell Value is an Object and is converted to String at run time to match DrawString,
        ' which compiles only with Option Strict Off.
        ev.Graphics.DrawString(Tabela_Raport.Rows(0).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ' Cell 1 sits at 50 mm under the blank heading. Value is the cell's raw object, not its
        ' FormattedValue, so any Format set on the grid's cell style is not applied on paper. The
        ' printed text comes from VB's own conversion of that object to String.
        ev.Graphics.DrawString(Tabela_Raport.Rows(0).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ' Cell 2 goes at 70 mm, under Wejscie. A cell whose Value is Nothing leaves a blank at
        ' this spot. With the error handling in place that holds whether or not the drawing call
        ' refuses the missing text.
        ev.Graphics.DrawString(Tabela_Raport.Rows(0).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ' Cell 3 goes at 90 mm, under Wyjście. If Value holds a Date, the printed text follows
        ' VB's date-to-string conversion under the current culture, which need not match what the
        ' grid shows on screen.
        ev.Graphics.DrawString(Tabela_Raport.Rows(0).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ' Cell 4 goes at 110 mm, under Czas. A numeric Value is converted with the current
        ' culture, so its decimal separator follows the machine's regional settings.
        ev.Graphics.DrawString(Tabela_Raport.Rows(0).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ' Cell 5 is the sixth and last cell read from each row. Any further columns in the grid
        ' never reach the page. If the grid has fewer than six columns, Cells(5) fails, the
        ' failure is skipped and this spot stays blank.
        ev.Graphics.DrawString(Tabela_Raport.Rows(0).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 1 goes 5 mm below row 0, at 75 mm. If Tabela_Raport has only one row, Rows(1) fails
        ' in each of the six statements below. Each failure is skipped on its own, so the whole
        ' line stays blank and drawing resumes at the next yt assignment.
        yt = 75
        ev.Graphics.DrawString(Tabela_Raport.Rows(1).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(1).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(1).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(1).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(1).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(1).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 2 goes at 80 mm, which is 70 + 5 × 2. Each block repeats the same six calls with
        ' only the row index and yt changed, so the two must be edited together. A block whose
        ' index and yt disagree prints that row out of order and raises no error.
        yt = 80
        ev.Graphics.DrawString(Tabela_Raport.Rows(2).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(2).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(2).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(2).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(2).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(2).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 3 goes at 85 mm. The 7 pt text, about 2.5 mm tall, reaches roughly 87.5 mm. That
        ' leaves about 2.5 mm of white space before row 4 starts at 90 mm.
        yt = 85
        ev.Graphics.DrawString(Tabela_Raport.Rows(3).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(3).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(3).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(3).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(3).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(3).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 4 goes at 90 mm. No rule is drawn between data rows. Only the thin rule under the
        ' headings and the two outer rules divide the table.
        yt = 90
        ev.Graphics.DrawString(Tabela_Raport.Rows(4).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(4).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(4).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(4).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(4).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(4).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 5 goes at 95 mm. Rows(5) is the sixth row in the grid's current display order. If
        ' the grid is sorted on screen, the record printed here changes with the sort.
        yt = 95
        ev.Graphics.DrawString(Tabela_Raport.Rows(5).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(5).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(5).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(5).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(5).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(5).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 6 goes at 100 mm, exactly 30 mm below row 0. A row hidden on screen is still part of
        ' Rows, so it prints here all the same.
        yt = 100
        ev.Graphics.DrawString(Tabela_Raport.Rows(6).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(6).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(6).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(6).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(6).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(6).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 7 goes at 105 mm. Nothing tests a row's content. A row whose first cell is empty
        ' still prints its other cells, and blank rows keep their place rather than letting later
        ' rows move up.
        yt = 105
        ev.Graphics.DrawString(Tabela_Raport.Rows(7).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(7).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(7).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(7).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(7).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(7).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 8 goes at 110 mm. Its cells go to the same x positions as every other row (30, 50,
        ' 70, 90, 110 and 130 mm). This keeps the columns aligned without measuring any text.
        yt = 110
        ev.Graphics.DrawString(Tabela_Raport.Rows(8).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(8).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(8).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(8).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(8).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(8).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 9 goes at 115 mm. Every string is drawn left-aligned from its column's left edge.
        ' Values of different lengths in the time columns therefore line up on their first
        ' character, not on their last digit.
        yt = 115
        ev.Graphics.DrawString(Tabela_Raport.Rows(9).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(9).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(9).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(9).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(9).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(9).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 10 goes at 120 mm, 50 mm below row 0 (10 × 5). All text uses Brushes.Black, a shared
        ' brush owned by the framework, and it is never disposed in this handler.
        yt = 120
        ev.Graphics.DrawString(Tabela_Raport.Rows(10).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(10).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(10).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(10).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(10).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(10).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 11 goes at 125 mm. Values are read from the grid while this page is rendered, with
        ' nothing taken beforehand. The page shows whatever the grid holds at that moment.
        yt = 125
        ev.Graphics.DrawString(Tabela_Raport.Rows(11).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(11).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(11).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(11).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(11).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(11).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Index 12 comes next. A failed read leaves no trace: no message is shown and nothing is
        ' recorded. A blank line on paper is the only sign that a row or cell could not be read.
        yt = 130
        ev.Graphics.DrawString(Tabela_Raport.Rows(12).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(12).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(12).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(12).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(12).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(12).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 13 goes at 135 mm. Index and yt grow in step, so any block's index can be checked as
        ' (yt − 70) / 5. Here (135 − 70) / 5 = 13.
        yt = 135
        ev.Graphics.DrawString(Tabela_Raport.Rows(13).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(13).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(13).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(13).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(13).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(13).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 14 goes at 140 mm. Positions are never scaled to the printer's resolution by hand.
        ' With PageUnit in millimetres, GDI+ converts each value, so the table comes out the same
        ' size on any printer.
        yt = 140
        ev.Graphics.DrawString(Tabela_Raport.Rows(14).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(14).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(14).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(14).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(14).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(14).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 15 goes at 145 mm. That is the midpoint of the data area, halfway between row 0 at
        ' 70 mm and row 30 at 220 mm.
        yt = 145
        ev.Graphics.DrawString(Tabela_Raport.Rows(15).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(15).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(15).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(15).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(15).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(15).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 16 goes at 150 mm. Here 150 is a vertical position. It has nothing to do with the
        ' rules ending at 150 mm across the page.
        yt = 150
        ev.Graphics.DrawString(Tabela_Raport.Rows(16).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(16).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(16).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(16).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(16).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(16).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 17 goes at 155 mm. Because each block sets yt itself, moving a block elsewhere in
        ' this handler does not change where it prints. Only its yt value does.
        yt = 155
        ev.Graphics.DrawString(Tabela_Raport.Rows(17).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(17).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(17).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(17).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(17).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(17).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 18 goes at 160 mm. Deleting a block leaves a 5 mm gap on paper, since every later
        ' block keeps its absolute position.
        yt = 160
        ev.Graphics.DrawString(Tabela_Raport.Rows(18).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(18).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(18).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(18).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(18).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(18).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 19 goes at 165 mm. It is the twentieth line of data, 95 mm below row 0 (19 × 5).
        yt = 165
        ev.Graphics.DrawString(Tabela_Raport.Rows(19).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(19).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(19).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(19).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(19).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(19).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 20 goes at 170 mm. If the grid has exactly 20 rows (indices 0 to 19), this block and
        ' every later one fail. Everything from here down to 220 mm is then blank, while the rules
        ' and the total still print.
        yt = 170
        ev.Graphics.DrawString(Tabela_Raport.Rows(20).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(20).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(20).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(20).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(20).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(20).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 21 goes at 175 mm. Cells are drawn left to right, 0 to 5. The order does not affect
        ' the page, since no two cells of a row share a position.
        yt = 175
        ev.Graphics.DrawString(Tabela_Raport.Rows(21).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(21).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(21).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(21).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(21).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(21).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 22 goes at 180 mm, 110 mm below row 0 (22 × 5).
        yt = 180
        ev.Graphics.DrawString(Tabela_Raport.Rows(22).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(22).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(22).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(22).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(22).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(22).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 23 goes at 185 mm. The table grows only downward. Everything from 70 to 225 mm
        ' belongs to the 31 data rows and the bottom rule, so no row can be added without moving
        ' the closing lines.
        yt = 185
        ev.Graphics.DrawString(Tabela_Raport.Rows(23).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(23).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(23).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(23).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(23).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(23).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 24 goes at 190 mm. This is the 25th of the 31 lines drawn between the headings and
        ' the bottom rule.
        yt = 190
        ev.Graphics.DrawString(Tabela_Raport.Rows(24).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(24).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(24).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(24).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(24).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(24).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 25 goes at 195 mm. With the text about 2.5 mm tall, this line ends near 197.5 mm,
        ' well clear of row 26 at 200 mm.
        yt = 195
        ev.Graphics.DrawString(Tabela_Raport.Rows(25).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(25).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(25).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(25).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(25).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(25).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 26 goes at 200 mm, 130 mm below row 0 (26 × 5).
        yt = 200
        ev.Graphics.DrawString(Tabela_Raport.Rows(26).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(26).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(26).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(26).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(26).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(26).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 27 goes at 205 mm. If the grid has exactly 28 rows (indices 0 to 27), this is the
        ' last block that prints. Rows 28 to 30 fail and stay blank.
        yt = 205
        ev.Graphics.DrawString(Tabela_Raport.Rows(27).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(27).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(27).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(27).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(27).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(27).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 28 goes at 210 mm. A grid of 29 rows ends here. The two blocks that follow then fail
        ' and leave the lines at 215 and 220 mm empty.
        yt = 210
        ev.Graphics.DrawString(Tabela_Raport.Rows(28).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(28).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(28).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(28).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(28).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(28).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Row 29 goes at 215 mm. One more block follows at 220 mm. Another block in the same
        ' pattern would land at 225 mm, on the bottom rule itself.
        yt = 215
        ev.Graphics.DrawString(Tabela_Raport.Rows(29).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(29).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(29).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(29).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(29).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(29).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' Index 30 is the last data row, the 31st day. It sits at 220 mm, 5 mm above the bottom
        ' rule.
        yt = 220
        ' A grid with exactly 31 rows (indices 0 to 30) fills every line from 70 to 220 mm. In
        ' that case the 230 mm line shows only the Suma_godzin text, because index 31 does not
        ' exist.
        ev.Graphics.DrawString(Tabela_Raport.Rows(30).Cells(0).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 30, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(30).Cells(1).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 50, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(30).Cells(2).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 70, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(30).Cells(3).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 90, yt)
        ev.Graphics.DrawString(Tabela_Raport.Rows(30).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ' Cell 5 of row 30 is the last value inside the two outer rules. Everything drawn after it
        ' lies below the bottom rule.
        ev.Graphics.DrawString(Tabela_Raport.Rows(30).Cells(5).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' The 0.3 mm pen is centred on 225 mm, so the rule's ink spans about 224.85 to 225.15 mm.
        ' That stays clear of row 30's text, which starts at 220 mm and ends near 222.5 mm.
        yt = 225
        ' The bottom rule matches the top one in length (25 to 150 mm) and keeps the 5 mm pitch
        ' after the last row at 220 mm.
        ev.Graphics.DrawLine(myPen, 25, yt, 150, yt) 'pozioma dolna

        ' The total line keeps the same 5 mm spacing below the bottom rule.
        yt = 230
        ' The grid's 32nd row (index 31) is read only for cell 4 and printed under the Czas
        ' heading, below the closing rule, at 230 mm. If the grid has fewer than 32 rows, the
        ' error handling skips this line and only the total from Suma_godzin is printed on this
        ' line.
        ev.Graphics.DrawString(Tabela_Raport.Rows(31).Cells(4).Value, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 110, yt)
        ' The total comes from the Suma_godzin text box, not from the grid. It is placed under the
        ' Czas pracy heading at x = 130 mm.
        ev.Graphics.DrawString(Suma_godzin.Text, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular), Drawing.Brushes.Black, 130, yt)

        ' This must stay the last statement. PrintDocument raises PrintPage again whenever
        ' HasMorePages is still True after the handler returns, so without this line the same page
        ' would be printed over and over.
        ev.HasMorePages = False

    End Sub


End Class
