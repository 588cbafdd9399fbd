' Fills the report grid with a fixed month of sample attendance data for June 2018 when a test
' button is clicked, without reading any source. The click handler clears the grid, sets the year
' and month boxes to match, adds one row per day plus a blank row and a total row, then shades the
' total row.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.OleDb
Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form

    Private Sub TEST_wczytanie_demo_06_2018_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TEST_wczytanie_demo_06_2018.Click

        ' Any statement that raises an error is skipped and execution continues with the next one,
        ' so a failing step does not stop the remaining rows or styling.
        On Error Resume Next

        ' Clearing first keeps repeated clicks from appending a second copy of the month.
        Tabela_Raport.Rows.Clear()
        Tabela_Raport.Refresh()
        Raport_rok.Text = "2018"
        Raport_miesiac.Text = "06"

        '    DODANIE DANYCH DO TABELI

        Tabela_Raport.Rows.Add({"01.06.2018", "pt", "07:46", "16:05", "8:19"})
        ' Weekend days carry empty strings in the time columns.
        Tabela_Raport.Rows.Add({"02.06.2018", "sb", "", "", ""})
        Tabela_Raport.Rows.Add({"03.06.2018", "nd", "", "", ""})
        ' The last column is the end time minus the start time, e.g. 16:00 minus 07:59 gives 8:01.
        Tabela_Raport.Rows.Add({"04.06.2018", "pn", "07:59", "16:00", "8:01"})
        Tabela_Raport.Rows.Add({"05.06.2018", "wt", "07:55", "16:15", "8:20"})
        Tabela_Raport.Rows.Add({"06.06.2018", "sd", "07:54", "16:06", "8:12"})
        Tabela_Raport.Rows.Add({"07.06.2018", "cz", "07:49", "16:09", "8:20"})
        Tabela_Raport.Rows.Add({"08.06.2018", "pt", "07:57", "16:01", "8:04"})
        Tabela_Raport.Rows.Add({"09.06.2018", "sb", "", "", ""})
        Tabela_Raport.Rows.Add({"10.06.2018", "nd", "", "", ""})
        Tabela_Raport.Rows.Add({"11.06.2018", "pn", "07:51", "16:02", "8:11"})
        Tabela_Raport.Rows.Add({"12.06.2018", "wt", "07:58", "16:00", "8:02"})
        Tabela_Raport.Rows.Add({"13.06.2018", "sd", "07:42", "16:10", "8:28"})
        Tabela_Raport.Rows.Add({"14.06.2018", "cz", "07:46", "16:05", "8:19"})
        Tabela_Raport.Rows.Add({"15.06.2018", "pt", "07:59", "16:01", "8:02"})
        Tabela_Raport.Rows.Add({"16.06.2018", "sb", "", "", ""})
        Tabela_Raport.Rows.Add({"17.06.2018", "nd", "", "", ""})
        Tabela_Raport.Rows.Add({"18.06.2018", "pn", "07:54", "16:03", "8:09"})
        Tabela_Raport.Rows.Add({"19.06.2018", "wt", "07:57", "16:05", "8:08"})
        Tabela_Raport.Rows.Add({"20.06.2018", "sd", "07:58", "16:02", "8:04"})
        Tabela_Raport.Rows.Add({"21.06.2018", "cz", "07:55", "16:05", "8:10"})
        Tabela_Raport.Rows.Add({"22.06.2018", "pt", "07:49", "16:11", "8:22"})
        Tabela_Raport.Rows.Add({"23.06.2018", "sb", "", "", ""})
        Tabela_Raport.Rows.Add({"24.06.2018", "nd", "", "", ""})
        Tabela_Raport.Rows.Add({"25.06.2018", "pn", "07:59", "16:03", "8:04"})
        Tabela_Raport.Rows.Add({"26.06.2018", "wt", "07:48", "16:05", "8:17"})
        Tabela_Raport.Rows.Add({"27.06.2018", "sd", "07:59", "16:00", "8:01"})
        Tabela_Raport.Rows.Add({"28.06.2018", "cz", "07:56", "16:01", "8:05"})

        ' The duration still follows the same subtraction: 14:10 minus 09:50 is 4:20.
        Tabela_Raport.Rows.Add({"29.06.2018", "pt", "09:50s", "14:10s", "4:20"})
        Tabela_Raport.Rows.Add({"30.06.2018", "sb", "", "", ""})

        Tabela_Raport.Rows.Add({"", "", "", "", ""})
        ' The total is a literal, not summed from the rows above.
        Tabela_Raport.Rows.Add({"", "", "", "", "167:58"})

        '    POKOLOROWANIE WIERSZA "SUMA"

        Tabela_Raport.Rows(31).Cells(0).Style.BackColor = Color.WhiteSmoke
        ' Together with the line above, these shade row index 31. Rows 0 to 29 hold the thirty
        ' days and row 30 is the blank row, so index 31 is the total row; adding or removing a day
        ' row shifts it.
        Tabela_Raport.Rows(31).Cells(1).Style.BackColor = Color.WhiteSmoke
        Tabela_Raport.Rows(31).Cells(2).Style.BackColor = Color.WhiteSmoke
        Tabela_Raport.Rows(31).Cells(3).Style.BackColor = Color.WhiteSmoke
        Tabela_Raport.Rows(31).Cells(4).Style.BackColor = Color.WhiteSmoke
        Tabela_Raport.Rows(31).Cells(5).Style.BackColor = Color.WhiteSmoke

    End Sub

End Class
