Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form
#Region "Obsługa klawiszy"

    ''' <summary>
    ''' Handler for the report button. It fills the report grid for the card in Raport_karta, for
    ''' the month given by Raport_rok and Raport_miesiac, and then totals the hours. On Error Resume
    ''' Next covers the whole method. Any statement that fails, such as CInt on a non-numeric time
    ''' field, is passed over and the method carries on with the next statement.
    ''' </summary>
    Private Sub Klawisz_raport_miesiaca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_raport_miesiaca.Click
        ' Because the method uses On Error Resume Next, Visual Basic does not allow a Try...Catch
        ' block anywhere in the same method, so structured handling cannot be added next to it.
        ' Err is read only once, after the date conversion. Every other failure is silent and
        ' shows up only as a blank cell, a missing row value or a total that is too low.
        On Error Resume Next
        ' Clear the grid first, so that a second search, or one stopped by the check below, never
        ' shows the previous person's rows.
        Tabela_Raport.Rows.Clear()
        ' The handler runs on the UI thread, so the grid and the form are repainted by hand at
        ' each stage. Otherwise nothing new would show until the method returns.
        Tabela_Raport.Refresh()
        ' The card grid's selection colour is the flag that a person has been chosen. Any other
        ' colour stops here, with the report grid already cleared and before the progress bar or
        ' the file are touched.
        If Tabela_Karty.RowsDefaultCellStyle.SelectionBackColor <> Color.Yellow Then
            ' The critical message box is modal, so the handler waits here until the user closes
            ' it. The progress bar has not been changed yet, so nothing needs to be reset before
            ' leaving.
            MsgBox("proszę wskazać osobę", MsgBoxStyle.Critical, "Zalvanix")
            ' Leaving here keeps the report grid empty but does not touch Suma_godzin. The label
            ' can therefore still show the total from an earlier report while the grid is blank.
            Exit Sub
        End If
        ' The progress bar counts three stages: rows built, values reset and file read. It is put
        ' back to 0 at the end.
        Tasma.Minimum = 0
        ' Minimum and Maximum are set on every run before Value changes. ProgressBar rejects a
        ' Value outside its range, so the stage numbers 1 to 3 used below must stay within 0 to 3.
        Tasma.Maximum = 3

        ' This starts from the 0 left by the previous run, so it shows stage 1.
        Tasma.Value = Tasma.Value + 1
        ' Me.Refresh repaints the whole form, progress bar included, at once instead of waiting
        ' for the message loop, which cannot run while this handler is busy.
        Me.Refresh()
        'Tworzenie miesiąca
        Dim Data_tymczasowa As DateTime

        ' Miesiac is a separate variable because Data_tymczasowa is moved forward one day per
        ' pass. The loop needs a fixed value to compare against, and comparing the walking date
        ' with itself would never end the loop.
        Dim Miesiac As DateTime
        ' Dzien_s holds the two-letter weekday text that goes into column 1 of each day row.
        Dim Dzien_s As String
        ' The date is parsed from the year and month texts joined with dashes and day 01. The same
        ' two texts, joined with nothing between them, form the file name below. So year text Y
        ' and month text M give the date Y-M-01 and the file YM.txt, and the month has to be
        ' written the same way for both.
        Err.Clear()
        ' The String is turned into a DateTime by Visual Basic's implicit conversion, which
        ' compiles only with Option Strict Off. If the joined text is not a date, the conversion
        ' raises an error. Resume Next passes over it, Data_tymczasowa keeps its default value,
        ' and Err.Number records the failure for the test on the next line.
        Data_tymczasowa = Raport_rok.Text & "-" & Raport_miesiac.Text & "-01"
        ' In a single-line If, every statement after Then, separated by colons, runs only when the
        ' test is true. The bar is set back to 0 because stage 1 is already showing. The grid
        ' stays empty here, because day rows are added only after this check.
        If Err.Number <> 0 Then Tasma.Value = 0 : MsgBox("Brak raportu " & Raport_rok.Text & "-" & Raport_miesiac.Text, MsgBoxStyle.Critical, "Zalvanix") : Exit Sub
        ' Miesiac keeps the first day of the chosen month. Only its Month is used, to stop the
        ' loop below.
        Miesiac = Data_tymczasowa
        ' For any date exactly one of the seven weekday tests in the loop is true. This starting
        ' value is therefore overwritten before the first row is added and never reaches the grid.
        Dzien_s = ""
        ' Minutes worked on days 1 to 31. Each stays 0 for a day with no entry and exit pair, so
        ' the sum below only counts complete days.
        Dim Praca_1, Praca_2, Praca_3, Praca_4, Praca_5, Praca_6, Praca_7, Praca_8 As Integer
        ' In Visual Basic .NET a Dim list with a single As clause gives that type to every name in
        ' the list. Praca_1 to Praca_31 are therefore all Integer, not Object.
        Dim Praca_9, Praca_10, Praca_11, Praca_12, Praca_13, Praca_14, Praca_15, Praca_16 As Integer
        Dim Praca_17, Praca_18, Praca_19, Praca_20, Praca_21, Praca_22, Praca_23, Praca_24 As Integer
        Dim Praca_25, Praca_26, Praca_27, Praca_28, Praca_29, Praca_30, Praca_31 As Integer
        ' With valid clock times a day's span is below 1440 minutes. Even 31 full days, 31 * 1439
        ' = 44609 minutes, stay far inside Integer range.
        Dim Praca_suma As Integer

        ' One row per calendar day, starting at row 0 for day 1. The loop stops when adding a day
        ' rolls into the next month, so it writes 28 to 31 rows.
        Do While Data_tymczasowa.Month = Miesiac.Month
            ' The seven tests are independent and exactly one of them matches any date. Their
            ' order does not matter, and an ElseIf chain would give the same result.
            If Data_tymczasowa.DayOfWeek = DayOfWeek.Monday Then Dzien_s = "pn"
            If Data_tymczasowa.DayOfWeek = DayOfWeek.Tuesday Then Dzien_s = "wt"
            If Data_tymczasowa.DayOfWeek = DayOfWeek.Wednesday Then Dzien_s = "sd"
            If Data_tymczasowa.DayOfWeek = DayOfWeek.Thursday Then Dzien_s = "cz"
            If Data_tymczasowa.DayOfWeek = DayOfWeek.Friday Then Dzien_s = "pt"
            If Data_tymczasowa.DayOfWeek = DayOfWeek.Saturday Then Dzien_s = "sb"
            ' DayOfWeek is the system enum, so these abbreviations do not depend on the machine's
            ' culture. The date text in column 0 does: CStr writes a midnight value in the current
            ' culture's short date format without a time part.
            If Data_tymczasowa.DayOfWeek = DayOfWeek.Sunday Then Dzien_s = "nd"
            ' Column 0 gets the date as text and column 1 the weekday abbreviation. Columns 2 to 4
            ' are filled later with entry, exit and hours.
            Tabela_Raport.Rows.Add(CStr(Data_tymczasowa), Dzien_s)
            ' AddDays(1) moves to the next calendar day. After the last day of December it rolls
            ' into January of the next year, and Month 1 differs from 12, so the loop ends there
            ' just as it does at any other month change.
            Data_tymczasowa = Data_tymczasowa.AddDays(1)
        Loop
        ' Pad the grid to 32 rows so that rows 0 to 30 exist for days 1 to 31 in any month, and
        ' row 31 always holds the total. In a 28-day month rows 28 to 30 stay blank. A record for
        ' a day the month does not have still writes into one of these blank rows and counts in
        ' the total.
        Do While Tabela_Raport.Rows.Count < 32
            ' Each pass adds one row of five empty texts. A 31-day month gets one padding row and
            ' a 28-day month gets four. Cells beyond the fifth column get no value from Rows.Add.
            Tabela_Raport.Rows.Add("", "", "", "", "")
        Loop
        ' Shade all six cells of the total row so it stands apart from the day rows.
        Tabela_Raport.Rows(31).Cells(0).Style.BackColor = Color.WhiteSmoke
        ' Index 31 is the 32nd row, which is the last row the padding loop guarantees to exist.
        Tabela_Raport.Rows(31).Cells(1).Style.BackColor = Color.WhiteSmoke
        Tabela_Raport.Rows(31).Cells(2).Style.BackColor = Color.WhiteSmoke
        Tabela_Raport.Rows(31).Cells(3).Style.BackColor = Color.WhiteSmoke
        Tabela_Raport.Rows(31).Cells(4).Style.BackColor = Color.WhiteSmoke
        ' The grid has at least six columns. This handler only shades column 5 and never writes a
        ' value into it.
        Tabela_Raport.Rows(31).Cells(5).Style.BackColor = Color.WhiteSmoke
        ' Stage 2: day rows are in place.
        Tasma.Value = 2
        ' Stage 2 is set as a fixed value, not an increment, so the bar shows 2 whatever the first
        ' step left in Value.
        Me.Refresh()

        ' The number in each name is the day of the month. Raport_godzin* hold the day's earliest
        ' entry and Raport_godzinW_po* the latest exit.
        Dim Raport_godzin1, Raport_godzin3, Raport_godzin5, Raport_godzin7, Raport_godzin9, Raport_godzin11, Raport_godzin13, Raport_godzin15 As String
        ' Each day has its own local here, not an element of an array. So every day also has its
        ' own copy of the scan branch, the display block and its term in the sum below, and any
        ' change to the rule for one day must be repeated for all 31.
        Dim Raport_godzin2, Raport_godzin4, Raport_godzin6, Raport_godzin8, Raport_godzin10, Raport_godzin12, Raport_godzin14, Raport_godzin16 As String
        Dim Raport_godzin17, Raport_godzin19, Raport_godzin21, Raport_godzin23, Raport_godzin25, Raport_godzin27, Raport_godzin29, Raport_godzin31 As String
        Dim Raport_godzin18, Raport_godzin20, Raport_godzin22, Raport_godzin24, Raport_godzin26, Raport_godzin28, Raport_godzin30 As String

        ' Each value is "HHMM", or "HHMM" followed by "s", so it is four or five characters long.
        ' Empty means no record of that kind for that day.
        Dim Raport_godzinW_po1, Raport_godzinW_po3, Raport_godzinW_po5, Raport_godzinW_po7, Raport_godzinW_po9, Raport_godzinW_po11, Raport_godzinW_po13, Raport_godzinW_po15 As String
        ' The exit names mirror the entry names one for one. Day n's span is always computed from
        ' Raport_godzinW_po n and Raport_godzin n, and it lands in grid row n - 1.
        Dim Raport_godzinW_po2, Raport_godzinW_po4, Raport_godzinW_po6, Raport_godzinW_po8, Raport_godzinW_po10, Raport_godzinW_po12, Raport_godzinW_po14, Raport_godzinW_po16 As String
        Dim Raport_godzinW_po17, Raport_godzinW_po19, Raport_godzinW_po21, Raport_godzinW_po23, Raport_godzinW_po25, Raport_godzinW_po27, Raport_godzinW_po29, Raport_godzinW_po31 As String
        Dim Raport_godzinW_po18, Raport_godzinW_po20, Raport_godzinW_po22, Raport_godzinW_po24, Raport_godzinW_po26, Raport_godzinW_po28, Raport_godzinW_po30 As String

        ' An empty string is the "nothing found yet" state the scan tests for. Each run starts
        ' every day from it.
        Raport_godzin1 = ""
        Raport_godzin3 = ""
        Raport_godzin5 = ""
        Raport_godzin7 = ""
        Raport_godzin9 = ""
        Raport_godzin11 = ""
        Raport_godzin13 = ""
        Raport_godzin15 = ""

        Raport_godzin2 = ""
        Raport_godzin4 = ""
        Raport_godzin6 = ""
        Raport_godzin8 = ""
        Raport_godzin10 = ""
        Raport_godzin12 = ""
        Raport_godzin14 = ""
        Raport_godzin16 = ""

        Raport_godzin17 = ""
        Raport_godzin19 = ""
        Raport_godzin21 = ""
        Raport_godzin23 = ""
        Raport_godzin25 = ""
        Raport_godzin27 = ""
        Raport_godzin29 = ""
        Raport_godzin31 = ""

        Raport_godzin18 = ""
        Raport_godzin20 = ""
        Raport_godzin22 = ""
        Raport_godzin24 = ""
        Raport_godzin26 = ""
        Raport_godzin28 = ""
        Raport_godzin30 = ""

        ' Exit values follow the same rule that empty means absent. A day whose exit stays empty
        ' gets no exit cell and no hours, even if its entry was found.
        Raport_godzinW_po1 = ""
        Raport_godzinW_po3 = ""
        Raport_godzinW_po5 = ""
        Raport_godzinW_po7 = ""
        Raport_godzinW_po9 = ""
        Raport_godzinW_po11 = ""
        Raport_godzinW_po13 = ""
        Raport_godzinW_po15 = ""

        ' The resets follow the same odd-then-even grouping as the declarations. The order has no
        ' effect. What matters is that all 62 strings, 31 entries and 31 exits, are empty before
        ' the file is opened.
        Raport_godzinW_po2 = ""
        Raport_godzinW_po4 = ""
        Raport_godzinW_po6 = ""
        Raport_godzinW_po8 = ""
        Raport_godzinW_po10 = ""
        Raport_godzinW_po12 = ""
        Raport_godzinW_po14 = ""
        Raport_godzinW_po16 = ""

        Raport_godzinW_po17 = ""
        Raport_godzinW_po19 = ""
        Raport_godzinW_po21 = ""
        Raport_godzinW_po23 = ""
        Raport_godzinW_po25 = ""
        Raport_godzinW_po27 = ""
        Raport_godzinW_po29 = ""
        Raport_godzinW_po31 = ""

        Raport_godzinW_po18 = ""
        Raport_godzinW_po20 = ""
        Raport_godzinW_po22 = ""
        Raport_godzinW_po24 = ""
        Raport_godzinW_po26 = ""
        Raport_godzinW_po28 = ""
        Raport_godzinW_po30 = ""

        ' Visual Basic .NET already starts Integer locals at 0 on each call, so these lines only
        ' restate that default. A day keeps 0 unless its span is computed after the scan.
        Praca_1 = 0
        Praca_2 = 0
        Praca_3 = 0
        Praca_4 = 0
        Praca_5 = 0
        Praca_6 = 0
        Praca_7 = 0
        Praca_8 = 0
        Praca_9 = 0
        Praca_10 = 0
        Praca_11 = 0
        Praca_12 = 0
        Praca_13 = 0
        Praca_14 = 0
        Praca_15 = 0
        Praca_16 = 0
        Praca_17 = 0
        Praca_18 = 0
        Praca_19 = 0
        Praca_20 = 0
        Praca_21 = 0
        Praca_22 = 0
        Praca_23 = 0
        Praca_24 = 0
        Praca_25 = 0
        Praca_26 = 0
        Praca_27 = 0
        Praca_28 = 0
        Praca_29 = 0
        Praca_30 = 0
        Praca_31 = 0
        ' Stage 3: reading the month file.
        Tasma.Value = 3
        ' No statement inside the read loop repaints the form or processes messages. The form
        ' therefore shows stage 3 and does not respond to input until the whole file has been
        ' read.
        Me.Refresh()
        ' One file per month holds records for every card, at a fixed path. Without it the grid
        ' keeps only the date rows and the total shows 0:00.
        If My.Computer.FileSystem.FileExists("C:\Zalvanix\RCP_X\" & Raport_rok.Text & Raport_miesiac.Text & ".txt") Then
            ' Wiersz holds one field returned by Input, and the Mid calls below read it as a
            ' fixed-width record. A field of 10 to 39 characters passes the length test, but
            ' Mid(Wiersz, 39, 2) then returns fewer than two characters. That matches none of the
            ' four event codes, so such a field changes nothing.
            Dim Wiersz As String
            ' File number 6 stays open until FileClose below; opening number 6 again in between
            ' would fail.
            FileOpen(6, "C:\Zalvanix\RCP_X\" & Raport_rok.Text & Raport_miesiac.Text & ".txt", OpenMode.Input)
            ' The loop has no condition of its own, and Exit Do is its only way out. If FileOpen
            ' fails, Resume Next passes over it. The first Input then fails too, Wiersz stays
            ' empty and the loop ends at once, so the report shows date rows only.
            Do
                ' Wiersz is emptied before every read because this is how the loop ends. At end of
                ' file Input raises an error and On Error Resume Next passes over it. Wiersz then
                ' stays empty and the length test below leaves the loop. Without this reset Wiersz
                ' would keep the last record and the loop would repeat it with no end.
                Wiersz = ""
                ' Input reads one comma- or line-delimited field, not a whole line. A record
                ' containing a comma arrives as two shorter reads.
                Input(6, Wiersz)
                ' Any record shorter than 10 characters ends the scan of the whole file, not just
                ' that record. Records after a blank or short line are never read.
                If Len(Wiersz) < 10 Then Exit Do

                ' Record layout as read here, by 1-based character position: 13 to 20 card number,
                ' 31 to 32 day of month, 33 to 34 hour, 35 to 36 minute, 39 to 40 event code. The
                ' card field is compared as text, so it has to equal the text box contents
                ' exactly, leading zeros and padding included. Only the day comes from the record;
                ' the year and month come from the file name.
                If Mid(Wiersz, 13, 8) = Raport_karta.Text Then

                    ' Codes "01" and "21" feed the entry values and keep the earliest time of the
                    ' day. Codes "00" and "20" feed the exit values and keep the latest. A record
                    ' with any other code, or with a day outside 01 to 31, changes nothing.
                    If Mid(Wiersz, 39, 2) = "01" Then
                        ' Inside the entry group, the two day characters choose which of the 31
                        ' variables is updated. The match is on exact text, so days 1 to 9 must
                        ' carry a leading zero. A day written as " 1" or "1 " matches no branch,
                        ' and the record is ignored.
                        If Mid(Wiersz, 31, 2) = "01" Then
                            ' The test "a" & X = "a" holds only while X is still empty. After
                            ' that, the first four characters of the stored text are compared
                            ' numerically with the new HHMM, which drops any trailing "s".
                            ' Example: stored "0805" and a record at 07:45 give 805 > 745, so 0745
                            ' replaces it. An equal time keeps what is already stored.
                            If "a" & Raport_godzin1 = "a" Or Mid(Raport_godzin1, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin1 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "02" Then
                            ' Each branch touches only its own day's variable, so records for
                            ' different days may appear in any order in the file. Example: day 02
                            ' records at 09:10, then 08:55, then 09:00 leave "0855". The second
                            ' record replaces the first because 910 > 855, and the third does not,
                            ' because 855 > 900 is false.
                            If "a" & Raport_godzin2 = "a" Or Mid(Raport_godzin2, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin2 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "03" Then
                            ' The hour and minute are joined as text, so a record at 07:05 is
                            ' stored as "0705" with its leading zero. The display code needs that
                            ' zero, because it splits the value at positions 1-2 and 3-4.
                            If "a" & Raport_godzin3 = "a" Or Mid(Raport_godzin3, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin3 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "04" Then
                            ' The time is read from positions 33 to 36 only. Positions 37 and 38,
                            ' like everything outside the card, day, time and code fields, are not
                            ' used by this method.
                            If "a" & Raport_godzin4 = "a" Or Mid(Raport_godzin4, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin4 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "05" Then
                            If "a" & Raport_godzin5 = "a" Or Mid(Raport_godzin5, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin5 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "06" Then
                            ' Hours and minutes are not range-checked. Whatever two-digit texts
                            ' the record holds are stored and compared as they are.
                            If "a" & Raport_godzin6 = "a" Or Mid(Raport_godzin6, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin6 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "07" Then
                            If "a" & Raport_godzin7 = "a" Or Mid(Raport_godzin7, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin7 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "08" Then
                            ' An entry at 00:00 converts to 0. No later entry for that day can be
                            ' lower, so once 00:00 is stored it stays.
                            If "a" & Raport_godzin8 = "a" Or Mid(Raport_godzin8, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin8 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "09" Then
                            If "a" & Raport_godzin9 = "a" Or Mid(Raport_godzin9, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin9 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "10" Then
                            ' Example of a tie: stored "0800s" and a code "01" record at 08:00
                            ' give 800 > 800, which is false. The marked value stays, because an
                            ' equal time never replaces what is stored.
                            If "a" & Raport_godzin10 = "a" Or Mid(Raport_godzin10, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin10 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "11" Then
                            If "a" & Raport_godzin11 = "a" Or Mid(Raport_godzin11, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin11 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "12" Then
                            If "a" & Raport_godzin12 = "a" Or Mid(Raport_godzin12, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin12 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "13" Then
                            If "a" & Raport_godzin13 = "a" Or Mid(Raport_godzin13, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin13 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "14" Then
                            If "a" & Raport_godzin14 = "a" Or Mid(Raport_godzin14, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin14 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "15" Then
                            ' The event code picks the group before the day is examined. A
                            ' matching record therefore reaches at most one day branch in one of
                            ' the four code groups.
                            If "a" & Raport_godzin15 = "a" Or Mid(Raport_godzin15, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin15 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "16" Then
                            If "a" & Raport_godzin16 = "a" Or Mid(Raport_godzin16, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin16 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "17" Then
                            If "a" & Raport_godzin17 = "a" Or Mid(Raport_godzin17, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin17 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "18" Then
                            If "a" & Raport_godzin18 = "a" Or Mid(Raport_godzin18, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin18 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "19" Then
                            If "a" & Raport_godzin19 = "a" Or Mid(Raport_godzin19, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin19 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "20" Then
                            If "a" & Raport_godzin20 = "a" Or Mid(Raport_godzin20, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin20 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "21" Then
                            ' Day "21" here and code "21" in the outer test are different fields,
                            ' positions 31-32 and 39-40, that only happen to share the same text.
                            If "a" & Raport_godzin21 = "a" Or Mid(Raport_godzin21, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin21 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "22" Then
                            If "a" & Raport_godzin22 = "a" Or Mid(Raport_godzin22, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin22 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "23" Then
                            If "a" & Raport_godzin23 = "a" Or Mid(Raport_godzin23, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin23 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "24" Then
                            If "a" & Raport_godzin24 = "a" Or Mid(Raport_godzin24, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin24 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "25" Then
                            If "a" & Raport_godzin25 = "a" Or Mid(Raport_godzin25, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin25 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "26" Then
                            If "a" & Raport_godzin26 = "a" Or Mid(Raport_godzin26, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin26 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "27" Then
                            If "a" & Raport_godzin27 = "a" Or Mid(Raport_godzin27, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin27 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "28" Then
                            If "a" & Raport_godzin28 = "a" Or Mid(Raport_godzin28, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin28 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "29" Then
                            If "a" & Raport_godzin29 = "a" Or Mid(Raport_godzin29, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin29 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "30" Then
                            If "a" & Raport_godzin30 = "a" Or Mid(Raport_godzin30, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin30 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "31" Then
                            If "a" & Raport_godzin31 = "a" Or Mid(Raport_godzin31, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin31 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        End If
                    ElseIf Mid(Wiersz, 39, 2) = "21" Then
                        If Mid(Wiersz, 31, 2) = "01" Then
                            ' Code "21" is stored the same way as "01" but with "s" appended to
                            ' the time. The marker shows in the grid after the minutes and is
                            ' dropped wherever only the first four characters are read.
                            If "a" & Raport_godzin1 = "a" Or Mid(Raport_godzin1, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin1 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "02" Then
                            ' On equal times the stored value wins. When an "01" record and a "21"
                            ' record carry the same time, the one earlier in the file decides
                            ' whether the marker shows. A strictly earlier time from either code
                            ' replaces the other and takes its own marker with it, or drops the
                            ' marker.
                            If "a" & Raport_godzin2 = "a" Or Mid(Raport_godzin2, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin2 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "03" Then
                            ' Example for day 03: stored "0800" from code "01" and a "21" record
                            ' at 07:58 give 800 > 758. The value becomes "0758s" and later shows
                            ' as 07:58s.
                            If "a" & Raport_godzin3 = "a" Or Mid(Raport_godzin3, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin3 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "04" Then
                            If "a" & Raport_godzin4 = "a" Or Mid(Raport_godzin4, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin4 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "05" Then
                            If "a" & Raport_godzin5 = "a" Or Mid(Raport_godzin5, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin5 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "06" Then
                            If "a" & Raport_godzin6 = "a" Or Mid(Raport_godzin6, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin6 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "07" Then
                            If "a" & Raport_godzin7 = "a" Or Mid(Raport_godzin7, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin7 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "08" Then
                            If "a" & Raport_godzin8 = "a" Or Mid(Raport_godzin8, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin8 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "09" Then
                            If "a" & Raport_godzin9 = "a" Or Mid(Raport_godzin9, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin9 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "10" Then
                            If "a" & Raport_godzin10 = "a" Or Mid(Raport_godzin10, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin10 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "11" Then
                            If "a" & Raport_godzin11 = "a" Or Mid(Raport_godzin11, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin11 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "12" Then
                            If "a" & Raport_godzin12 = "a" Or Mid(Raport_godzin12, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin12 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "13" Then
                            If "a" & Raport_godzin13 = "a" Or Mid(Raport_godzin13, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin13 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "14" Then
                            If "a" & Raport_godzin14 = "a" Or Mid(Raport_godzin14, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin14 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "15" Then
                            ' Only the first four characters of the stored value are compared. A
                            ' stored "0745s" therefore competes as 745, exactly like an unmarked
                            ' "0745".
                            If "a" & Raport_godzin15 = "a" Or Mid(Raport_godzin15, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin15 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "16" Then
                            If "a" & Raport_godzin16 = "a" Or Mid(Raport_godzin16, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin16 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "17" Then
                            If "a" & Raport_godzin17 = "a" Or Mid(Raport_godzin17, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin17 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "18" Then
                            If "a" & Raport_godzin18 = "a" Or Mid(Raport_godzin18, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin18 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "19" Then
                            If "a" & Raport_godzin19 = "a" Or Mid(Raport_godzin19, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin19 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "20" Then
                            ' The "21" group repeats the day chain of the "01" group line for
                            ' line, and the only difference is the appended "s". Any change to the
                            ' day or time rule has to be made in both groups.
                            If "a" & Raport_godzin20 = "a" Or Mid(Raport_godzin20, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin20 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "21" Then
                            If "a" & Raport_godzin21 = "a" Or Mid(Raport_godzin21, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin21 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "22" Then
                            If "a" & Raport_godzin22 = "a" Or Mid(Raport_godzin22, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin22 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "23" Then
                            If "a" & Raport_godzin23 = "a" Or Mid(Raport_godzin23, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin23 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "24" Then
                            If "a" & Raport_godzin24 = "a" Or Mid(Raport_godzin24, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin24 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "25" Then
                            If "a" & Raport_godzin25 = "a" Or Mid(Raport_godzin25, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin25 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "26" Then
                            If "a" & Raport_godzin26 = "a" Or Mid(Raport_godzin26, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin26 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "27" Then
                            If "a" & Raport_godzin27 = "a" Or Mid(Raport_godzin27, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin27 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "28" Then
                            If "a" & Raport_godzin28 = "a" Or Mid(Raport_godzin28, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin28 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "29" Then
                            If "a" & Raport_godzin29 = "a" Or Mid(Raport_godzin29, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin29 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "30" Then
                            If "a" & Raport_godzin30 = "a" Or Mid(Raport_godzin30, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin30 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "31" Then
                            If "a" & Raport_godzin31 = "a" Or Mid(Raport_godzin31, 1, 4) > (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzin31 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        End If

                    ElseIf Mid(Wiersz, 39, 2) = "00" Then
                        If Mid(Wiersz, 31, 2) = "01" Then
                            ' For exits the comparison is reversed, so a later HHMM replaces the
                            ' stored one. Example: stored "1530" and a record at 16:10 give 1530 <
                            ' 1610, and 1610 is kept.
                            If "a" & Raport_godzinW_po1 = "a" Or Mid(Raport_godzinW_po1, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po1 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "02" Then
                            ' An exit at 00:05 converts to 5, below almost any stored exit. It
                            ' wins only while the day's exit is still empty or holds an earlier
                            ' time such as 00:00.
                            If "a" & Raport_godzinW_po2 = "a" Or Mid(Raport_godzinW_po2, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po2 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "03" Then
                            If "a" & Raport_godzinW_po3 = "a" Or Mid(Raport_godzinW_po3, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po3 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "04" Then
                            ' Exit records write only the Raport_godzinW_po variables and never
                            ' change a day's entry. Entry and exit are compared with each other
                            ' only after the whole file has been read.
                            If "a" & Raport_godzinW_po4 = "a" Or Mid(Raport_godzinW_po4, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po4 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "05" Then
                            If "a" & Raport_godzinW_po5 = "a" Or Mid(Raport_godzinW_po5, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po5 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "06" Then
                            If "a" & Raport_godzinW_po6 = "a" Or Mid(Raport_godzinW_po6, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po6 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "07" Then
                            If "a" & Raport_godzinW_po7 = "a" Or Mid(Raport_godzinW_po7, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po7 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "08" Then
                            If "a" & Raport_godzinW_po8 = "a" Or Mid(Raport_godzinW_po8, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po8 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "09" Then
                            ' Example for day 09: exits at 15:30, 17:05 and 16:40, in that order,
                            ' leave "1705". The second replaces the first because 1530 < 1705, and
                            ' the third does not, because 1705 < 1640 is false.
                            If "a" & Raport_godzinW_po9 = "a" Or Mid(Raport_godzinW_po9, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po9 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "10" Then
                            If "a" & Raport_godzinW_po10 = "a" Or Mid(Raport_godzinW_po10, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po10 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "11" Then
                            If "a" & Raport_godzinW_po11 = "a" Or Mid(Raport_godzinW_po11, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po11 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "12" Then
                            If "a" & Raport_godzinW_po12 = "a" Or Mid(Raport_godzinW_po12, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po12 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "13" Then
                            If "a" & Raport_godzinW_po13 = "a" Or Mid(Raport_godzinW_po13, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po13 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "14" Then
                            If "a" & Raport_godzinW_po14 = "a" Or Mid(Raport_godzinW_po14, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po14 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "15" Then
                            If "a" & Raport_godzinW_po15 = "a" Or Mid(Raport_godzinW_po15, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po15 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "16" Then
                            If "a" & Raport_godzinW_po16 = "a" Or Mid(Raport_godzinW_po16, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po16 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "17" Then
                            If "a" & Raport_godzinW_po17 = "a" Or Mid(Raport_godzinW_po17, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po17 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "18" Then
                            If "a" & Raport_godzinW_po18 = "a" Or Mid(Raport_godzinW_po18, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po18 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "19" Then
                            If "a" & Raport_godzinW_po19 = "a" Or Mid(Raport_godzinW_po19, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po19 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "20" Then
                            If "a" & Raport_godzinW_po20 = "a" Or Mid(Raport_godzinW_po20, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po20 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "21" Then
                            If "a" & Raport_godzinW_po21 = "a" Or Mid(Raport_godzinW_po21, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po21 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "22" Then
                            If "a" & Raport_godzinW_po22 = "a" Or Mid(Raport_godzinW_po22, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po22 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "23" Then
                            If "a" & Raport_godzinW_po23 = "a" Or Mid(Raport_godzinW_po23, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po23 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "24" Then
                            If "a" & Raport_godzinW_po24 = "a" Or Mid(Raport_godzinW_po24, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po24 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "25" Then
                            If "a" & Raport_godzinW_po25 = "a" Or Mid(Raport_godzinW_po25, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po25 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "26" Then
                            If "a" & Raport_godzinW_po26 = "a" Or Mid(Raport_godzinW_po26, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po26 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "27" Then
                            If "a" & Raport_godzinW_po27 = "a" Or Mid(Raport_godzinW_po27, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po27 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "28" Then
                            If "a" & Raport_godzinW_po28 = "a" Or Mid(Raport_godzinW_po28, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po28 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "29" Then
                            If "a" & Raport_godzinW_po29 = "a" Or Mid(Raport_godzinW_po29, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po29 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "30" Then
                            If "a" & Raport_godzinW_po30 = "a" Or Mid(Raport_godzinW_po30, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po30 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        ElseIf Mid(Wiersz, 31, 2) = "31" Then
                            If "a" & Raport_godzinW_po31 = "a" Or Mid(Raport_godzinW_po31, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po31 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2)

                        End If
                    ElseIf Mid(Wiersz, 39, 2) = "20" Then
                        If Mid(Wiersz, 31, 2) = "01" Then
                            ' Code "20" is stored like "00" with "s" appended.
                            If "a" & Raport_godzinW_po1 = "a" Or Mid(Raport_godzinW_po1, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po1 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "02" Then
                            ' Ties work as they do for entries: between an "00" and a "20" record
                            ' with the same time, the one earlier in the file decides the marker.
                            ' A strictly later time from either code replaces the stored one, with
                            ' its own marker or none.
                            If "a" & Raport_godzinW_po2 = "a" Or Mid(Raport_godzinW_po2, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po2 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "03" Then
                            If "a" & Raport_godzinW_po3 = "a" Or Mid(Raport_godzinW_po3, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po3 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "04" Then
                            If "a" & Raport_godzinW_po4 = "a" Or Mid(Raport_godzinW_po4, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po4 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "05" Then
                            If "a" & Raport_godzinW_po5 = "a" Or Mid(Raport_godzinW_po5, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po5 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "06" Then
                            If "a" & Raport_godzinW_po6 = "a" Or Mid(Raport_godzinW_po6, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po6 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "07" Then
                            ' Example for day 07: stored "1600" and a "20" record at 16:45 give
                            ' 1600 < 1645. The exit becomes "1645s" and shows as 16:45s.
                            If "a" & Raport_godzinW_po7 = "a" Or Mid(Raport_godzinW_po7, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po7 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "08" Then
                            If "a" & Raport_godzinW_po8 = "a" Or Mid(Raport_godzinW_po8, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po8 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "09" Then
                            If "a" & Raport_godzinW_po9 = "a" Or Mid(Raport_godzinW_po9, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po9 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "10" Then
                            If "a" & Raport_godzinW_po10 = "a" Or Mid(Raport_godzinW_po10, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po10 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "11" Then
                            If "a" & Raport_godzinW_po11 = "a" Or Mid(Raport_godzinW_po11, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po11 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "12" Then
                            If "a" & Raport_godzinW_po12 = "a" Or Mid(Raport_godzinW_po12, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po12 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "13" Then
                            If "a" & Raport_godzinW_po13 = "a" Or Mid(Raport_godzinW_po13, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po13 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "14" Then
                            If "a" & Raport_godzinW_po14 = "a" Or Mid(Raport_godzinW_po14, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po14 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "15" Then
                            If "a" & Raport_godzinW_po15 = "a" Or Mid(Raport_godzinW_po15, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po15 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "16" Then
                            If "a" & Raport_godzinW_po16 = "a" Or Mid(Raport_godzinW_po16, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po16 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "17" Then
                            If "a" & Raport_godzinW_po17 = "a" Or Mid(Raport_godzinW_po17, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po17 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "18" Then
                            If "a" & Raport_godzinW_po18 = "a" Or Mid(Raport_godzinW_po18, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po18 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "19" Then
                            If "a" & Raport_godzinW_po19 = "a" Or Mid(Raport_godzinW_po19, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po19 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "20" Then
                            If "a" & Raport_godzinW_po20 = "a" Or Mid(Raport_godzinW_po20, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po20 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "21" Then
                            If "a" & Raport_godzinW_po21 = "a" Or Mid(Raport_godzinW_po21, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po21 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "22" Then
                            If "a" & Raport_godzinW_po22 = "a" Or Mid(Raport_godzinW_po22, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po22 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "23" Then
                            If "a" & Raport_godzinW_po23 = "a" Or Mid(Raport_godzinW_po23, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po23 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "24" Then
                            If "a" & Raport_godzinW_po24 = "a" Or Mid(Raport_godzinW_po24, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po24 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "25" Then
                            If "a" & Raport_godzinW_po25 = "a" Or Mid(Raport_godzinW_po25, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po25 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "26" Then
                            If "a" & Raport_godzinW_po26 = "a" Or Mid(Raport_godzinW_po26, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po26 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "27" Then
                            If "a" & Raport_godzinW_po27 = "a" Or Mid(Raport_godzinW_po27, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po27 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "28" Then
                            If "a" & Raport_godzinW_po28 = "a" Or Mid(Raport_godzinW_po28, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po28 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "29" Then
                            If "a" & Raport_godzinW_po29 = "a" Or Mid(Raport_godzinW_po29, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po29 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "30" Then
                            If "a" & Raport_godzinW_po30 = "a" Or Mid(Raport_godzinW_po30, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po30 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        ElseIf Mid(Wiersz, 31, 2) = "31" Then
                            ' After the last day branch the loop reads the next field. Each field
                            ' is checked once against card, code and day and then left behind, so
                            ' the file is read in a single forward pass up to the first short
                            ' field.
                            If "a" & Raport_godzinW_po31 = "a" Or Mid(Raport_godzinW_po31, 1, 4) < (CInt(Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2))) Then Raport_godzinW_po31 = Mid(Wiersz, 33, 2) & Mid(Wiersz, 35, 2) & "s"

                        End If
                    End If
                End If
            Loop
            ' Release file number 6 so the next search can open it again.
            FileClose(6)
        Else
            ' Shown when the chosen month has no file; the date rows stay on screen.
            MsgBox("Brak raportu " & Raport_rok.Text & "-" & Raport_miesiac.Text, MsgBoxStyle.Critical, "Zalvanix")
        End If
        ' Godziny robocze
        If Len(Raport_godzin1) > 3 Then Tabela_Raport.Rows(0).Cells(2).Value = Mid(Raport_godzin1, 1, 2) & ":" & Mid(Raport_godzin1, 3, 2) & Mid(Raport_godzin1, 5)
        ' Mid from position 5 returns an empty string for a four-character value and "s" for a
        ' five-character one, so the marker ends up after the minutes. Example: "1610" shows as
        ' 16:10 and "1610s" as 16:10s. The Len above 3 test excludes only the empty value.
        If Len(Raport_godzinW_po1) > 3 Then Tabela_Raport.Rows(0).Cells(3).Value = Mid(Raport_godzinW_po1, 1, 2) & ":" & Mid(Raport_godzinW_po1, 3, 2) & Mid(Raport_godzinW_po1, 5)
        ' Each stored value is 4 or 5 characters, so a combined length above 6 happens only when
        ' both the entry and the exit for the day exist. A day with only one of them shows that
        ' time but adds nothing to the total.
        If Len(Raport_godzin1 & Raport_godzinW_po1) > 6 Then
            ' The exit must be later than the entry as a plain clock reading. An exit at or before
            ' the entry, such as a shift running past midnight, leaves the hours cell blank and
            ' that day's minutes at 0.
            If CInt(Mid(Raport_godzinW_po1, 1, 4)) > CInt(Mid(Raport_godzin1, 1, 4)) Then
                ' Minutes worked is exit minus entry, each turned into minutes since midnight.
                ' Example: entry 0745 and exit 1610 give 16*60+10 - 7*60 - 45 = 970 - 465 = 505.
                Praca_1 = (CInt(Mid(Raport_godzinW_po1, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po1, 3, 2)) - (CInt(Mid(Raport_godzin1, 1, 2)) * 60) - (CInt(Mid(Raport_godzin1, 3, 2)))
                ' Shown as hours and two-digit minutes. Example: 505 \ 60 = 8 and 505 Mod 60 = 25,
                ' and Mid(100 + 25, 2) gives "25", so the cell reads 8:25. A remainder of 5
                ' becomes "105" and then "05".
                Tabela_Raport.Rows(0).Cells(4).Value = Praca_1 \ 60 & ":" & Mid(100 + Praca_1 Mod 60, 2)
            End If
        End If
        ' Day 2 goes to row 1. Every block writes day n into row n - 1, with the entry in column
        ' 2, the exit in column 3 and the hours in column 4.
        If Len(Raport_godzin2) > 3 Then Tabela_Raport.Rows(1).Cells(2).Value = Mid(Raport_godzin2, 1, 2) & ":" & Mid(Raport_godzin2, 3, 2) & Mid(Raport_godzin2, 5)
        If Len(Raport_godzinW_po2) > 3 Then Tabela_Raport.Rows(1).Cells(3).Value = Mid(Raport_godzinW_po2, 1, 2) & ":" & Mid(Raport_godzinW_po2, 3, 2) & Mid(Raport_godzinW_po2, 5)
        If Len(Raport_godzin2 & Raport_godzinW_po2) > 6 Then
            ' HHMM numbers put times in the same order as minutes since midnight as long as the
            ' minutes are below 60. Example: entry 0930 and exit 0929 give 929 > 930, which is
            ' false, so the day shows both times and no hours.
            If CInt(Mid(Raport_godzinW_po2, 1, 4)) > CInt(Mid(Raport_godzin2, 1, 4)) Then
                ' Example: entry "0600s" and exit "1415" give 14*60+15 - 6*60 - 0 = 855 - 360 =
                ' 495. The marker plays no part, because only positions 1 to 4 are read.
                Praca_2 = (CInt(Mid(Raport_godzinW_po2, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po2, 3, 2)) - (CInt(Mid(Raport_godzin2, 1, 2)) * 60) - (CInt(Mid(Raport_godzin2, 3, 2)))
                ' Operator precedence reads this as (Praca_2 \ 60) & ":" & Mid(100 + (Praca_2 Mod
                ' 60), 2). Mod is applied before +, and & joins last. For 495 that gives 8 and 100
                ' + 15 = 115, then "15", so the cell shows 8:15.
                Tabela_Raport.Rows(1).Cells(4).Value = Praca_2 \ 60 & ":" & Mid(100 + Praca_2 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin3) > 3 Then Tabela_Raport.Rows(2).Cells(2).Value = Mid(Raport_godzin3, 1, 2) & ":" & Mid(Raport_godzin3, 3, 2) & Mid(Raport_godzin3, 5)
        If Len(Raport_godzinW_po3) > 3 Then Tabela_Raport.Rows(2).Cells(3).Value = Mid(Raport_godzinW_po3, 1, 2) & ":" & Mid(Raport_godzinW_po3, 3, 2) & Mid(Raport_godzinW_po3, 5)
        ' Example of a half-recorded day: entry "0800" with an empty exit gives a combined length
        ' of 4, not above 6. Only the entry cell is filled, and Praca_3 stays 0.
        If Len(Raport_godzin3 & Raport_godzinW_po3) > 6 Then
            If CInt(Mid(Raport_godzinW_po3, 1, 4)) > CInt(Mid(Raport_godzin3, 1, 4)) Then
                ' Every step works in whole minutes, so there is no rounding anywhere between the
                ' stored times and the value that is shown.
                Praca_3 = (CInt(Mid(Raport_godzinW_po3, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po3, 3, 2)) - (CInt(Mid(Raport_godzin3, 1, 2)) * 60) - (CInt(Mid(Raport_godzin3, 3, 2)))
                Tabela_Raport.Rows(2).Cells(4).Value = Praca_3 \ 60 & ":" & Mid(100 + Praca_3 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin4) > 3 Then Tabela_Raport.Rows(3).Cells(2).Value = Mid(Raport_godzin4, 1, 2) & ":" & Mid(Raport_godzin4, 3, 2) & Mid(Raport_godzin4, 5)
        If Len(Raport_godzinW_po4) > 3 Then Tabela_Raport.Rows(3).Cells(3).Value = Mid(Raport_godzinW_po4, 1, 2) & ":" & Mid(Raport_godzinW_po4, 3, 2) & Mid(Raport_godzinW_po4, 5)
        If Len(Raport_godzin4 & Raport_godzinW_po4) > 6 Then
            ' Equal entry and exit, such as "1200" and "1200", fail the strict test. The hours
            ' cell stays blank instead of showing 0:00.
            If CInt(Mid(Raport_godzinW_po4, 1, 4)) > CInt(Mid(Raport_godzin4, 1, 4)) Then
                Praca_4 = (CInt(Mid(Raport_godzinW_po4, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po4, 3, 2)) - (CInt(Mid(Raport_godzin4, 1, 2)) * 60) - (CInt(Mid(Raport_godzin4, 3, 2)))
                ' \ is integer division. A span of 59 minutes gives 0 and "59", so anything under
                ' an hour shows as 0:59 or less.
                Tabela_Raport.Rows(3).Cells(4).Value = Praca_4 \ 60 & ":" & Mid(100 + Praca_4 Mod 60, 2)
            End If
        End If

        ' When the file was missing or no record matched the card, every variable is still empty.
        ' None of these assignments runs, and columns 2 to 4 stay as Rows.Add left them.
        If Len(Raport_godzin5) > 3 Then Tabela_Raport.Rows(4).Cells(2).Value = Mid(Raport_godzin5, 1, 2) & ":" & Mid(Raport_godzin5, 3, 2) & Mid(Raport_godzin5, 5)
        If Len(Raport_godzinW_po5) > 3 Then Tabela_Raport.Rows(4).Cells(3).Value = Mid(Raport_godzinW_po5, 1, 2) & ":" & Mid(Raport_godzinW_po5, 3, 2) & Mid(Raport_godzinW_po5, 5)
        If Len(Raport_godzin5 & Raport_godzinW_po5) > 6 Then
            If CInt(Mid(Raport_godzinW_po5, 1, 4)) > CInt(Mid(Raport_godzin5, 1, 4)) Then
                ' Example: entry 2200 and exit 2330 give 1410 - 1320 = 90, shown as 1:30.
                Praca_5 = (CInt(Mid(Raport_godzinW_po5, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po5, 3, 2)) - (CInt(Mid(Raport_godzin5, 1, 2)) * 60) - (CInt(Mid(Raport_godzin5, 3, 2)))
                Tabela_Raport.Rows(4).Cells(4).Value = Praca_5 \ 60 & ":" & Mid(100 + Praca_5 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin6) > 3 Then Tabela_Raport.Rows(5).Cells(2).Value = Mid(Raport_godzin6, 1, 2) & ":" & Mid(Raport_godzin6, 3, 2) & Mid(Raport_godzin6, 5)
        If Len(Raport_godzinW_po6) > 3 Then Tabela_Raport.Rows(5).Cells(3).Value = Mid(Raport_godzinW_po6, 1, 2) & ":" & Mid(Raport_godzinW_po6, 3, 2) & Mid(Raport_godzinW_po6, 5)
        If Len(Raport_godzin6 & Raport_godzinW_po6) > 6 Then
            If CInt(Mid(Raport_godzinW_po6, 1, 4)) > CInt(Mid(Raport_godzin6, 1, 4)) Then
                ' Example: entry 0555 and exit 1405 give 845 - 355 = 490, shown as 8:10.
                Praca_6 = (CInt(Mid(Raport_godzinW_po6, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po6, 3, 2)) - (CInt(Mid(Raport_godzin6, 1, 2)) * 60) - (CInt(Mid(Raport_godzin6, 3, 2)))
                Tabela_Raport.Rows(5).Cells(4).Value = Praca_6 \ 60 & ":" & Mid(100 + Praca_6 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin7) > 3 Then Tabela_Raport.Rows(6).Cells(2).Value = Mid(Raport_godzin7, 1, 2) & ":" & Mid(Raport_godzin7, 3, 2) & Mid(Raport_godzin7, 5)
        If Len(Raport_godzinW_po7) > 3 Then Tabela_Raport.Rows(6).Cells(3).Value = Mid(Raport_godzinW_po7, 1, 2) & ":" & Mid(Raport_godzinW_po7, 3, 2) & Mid(Raport_godzinW_po7, 5)
        If Len(Raport_godzin7 & Raport_godzinW_po7) > 6 Then
            ' Example: entry 0815 and exit 1200 pass because 1200 > 815. They give 720 - 495 =
            ' 225, shown as 3:45.
            If CInt(Mid(Raport_godzinW_po7, 1, 4)) > CInt(Mid(Raport_godzin7, 1, 4)) Then
                Praca_7 = (CInt(Mid(Raport_godzinW_po7, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po7, 3, 2)) - (CInt(Mid(Raport_godzin7, 1, 2)) * 60) - (CInt(Mid(Raport_godzin7, 3, 2)))
                Tabela_Raport.Rows(6).Cells(4).Value = Praca_7 \ 60 & ":" & Mid(100 + Praca_7 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin8) > 3 Then Tabela_Raport.Rows(7).Cells(2).Value = Mid(Raport_godzin8, 1, 2) & ":" & Mid(Raport_godzin8, 3, 2) & Mid(Raport_godzin8, 5)
        If Len(Raport_godzinW_po8) > 3 Then Tabela_Raport.Rows(7).Cells(3).Value = Mid(Raport_godzinW_po8, 1, 2) & ":" & Mid(Raport_godzinW_po8, 3, 2) & Mid(Raport_godzinW_po8, 5)
        If Len(Raport_godzin8 & Raport_godzinW_po8) > 6 Then
            If CInt(Mid(Raport_godzinW_po8, 1, 4)) > CInt(Mid(Raport_godzin8, 1, 4)) Then
                ' Turning both times into minutes before subtracting handles a borrow across the
                ' hour. Example: entry 0850 and exit 0910 give 550 - 530 = 20, shown as 0:20,
                ' where subtracting HHMM directly would give 60.
                Praca_8 = (CInt(Mid(Raport_godzinW_po8, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po8, 3, 2)) - (CInt(Mid(Raport_godzin8, 1, 2)) * 60) - (CInt(Mid(Raport_godzin8, 3, 2)))
                Tabela_Raport.Rows(7).Cells(4).Value = Praca_8 \ 60 & ":" & Mid(100 + Praca_8 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin9) > 3 Then Tabela_Raport.Rows(8).Cells(2).Value = Mid(Raport_godzin9, 1, 2) & ":" & Mid(Raport_godzin9, 3, 2) & Mid(Raport_godzin9, 5)
        If Len(Raport_godzinW_po9) > 3 Then Tabela_Raport.Rows(8).Cells(3).Value = Mid(Raport_godzinW_po9, 1, 2) & ":" & Mid(Raport_godzinW_po9, 3, 2) & Mid(Raport_godzinW_po9, 5)
        If Len(Raport_godzin9 & Raport_godzinW_po9) > 6 Then
            If CInt(Mid(Raport_godzinW_po9, 1, 4)) > CInt(Mid(Raport_godzin9, 1, 4)) Then
                ' Example: entry 0700 and exit 1930 give 1170 - 420 = 750, shown as 12:30.
                Praca_9 = (CInt(Mid(Raport_godzinW_po9, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po9, 3, 2)) - (CInt(Mid(Raport_godzin9, 1, 2)) * 60) - (CInt(Mid(Raport_godzin9, 3, 2)))
                Tabela_Raport.Rows(8).Cells(4).Value = Praca_9 \ 60 & ":" & Mid(100 + Praca_9 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin10) > 3 Then Tabela_Raport.Rows(9).Cells(2).Value = Mid(Raport_godzin10, 1, 2) & ":" & Mid(Raport_godzin10, 3, 2) & Mid(Raport_godzin10, 5)
        If Len(Raport_godzinW_po10) > 3 Then Tabela_Raport.Rows(9).Cells(3).Value = Mid(Raport_godzinW_po10, 1, 2) & ":" & Mid(Raport_godzinW_po10, 3, 2) & Mid(Raport_godzinW_po10, 5)
        If Len(Raport_godzin10 & Raport_godzinW_po10) > 6 Then
            If CInt(Mid(Raport_godzinW_po10, 1, 4)) > CInt(Mid(Raport_godzin10, 1, 4)) Then
                ' Praca_10 is assigned only in this branch. A day that fails either test keeps the
                ' 0 it was given before the scan, so it adds nothing to the sum.
                Praca_10 = (CInt(Mid(Raport_godzinW_po10, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po10, 3, 2)) - (CInt(Mid(Raport_godzin10, 1, 2)) * 60) - (CInt(Mid(Raport_godzin10, 3, 2)))
                Tabela_Raport.Rows(9).Cells(4).Value = Praca_10 \ 60 & ":" & Mid(100 + Praca_10 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin11) > 3 Then Tabela_Raport.Rows(10).Cells(2).Value = Mid(Raport_godzin11, 1, 2) & ":" & Mid(Raport_godzin11, 3, 2) & Mid(Raport_godzin11, 5)
        If Len(Raport_godzinW_po11) > 3 Then Tabela_Raport.Rows(10).Cells(3).Value = Mid(Raport_godzinW_po11, 1, 2) & ":" & Mid(Raport_godzinW_po11, 3, 2) & Mid(Raport_godzinW_po11, 5)
        If Len(Raport_godzin11 & Raport_godzinW_po11) > 6 Then
            ' The test converts only the first four characters of each value. CInt of a whole
            ' five-character value such as "1700s" would raise an error, so marked times could not
            ' be compared.
            If CInt(Mid(Raport_godzinW_po11, 1, 4)) > CInt(Mid(Raport_godzin11, 1, 4)) Then
                Praca_11 = (CInt(Mid(Raport_godzinW_po11, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po11, 3, 2)) - (CInt(Mid(Raport_godzin11, 1, 2)) * 60) - (CInt(Mid(Raport_godzin11, 3, 2)))
                Tabela_Raport.Rows(10).Cells(4).Value = Praca_11 \ 60 & ":" & Mid(100 + Praca_11 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin12) > 3 Then Tabela_Raport.Rows(11).Cells(2).Value = Mid(Raport_godzin12, 1, 2) & ":" & Mid(Raport_godzin12, 3, 2) & Mid(Raport_godzin12, 5)
        If Len(Raport_godzinW_po12) > 3 Then Tabela_Raport.Rows(11).Cells(3).Value = Mid(Raport_godzinW_po12, 1, 2) & ":" & Mid(Raport_godzinW_po12, 3, 2) & Mid(Raport_godzinW_po12, 5)
        If Len(Raport_godzin12 & Raport_godzinW_po12) > 6 Then
            If CInt(Mid(Raport_godzinW_po12, 1, 4)) > CInt(Mid(Raport_godzin12, 1, 4)) Then
                ' Example: entry 0900 and exit 0901 give 541 - 540 = 1. Mid("101", 2) turns it
                ' into "01", so the cell shows 0:01.
                Praca_12 = (CInt(Mid(Raport_godzinW_po12, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po12, 3, 2)) - (CInt(Mid(Raport_godzin12, 1, 2)) * 60) - (CInt(Mid(Raport_godzin12, 3, 2)))
                ' The total below adds the Praca variables, not the text in column 4. Editing a
                ' cell on screen therefore does not change the total row or Suma_godzin.
                Tabela_Raport.Rows(11).Cells(4).Value = Praca_12 \ 60 & ":" & Mid(100 + Praca_12 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin13) > 3 Then Tabela_Raport.Rows(12).Cells(2).Value = Mid(Raport_godzin13, 1, 2) & ":" & Mid(Raport_godzin13, 3, 2) & Mid(Raport_godzin13, 5)
        If Len(Raport_godzinW_po13) > 3 Then Tabela_Raport.Rows(12).Cells(3).Value = Mid(Raport_godzinW_po13, 1, 2) & ":" & Mid(Raport_godzinW_po13, 3, 2) & Mid(Raport_godzinW_po13, 5)
        If Len(Raport_godzin13 & Raport_godzinW_po13) > 6 Then
            If CInt(Mid(Raport_godzinW_po13, 1, 4)) > CInt(Mid(Raport_godzin13, 1, 4)) Then
                Praca_13 = (CInt(Mid(Raport_godzinW_po13, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po13, 3, 2)) - (CInt(Mid(Raport_godzin13, 1, 2)) * 60) - (CInt(Mid(Raport_godzin13, 3, 2)))
                Tabela_Raport.Rows(12).Cells(4).Value = Praca_13 \ 60 & ":" & Mid(100 + Praca_13 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin14) > 3 Then Tabela_Raport.Rows(13).Cells(2).Value = Mid(Raport_godzin14, 1, 2) & ":" & Mid(Raport_godzin14, 3, 2) & Mid(Raport_godzin14, 5)
        If Len(Raport_godzinW_po14) > 3 Then Tabela_Raport.Rows(13).Cells(3).Value = Mid(Raport_godzinW_po14, 1, 2) & ":" & Mid(Raport_godzinW_po14, 3, 2) & Mid(Raport_godzinW_po14, 5)
        If Len(Raport_godzin14 & Raport_godzinW_po14) > 6 Then
            If CInt(Mid(Raport_godzinW_po14, 1, 4)) > CInt(Mid(Raport_godzin14, 1, 4)) Then
                ' Example with both markers: entry "0715s" and exit "1545s" give 945 - 435 = 510,
                ' shown as 8:30.
                Praca_14 = (CInt(Mid(Raport_godzinW_po14, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po14, 3, 2)) - (CInt(Mid(Raport_godzin14, 1, 2)) * 60) - (CInt(Mid(Raport_godzin14, 3, 2)))
                Tabela_Raport.Rows(13).Cells(4).Value = Praca_14 \ 60 & ":" & Mid(100 + Praca_14 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin15) > 3 Then Tabela_Raport.Rows(14).Cells(2).Value = Mid(Raport_godzin15, 1, 2) & ":" & Mid(Raport_godzin15, 3, 2) & Mid(Raport_godzin15, 5)
        If Len(Raport_godzinW_po15) > 3 Then Tabela_Raport.Rows(14).Cells(3).Value = Mid(Raport_godzinW_po15, 1, 2) & ":" & Mid(Raport_godzinW_po15, 3, 2) & Mid(Raport_godzinW_po15, 5)
        If Len(Raport_godzin15 & Raport_godzinW_po15) > 6 Then
            If CInt(Mid(Raport_godzinW_po15, 1, 4)) > CInt(Mid(Raport_godzin15, 1, 4)) Then
                Praca_15 = (CInt(Mid(Raport_godzinW_po15, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po15, 3, 2)) - (CInt(Mid(Raport_godzin15, 1, 2)) * 60) - (CInt(Mid(Raport_godzin15, 3, 2)))
                Tabela_Raport.Rows(14).Cells(4).Value = Praca_15 \ 60 & ":" & Mid(100 + Praca_15 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin16) > 3 Then Tabela_Raport.Rows(15).Cells(2).Value = Mid(Raport_godzin16, 1, 2) & ":" & Mid(Raport_godzin16, 3, 2) & Mid(Raport_godzin16, 5)
        If Len(Raport_godzinW_po16) > 3 Then Tabela_Raport.Rows(15).Cells(3).Value = Mid(Raport_godzinW_po16, 1, 2) & ":" & Mid(Raport_godzinW_po16, 3, 2) & Mid(Raport_godzinW_po16, 5)
        If Len(Raport_godzin16 & Raport_godzinW_po16) > 6 Then
            If CInt(Mid(Raport_godzinW_po16, 1, 4)) > CInt(Mid(Raport_godzin16, 1, 4)) Then
                ' Example: entry 0000 and exit 2359 give 1439 - 0 = 1439, shown as 23:59. That is
                ' the largest span valid clock times can produce.
                Praca_16 = (CInt(Mid(Raport_godzinW_po16, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po16, 3, 2)) - (CInt(Mid(Raport_godzin16, 1, 2)) * 60) - (CInt(Mid(Raport_godzin16, 3, 2)))
                Tabela_Raport.Rows(15).Cells(4).Value = Praca_16 \ 60 & ":" & Mid(100 + Praca_16 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin17) > 3 Then Tabela_Raport.Rows(16).Cells(2).Value = Mid(Raport_godzin17, 1, 2) & ":" & Mid(Raport_godzin17, 3, 2) & Mid(Raport_godzin17, 5)
        If Len(Raport_godzinW_po17) > 3 Then Tabela_Raport.Rows(16).Cells(3).Value = Mid(Raport_godzinW_po17, 1, 2) & ":" & Mid(Raport_godzinW_po17, 3, 2) & Mid(Raport_godzinW_po17, 5)
        If Len(Raport_godzin17 & Raport_godzinW_po17) > 6 Then
            If CInt(Mid(Raport_godzinW_po17, 1, 4)) > CInt(Mid(Raport_godzin17, 1, 4)) Then
                ' Example across noon: entry 1130 and exit 1305 give 785 - 690 = 95, shown as
                ' 1:35.
                Praca_17 = (CInt(Mid(Raport_godzinW_po17, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po17, 3, 2)) - (CInt(Mid(Raport_godzin17, 1, 2)) * 60) - (CInt(Mid(Raport_godzin17, 3, 2)))
                Tabela_Raport.Rows(16).Cells(4).Value = Praca_17 \ 60 & ":" & Mid(100 + Praca_17 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin18) > 3 Then Tabela_Raport.Rows(17).Cells(2).Value = Mid(Raport_godzin18, 1, 2) & ":" & Mid(Raport_godzin18, 3, 2) & Mid(Raport_godzin18, 5)
        If Len(Raport_godzinW_po18) > 3 Then Tabela_Raport.Rows(17).Cells(3).Value = Mid(Raport_godzinW_po18, 1, 2) & ":" & Mid(Raport_godzinW_po18, 3, 2) & Mid(Raport_godzinW_po18, 5)
        If Len(Raport_godzin18 & Raport_godzinW_po18) > 6 Then
            If CInt(Mid(Raport_godzinW_po18, 1, 4)) > CInt(Mid(Raport_godzin18, 1, 4)) Then
                Praca_18 = (CInt(Mid(Raport_godzinW_po18, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po18, 3, 2)) - (CInt(Mid(Raport_godzin18, 1, 2)) * 60) - (CInt(Mid(Raport_godzin18, 3, 2)))
                Tabela_Raport.Rows(17).Cells(4).Value = Praca_18 \ 60 & ":" & Mid(100 + Praca_18 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin19) > 3 Then Tabela_Raport.Rows(18).Cells(2).Value = Mid(Raport_godzin19, 1, 2) & ":" & Mid(Raport_godzin19, 3, 2) & Mid(Raport_godzin19, 5)
        If Len(Raport_godzinW_po19) > 3 Then Tabela_Raport.Rows(18).Cells(3).Value = Mid(Raport_godzinW_po19, 1, 2) & ":" & Mid(Raport_godzinW_po19, 3, 2) & Mid(Raport_godzinW_po19, 5)
        If Len(Raport_godzin19 & Raport_godzinW_po19) > 6 Then
            If CInt(Mid(Raport_godzinW_po19, 1, 4)) > CInt(Mid(Raport_godzin19, 1, 4)) Then
                Praca_19 = (CInt(Mid(Raport_godzinW_po19, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po19, 3, 2)) - (CInt(Mid(Raport_godzin19, 1, 2)) * 60) - (CInt(Mid(Raport_godzin19, 3, 2)))
                Tabela_Raport.Rows(18).Cells(4).Value = Praca_19 \ 60 & ":" & Mid(100 + Praca_19 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin20) > 3 Then Tabela_Raport.Rows(19).Cells(2).Value = Mid(Raport_godzin20, 1, 2) & ":" & Mid(Raport_godzin20, 3, 2) & Mid(Raport_godzin20, 5)
        If Len(Raport_godzinW_po20) > 3 Then Tabela_Raport.Rows(19).Cells(3).Value = Mid(Raport_godzinW_po20, 1, 2) & ":" & Mid(Raport_godzinW_po20, 3, 2) & Mid(Raport_godzinW_po20, 5)
        If Len(Raport_godzin20 & Raport_godzinW_po20) > 6 Then
            If CInt(Mid(Raport_godzinW_po20, 1, 4)) > CInt(Mid(Raport_godzin20, 1, 4)) Then
                ' Example: entry "1000s" and exit "1800s" give 1080 - 600 = 480. Mid("100", 2)
                ' gives "00", so the cell shows 8:00.
                Praca_20 = (CInt(Mid(Raport_godzinW_po20, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po20, 3, 2)) - (CInt(Mid(Raport_godzin20, 1, 2)) * 60) - (CInt(Mid(Raport_godzin20, 3, 2)))
                Tabela_Raport.Rows(19).Cells(4).Value = Praca_20 \ 60 & ":" & Mid(100 + Praca_20 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin21) > 3 Then Tabela_Raport.Rows(20).Cells(2).Value = Mid(Raport_godzin21, 1, 2) & ":" & Mid(Raport_godzin21, 3, 2) & Mid(Raport_godzin21, 5)
        If Len(Raport_godzinW_po21) > 3 Then Tabela_Raport.Rows(20).Cells(3).Value = Mid(Raport_godzinW_po21, 1, 2) & ":" & Mid(Raport_godzinW_po21, 3, 2) & Mid(Raport_godzinW_po21, 5)
        If Len(Raport_godzin21 & Raport_godzinW_po21) > 6 Then
            If CInt(Mid(Raport_godzinW_po21, 1, 4)) > CInt(Mid(Raport_godzin21, 1, 4)) Then
                Praca_21 = (CInt(Mid(Raport_godzinW_po21, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po21, 3, 2)) - (CInt(Mid(Raport_godzin21, 1, 2)) * 60) - (CInt(Mid(Raport_godzin21, 3, 2)))
                Tabela_Raport.Rows(20).Cells(4).Value = Praca_21 \ 60 & ":" & Mid(100 + Praca_21 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin22) > 3 Then Tabela_Raport.Rows(21).Cells(2).Value = Mid(Raport_godzin22, 1, 2) & ":" & Mid(Raport_godzin22, 3, 2) & Mid(Raport_godzin22, 5)
        If Len(Raport_godzinW_po22) > 3 Then Tabela_Raport.Rows(21).Cells(3).Value = Mid(Raport_godzinW_po22, 1, 2) & ":" & Mid(Raport_godzinW_po22, 3, 2) & Mid(Raport_godzinW_po22, 5)
        If Len(Raport_godzin22 & Raport_godzinW_po22) > 6 Then
            If CInt(Mid(Raport_godzinW_po22, 1, 4)) > CInt(Mid(Raport_godzin22, 1, 4)) Then
                Praca_22 = (CInt(Mid(Raport_godzinW_po22, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po22, 3, 2)) - (CInt(Mid(Raport_godzin22, 1, 2)) * 60) - (CInt(Mid(Raport_godzin22, 3, 2)))
                Tabela_Raport.Rows(21).Cells(4).Value = Praca_22 \ 60 & ":" & Mid(100 + Praca_22 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin23) > 3 Then Tabela_Raport.Rows(22).Cells(2).Value = Mid(Raport_godzin23, 1, 2) & ":" & Mid(Raport_godzin23, 3, 2) & Mid(Raport_godzin23, 5)
        If Len(Raport_godzinW_po23) > 3 Then Tabela_Raport.Rows(22).Cells(3).Value = Mid(Raport_godzinW_po23, 1, 2) & ":" & Mid(Raport_godzinW_po23, 3, 2) & Mid(Raport_godzinW_po23, 5)
        If Len(Raport_godzin23 & Raport_godzinW_po23) > 6 Then
            If CInt(Mid(Raport_godzinW_po23, 1, 4)) > CInt(Mid(Raport_godzin23, 1, 4)) Then
                ' Example: entry 0730 and exit 1145 give 705 - 450 = 255, shown as 4:15.
                Praca_23 = (CInt(Mid(Raport_godzinW_po23, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po23, 3, 2)) - (CInt(Mid(Raport_godzin23, 1, 2)) * 60) - (CInt(Mid(Raport_godzin23, 3, 2)))
                Tabela_Raport.Rows(22).Cells(4).Value = Praca_23 \ 60 & ":" & Mid(100 + Praca_23 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin24) > 3 Then Tabela_Raport.Rows(23).Cells(2).Value = Mid(Raport_godzin24, 1, 2) & ":" & Mid(Raport_godzin24, 3, 2) & Mid(Raport_godzin24, 5)
        If Len(Raport_godzinW_po24) > 3 Then Tabela_Raport.Rows(23).Cells(3).Value = Mid(Raport_godzinW_po24, 1, 2) & ":" & Mid(Raport_godzinW_po24, 3, 2) & Mid(Raport_godzinW_po24, 5)
        If Len(Raport_godzin24 & Raport_godzinW_po24) > 6 Then
            If CInt(Mid(Raport_godzinW_po24, 1, 4)) > CInt(Mid(Raport_godzin24, 1, 4)) Then
                Praca_24 = (CInt(Mid(Raport_godzinW_po24, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po24, 3, 2)) - (CInt(Mid(Raport_godzin24, 1, 2)) * 60) - (CInt(Mid(Raport_godzin24, 3, 2)))
                Tabela_Raport.Rows(23).Cells(4).Value = Praca_24 \ 60 & ":" & Mid(100 + Praca_24 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin25) > 3 Then Tabela_Raport.Rows(24).Cells(2).Value = Mid(Raport_godzin25, 1, 2) & ":" & Mid(Raport_godzin25, 3, 2) & Mid(Raport_godzin25, 5)
        If Len(Raport_godzinW_po25) > 3 Then Tabela_Raport.Rows(24).Cells(3).Value = Mid(Raport_godzinW_po25, 1, 2) & ":" & Mid(Raport_godzinW_po25, 3, 2) & Mid(Raport_godzinW_po25, 5)
        If Len(Raport_godzin25 & Raport_godzinW_po25) > 6 Then
            If CInt(Mid(Raport_godzinW_po25, 1, 4)) > CInt(Mid(Raport_godzin25, 1, 4)) Then
                Praca_25 = (CInt(Mid(Raport_godzinW_po25, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po25, 3, 2)) - (CInt(Mid(Raport_godzin25, 1, 2)) * 60) - (CInt(Mid(Raport_godzin25, 3, 2)))
                Tabela_Raport.Rows(24).Cells(4).Value = Praca_25 \ 60 & ":" & Mid(100 + Praca_25 Mod 60, 2)
            End If
        End If

        If Len(Raport_godzin26) > 3 Then Tabela_Raport.Rows(25).Cells(2).Value = Mid(Raport_godzin26, 1, 2) & ":" & Mid(Raport_godzin26, 3, 2) & Mid(Raport_godzin26, 5)
        If Len(Raport_godzinW_po26) > 3 Then Tabela_Raport.Rows(25).Cells(3).Value = Mid(Raport_godzinW_po26, 1, 2) & ":" & Mid(Raport_godzinW_po26, 3, 2) & Mid(Raport_godzinW_po26, 5)
        If Len(Raport_godzin26 & Raport_godzinW_po26) > 6 Then
            If CInt(Mid(Raport_godzinW_po26, 1, 4)) > CInt(Mid(Raport_godzin26, 1, 4)) Then
                ' Example: entry 0645 and exit 1500 give 900 - 405 = 495, shown as 8:15.
                Praca_26 = (CInt(Mid(Raport_godzinW_po26, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po26, 3, 2)) - (CInt(Mid(Raport_godzin26, 1, 2)) * 60) - (CInt(Mid(Raport_godzin26, 3, 2)))
                Tabela_Raport.Rows(25).Cells(4).Value = Praca_26 \ 60 & ":" & Mid(100 + Praca_26 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin27) > 3 Then Tabela_Raport.Rows(26).Cells(2).Value = Mid(Raport_godzin27, 1, 2) & ":" & Mid(Raport_godzin27, 3, 2) & Mid(Raport_godzin27, 5)
        If Len(Raport_godzinW_po27) > 3 Then Tabela_Raport.Rows(26).Cells(3).Value = Mid(Raport_godzinW_po27, 1, 2) & ":" & Mid(Raport_godzinW_po27, 3, 2) & Mid(Raport_godzinW_po27, 5)
        If Len(Raport_godzin27 & Raport_godzinW_po27) > 6 Then
            If CInt(Mid(Raport_godzinW_po27, 1, 4)) > CInt(Mid(Raport_godzin27, 1, 4)) Then
                Praca_27 = (CInt(Mid(Raport_godzinW_po27, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po27, 3, 2)) - (CInt(Mid(Raport_godzin27, 1, 2)) * 60) - (CInt(Mid(Raport_godzin27, 3, 2)))
                Tabela_Raport.Rows(26).Cells(4).Value = Praca_27 \ 60 & ":" & Mid(100 + Praca_27 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin28) > 3 Then Tabela_Raport.Rows(27).Cells(2).Value = Mid(Raport_godzin28, 1, 2) & ":" & Mid(Raport_godzin28, 3, 2) & Mid(Raport_godzin28, 5)
        If Len(Raport_godzinW_po28) > 3 Then Tabela_Raport.Rows(27).Cells(3).Value = Mid(Raport_godzinW_po28, 1, 2) & ":" & Mid(Raport_godzinW_po28, 3, 2) & Mid(Raport_godzinW_po28, 5)
        If Len(Raport_godzin28 & Raport_godzinW_po28) > 6 Then
            If CInt(Mid(Raport_godzinW_po28, 1, 4)) > CInt(Mid(Raport_godzin28, 1, 4)) Then
                Praca_28 = (CInt(Mid(Raport_godzinW_po28, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po28, 3, 2)) - (CInt(Mid(Raport_godzin28, 1, 2)) * 60) - (CInt(Mid(Raport_godzin28, 3, 2)))
                Tabela_Raport.Rows(27).Cells(4).Value = Praca_28 \ 60 & ":" & Mid(100 + Praca_28 Mod 60, 2)
            End If
        End If

        ' In a month shorter than 29 days, row 28 is a padding row with empty date and weekday
        ' cells. A day 29 record therefore shows its times there with no date beside them.
        If Len(Raport_godzin29) > 3 Then Tabela_Raport.Rows(28).Cells(2).Value = Mid(Raport_godzin29, 1, 2) & ":" & Mid(Raport_godzin29, 3, 2) & Mid(Raport_godzin29, 5)
        If Len(Raport_godzinW_po29) > 3 Then Tabela_Raport.Rows(28).Cells(3).Value = Mid(Raport_godzinW_po29, 1, 2) & ":" & Mid(Raport_godzinW_po29, 3, 2) & Mid(Raport_godzinW_po29, 5)
        If Len(Raport_godzin29 & Raport_godzinW_po29) > 6 Then
            If CInt(Mid(Raport_godzinW_po29, 1, 4)) > CInt(Mid(Raport_godzin29, 1, 4)) Then
                Praca_29 = (CInt(Mid(Raport_godzinW_po29, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po29, 3, 2)) - (CInt(Mid(Raport_godzin29, 1, 2)) * 60) - (CInt(Mid(Raport_godzin29, 3, 2)))
                Tabela_Raport.Rows(28).Cells(4).Value = Praca_29 \ 60 & ":" & Mid(100 + Praca_29 Mod 60, 2)
            End If
        End If
        If Len(Raport_godzin30) > 3 Then Tabela_Raport.Rows(29).Cells(2).Value = Mid(Raport_godzin30, 1, 2) & ":" & Mid(Raport_godzin30, 3, 2) & Mid(Raport_godzin30, 5)
        If Len(Raport_godzinW_po30) > 3 Then Tabela_Raport.Rows(29).Cells(3).Value = Mid(Raport_godzinW_po30, 1, 2) & ":" & Mid(Raport_godzinW_po30, 3, 2) & Mid(Raport_godzinW_po30, 5)
        If Len(Raport_godzin30 & Raport_godzinW_po30) > 6 Then
            If CInt(Mid(Raport_godzinW_po30, 1, 4)) > CInt(Mid(Raport_godzin30, 1, 4)) Then
                ' Example: entry 1210 and exit 1850 give 1130 - 730 = 400, shown as 6:40.
                Praca_30 = (CInt(Mid(Raport_godzinW_po30, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po30, 3, 2)) - (CInt(Mid(Raport_godzin30, 1, 2)) * 60) - (CInt(Mid(Raport_godzin30, 3, 2)))
                Tabela_Raport.Rows(29).Cells(4).Value = Praca_30 \ 60 & ":" & Mid(100 + Praca_30 Mod 60, 2)
            End If
        End If

        ' Row 30 has a date only in 31-day months. In shorter months a day 31 value appears in a
        ' padding row, and its minutes still count in the total.
        If Len(Raport_godzin31) > 3 Then Tabela_Raport.Rows(30).Cells(2).Value = Mid(Raport_godzin31, 1, 2) & ":" & Mid(Raport_godzin31, 3, 2) & Mid(Raport_godzin31, 5)
        If Len(Raport_godzinW_po31) > 3 Then Tabela_Raport.Rows(30).Cells(3).Value = Mid(Raport_godzinW_po31, 1, 2) & ":" & Mid(Raport_godzinW_po31, 3, 2) & Mid(Raport_godzinW_po31, 5)
        If Len(Raport_godzin31 & Raport_godzinW_po31) > 6 Then
            If CInt(Mid(Raport_godzinW_po31, 1, 4)) > CInt(Mid(Raport_godzin31, 1, 4)) Then
                Praca_31 = (CInt(Mid(Raport_godzinW_po31, 1, 2)) * 60) + CInt(Mid(Raport_godzinW_po31, 3, 2)) - (CInt(Mid(Raport_godzin31, 1, 2)) * 60) - (CInt(Mid(Raport_godzin31, 3, 2)))
                ' This is the last day row the blocks can reach. Row 31 is written only after the
                ' sum is formed, so no day value can land in the total row.
                Tabela_Raport.Rows(30).Cells(4).Value = Praca_31 \ 60 & ":" & Mid(100 + Praca_31 Mod 60, 2)
            End If
        End If

        ' The total adds the minutes of all 31 days; days without a computed span hold 0. Example:
        ' two days of 505 and 480 minutes give 985, shown as 16:25. Hours are not wrapped at 24.
        Praca_suma = Praca_1 + Praca_2 + Praca_3 + Praca_4 + Praca_5 + Praca_6 + Praca_7 + Praca_8 + Praca_9 + Praca_10 + Praca_11 + Praca_12 + Praca_13 + Praca_14 + Praca_15 + Praca_16 + Praca_17 + Praca_18 + Praca_19 + Praca_20 + Praca_21 + Praca_22 + Praca_23 + Praca_24 + Praca_25 + Praca_26 + Praca_27 + Praca_28 + Praca_29 + Praca_30 + Praca_31
        ' Row 31 is the shaded total row that the padding above keeps free.
        Tabela_Raport.Rows(31).Cells(4).Value = Praca_suma \ 60 & ":" & Mid(100 + Praca_suma Mod 60, 2)
        ' The same total text also goes into the label below the grid.
        Suma_godzin.Text = Praca_suma \ 60 & ":" & Mid(100 + Praca_suma Mod 60, 2)

        ' Reset the progress bar once the report is complete; the next run counts up from 0.
        Tasma.Value = 0
        ' Neither early exit reaches this line. The selection check leaves before the bar is
        ' moved, and the date check sets the bar back to 0 itself before leaving.
        Me.Refresh()

    End Sub
#End Region


End Class
