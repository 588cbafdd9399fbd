Imports System.Text.RegularExpressions

''' <summary>
''' Exercises the Zdarzenia window: reading reader events into month files, then building, showing,
''' exporting and printing one person's monthly report from them.
''' </summary>
Public Class ZdarzeniaTests

    ' Dwie osoby odbijają karty w czerwcu 2026: wejście 01, wyjście 00, służbowe 21 i 20.
    Private Shared ReadOnly Odbicia As String() = {
        "009C697D 01 2026-06-01 07:45", "009C6116 01 2026-06-01 06:00", "009C697D 01 2026-06-01 08:05",
        "009C697D 00 2026-06-01 12:00", "009C697D 00 2026-06-01 16:10", "009C6116 00 2026-06-01 18:00",
        "009C697D 21 2026-06-02 09:50", "009C697D 20 2026-06-02 14:10",
        "009C697D 01 2026-06-03 07:30",
        "009C697D 01 2026-06-04 15:00", "009C697D 00 2026-06-04 14:00"}

    ' Czytnik z odbiciami, jego zdarzenia odczytane przez Czytaj i wskazana pierwsza osoba.
    Private Function Odczytaj(ByVal Rejestrator As Czytnik) As Zdarzenia
        ' Each string gives a card, an event code and a timestamp, and Odbij stores it in the
        ' reader's event memory.
        For Each Odbicie As String In Odbicia
            Rejestrator.Odbij(Odbicie)
        Next
        Dim Okno As Zdarzenia = Pokaz(Of Zdarzenia)()
        ' Czytaj moves the reader's events into the month file that the report buttons later read.
        Okno.Klawisz_Czytaj.PerformClick()
        ' Row 0 of the card grid is the first person inserted, card 009C697D.
        Kliknij(Okno.Tabela_Karty, 0)
        ' Year and month are set after opening, because the window fills them with the current
        ' month.
        Okno.Raport_rok.Text = "2026"
        Okno.Raport_miesiac.Text = "06"
        Return Okno
    End Function

    ' Raport miesiąca pierwszej osoby za czerwiec 2026, z odbić odczytanych przez Czytaj.
    Private Sub ZRaportem(ByVal Sprawdz As Action(Of Zdarzenia))
        Przygotuj()
        Using Rejestrator As New Czytnik("127.0.0.2")
            Dim Okno As Zdarzenia = Odczytaj(Rejestrator)
            Okno.Klawisz_raport_miesiaca.PerformClick()
            Sprawdz(Okno)
            Okno.Close()
        End Using
    End Sub

    Private Shared Function PdfNaTekst(ByVal Plik As String) As String
        ' With UseShellExecute off, pdftotext is looked up on the PATH. -layout keeps columns
        ' apart, and "-" sends the text to standard output, which is read as UTF-8 so Polish
        ' letters survive.
        Dim Program As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Plik & """ -") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
        Return Program.StandardOutput.ReadToEnd()
    End Function

    Private Sub Przygotuj()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        ' Typ is set directly, because no reader test runs here to store it.
        Wykonaj("UPDATE gate SET Typ = 'E3'")
        Wykonaj("INSERT INTO karty (NazwiskoImie, NumKarty) VALUES ('Lis Magdalena', '009C697D'), ('Wrona Agata', '009C6116')")
    End Sub

    <Fact>
    Public Sub Otwarcie_pokazuje_rejestratory_osoby_i_biezacy_miesiac()
        Przygotuj()
        Dim Okno As Zdarzenia = Pokaz(Of Zdarzenia)()
        Assert.Equal({"0", "Wejście", "E3", "127.0.0.2", "1007"}, {"Num", "Nazwa", "Typ", "Adres", "Port"}.Select(Function(Kolumna) Okno.Tabela_Rejestratory.Rows(0).Cells(Kolumna).Value))
        Assert.Equal("Wrona Agata", Okno.Tabela_Karty.Rows(1).Cells("Nazwisko").Value)
        Assert.Equal(Enumerable.Range(1, 12).Select(Function(Miesiac) Miesiac.ToString("00")), Okno.Raport_miesiac.Items.Cast(Of String)())
        ' Year and month default to the current ones, compared here as yyyyMM.
        Assert.Equal(DateTime.Now.ToString("yyyyMM"), Okno.Raport_rok.Text & Okno.Raport_miesiac.Text)
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Sprawdz_pokazuje_stan_kazdego_rejestratora()
        Przygotuj()
        DodajLinie("1", "Brama", "127.0.0.4")
        ' Repeated because the second line was added after the first UPDATE.
        Wykonaj("UPDATE gate SET Typ = 'E3'")
        ' Czytnik, który nie odpowiada: gniazdo testu przyjmuje jego polecenia i milczy.
        Using Milczacy As Net.Sockets.UdpClient = Gniazdo_czytnika("127.0.0.4"), Rejestrator As New Czytnik("127.0.0.2", "2026-06-01 08:00")
            Rejestrator.Odbij("009C697D 01")
            Dim Okno As Zdarzenia = Pokaz(Of Zdarzenia)()
            Okno.Klawisz_Sprawdz.PerformClick()
            Dim Wiersz As DataGridViewRow = Okno.Tabela_Rejestratory.Rows(0)
            ' One swipe gives Zdarzen 1, and that single event still shows memory use as 0 %.
            Assert.Equal({"OK", "01-06-2026", "08:00", "1", "0 %"}, {"Status", "Data", "Godzina", "Zdarzen", "Zajeta"}.Select(Function(Kolumna) Wiersz.Cells(Kolumna).Value))
            Assert.Equal("ERR", Okno.Tabela_Rejestratory.Rows(1).Cells("Status").Value)
            Okno.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Ustaw_czas_ustawia_zegar_kazdego_rejestratora()
        Przygotuj()
        Using Rejestrator As New Czytnik("127.0.0.2", "2018-06-01 08:00")
            Dim Okno As Zdarzenia = Pokaz(Of Zdarzenia)()
            Okno.Klawisz_Ustaw_czas.PerformClick()
            Assert.Equal(DateTime.Now.ToString("dd-MM-yyyy"), Okno.Tabela_Rejestratory.Rows(0).Cells("Data").Value)
            Okno.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Czytaj_zapisuje_zdarzenia_do_pliku_miesiaca_i_kasuje_je_w_rejestratorze()
        Przygotuj()
        Using Rejestrator As New Czytnik("127.0.0.2")
            Dim Okno As Zdarzenia = Odczytaj(Rejestrator)
            ' Every event falls in one month, so all of them land in that month's yyyyMM.txt file,
            ' one fixed 50-character line each.
            Dim Linie As String() = File.ReadAllLines("C:/Zalvanix/RCP_X/202606.txt")
            Assert.Equal(Odbicia.Length, Linie.Length)
            Assert.All(Linie, Sub(Linia) Assert.Equal(50, Linia.Length))
            ' Karta w znakach 13-20, rok 27-28, miesiąc, dzień, godzina, minuta w 29-36, kod w 39-40.
            Assert.Equal("009C697D 2606020950 21", Mid(Linie(6), 13, 8) & " " & Mid(Linie(6), 27, 10) & " " & Mid(Linie(6), 39, 2))
            ' A second Czytaj adds no lines, because the first one cleared the reader.
            Okno.Klawisz_Czytaj.PerformClick()
            Assert.Equal(Odbicia.Length, File.ReadAllLines("C:/Zalvanix/RCP_X/202606.txt").Length)
            Assert.Equal("zdarzenie 1", Rejestrator.Odbij("009C697D 01"))
            ' Zdarzenie, którego nie da się zapisać w pliku miesiąca, zostaje w rejestratorze.
            Directory.Move("C:/Zalvanix/RCP_X", "C:/Zalvanix/odczyty")
            Okno.Klawisz_Czytaj.PerformClick()
            Assert.Equal("ERR", Okno.Tabela_Rejestratory.Rows(0).Cells("Status").Value)
            Assert.Equal("zdarzenie 2", Rejestrator.Odbij("009C697D 00"))
            Okno.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Raport_miesiaca_pokazuje_dni_wskazanej_osoby_i_sume_godzin()
        ZRaportem(
            Sub(Okno)
                Assert.Equal("009C697D", Okno.Raport_karta.Text)
                ' There are 32 rows: one per day of the 30-day month, then two more, the last
                ' holding the total in cell 4.
                Assert.Equal(32, Okno.Tabela_Raport.Rows.Count)
                Assert.Equal({"01.06.2026", "pn"}, {0, 1}.Select(Function(Komorka) Okno.Tabela_Raport.Rows(0).Cells(Komorka).Value))
                ' Service swipes (codes 21 and 20) carry an s suffix, and 14:10 minus 09:50 gives
                ' 4:20.
                Assert.Equal({"09:50s", "14:10s", "4:20"}, {2, 3, 4}.Select(Function(Komorka) Okno.Tabela_Raport.Rows(1).Cells(Komorka).Value))
                Assert.Equal("30.06.2026", Okno.Tabela_Raport.Rows(29).Cells(0).Value)
                ' The total is 8:25 from day one plus 4:20 from day two, which is 12:45; days
                ' three and four add nothing.
                Assert.Equal("12:45", Okno.Suma_godzin.Text)
                Assert.Equal("12:45", Okno.Tabela_Raport.Rows(31).Cells(4).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub Raport_miesiaca_bierze_najwczesniejsze_wejscie_i_najpozniejsze_wyjscie_dnia()
        ZRaportem(
            Sub(Okno)
                Dim Dzien = Function(Wiersz As Integer) {2, 3, 4}.Select(Function(Komorka) "" & Okno.Tabela_Raport.Rows(Wiersz).Cells(Komorka).Value)
                ' On day one this card has entries at 07:45 and 08:05 and exits at 12:00 and
                ' 16:10. The earliest entry and the latest exit give 16:10 - 07:45 = 8:25, and the
                ' other card's swipes are not counted.
                Assert.Equal({"07:45", "16:10", "8:25"}, Dzien(0))
                ' Dzień z samym wejściem i dzień, w którym wyjście nie jest po wejściu, nie mają godzin.
                Assert.Equal({"07:30", "", ""}, Dzien(2))
                Assert.Equal({"15:00", "14:00", ""}, Dzien(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub Raport_miesiaca_bez_osoby_albo_bez_pliku_miesiaca_odmawia()
        Przygotuj()
        Dim Okno As Zdarzenia = Pokaz(Of Zdarzenia)()
        ' With no person selected, the report only shows a message.
        Okno.Klawisz_raport_miesiaca.PerformClick()
        Kliknij(Okno.Tabela_Karty, 0)
        Okno.Raport_rok.Text = "2026"
        ' Czytaj never ran here, so no month file exists and the report refuses with Brak raportu.
        Okno.Raport_miesiac.Text = "05"
        Okno.Klawisz_raport_miesiaca.PerformClick()
        Assert.Equal({"proszę wskazać osobę", "Brak raportu 2026-05"}, Komunikaty.ToArray())
        Assert.Equal("0:00", Okno.Suma_godzin.Text)
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Raport_dnia_pokazuje_rejestracje_wskazanego_dnia()
        ZRaportem(
            Sub(Okno)
                ' No report row has been clicked, so there is no date and only a message appears.
                Okno.Klawisz_raport_dnia.PerformClick()
                Assert.Equal({"proszę wskazać datę"}, Komunikaty.ToArray())
                ' Clicking a report row copies its date into Jaka_data.
                Kliknij(Okno.Tabela_Raport, 1)
                Assert.Equal("02.06.2026", Okno.Jaka_data.Text)
                Okno.Klawisz_raport_dnia.PerformClick()
                Dim Rejestracje = Function() Okno.Tabela_Rejestracje.Rows.Cast(Of DataGridViewRow)().Select(Function(Wiersz) Wiersz.Cells(0).Value & " " & Wiersz.Cells(1).Value).ToArray()
                Assert.Equal({"09:50 wejście służbowe", "14:10 wyjście służbowe"}, Rejestracje())
                Assert.True(Okno.ramka_odczyty.Visible)
                Kliknij(Okno.Tabela_Raport, 0)
                Okno.Klawisz_raport_dnia.PerformClick()
                ' All four swipes of day one appear in time order, with code 01 shown as wejście
                ' and 00 as wyjście.
                Assert.Equal({"07:45 wejście", "08:05 wejście", "12:00 wyjście", "16:10 wyjście"}, Rejestracje())
                Okno.Klawisz_zamknij_rejestracje.PerformClick()
                Assert.False(Okno.ramka_odczyty.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Export_PDF_zapisuje_raport_miesiaca()
        ZRaportem(
            Sub(Okno)
                Dim Plik As String = Path.GetFullPath("raport.pdf")
                ' Rezygnacja w oknie zapisu nie zapisuje niczego, a plik, którego nie da się zapisać, daje komunikat.
                Zapisuj("")
                Okno.Klawisz_export_PDF.PerformClick()
                Zapisuj(Path.GetFullPath(New String("x"c, 300) & ".pdf"))
                Okno.Klawisz_export_PDF.PerformClick()
                Zapisuj(Plik)
                Okno.Klawisz_export_PDF.PerformClick()
                Assert.Equal({"Nie udało się zapisać raportu", "Raport został zapisany"}, Komunikaty.ToArray())
                Dim Strona As String = PdfNaTekst(Plik)
                For Each Fragment As String In {"Lis Magdalena - karta 009C697D", "zestawienie czasu pracy 2026-06", "Wyjście", "01.06.2026", "07:45", "16:10", "8:25", "14:10s", "12:45"}
                    ' Runs of spaces left by -layout are collapsed before searching.
                    Assert.Contains(Fragment, Regex.Replace(Strona, " +", " "))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub Export_XLS_zapisuje_raport_miesiaca_w_arkuszu_Arkusz1()
        ZRaportem(
            Sub(Okno)
                Dim Plik As String = Path.GetFullPath("raport miesiąca.xls")
                ' Bez szablonu raport.xls eksport kończy się komunikatem o błędzie.
                File.Move("raport.xls", "szablon.xls")
                Zapisuj(Plik)
                Okno.Klawisz_export_XLS.PerformClick()
                File.Move("szablon.xls", "raport.xls")
                Zapisuj(Plik)
                Okno.Klawisz_export_XLS.PerformClick()
                Assert.Equal({"Nie udało się zapisać danych", "Dane zostały zapisane"}, Komunikaty.ToArray())
                Using Strumien As New FileStream(Plik, FileMode.Open)
                    ' NPOI's HSSF reader opens the .xls, and the sheet is looked up by its name,
                    ' Arkusz1.
                    Dim Arkusz As NPOI.SS.UserModel.ISheet = New NPOI.HSSF.UserModel.HSSFWorkbook(Strumien).GetSheet("Arkusz1")
                    ' Missing cells read as empty strings, so each row compares as a whole.
                    Dim Wiersz = Function(Numer As Integer) Enumerable.Range(0, 6).Select(Function(Kolumna) If(Arkusz.GetRow(Numer).GetCell(Kolumna) Is Nothing, "", Arkusz.GetRow(Numer).GetCell(Kolumna).ToString()))
                    Assert.Equal({"Data", "Dz_tyg", "Wejscie", "Wyjscie", "Czas", "Czas_pracy"}, Wiersz(0))
                    ' LastRowNum counts from zero: header row 0 plus 32 report rows ends at 32.
                    Assert.Equal(32, Arkusz.LastRowNum)
                    Assert.Equal({"01.06.2026", "pn", "07:45", "16:10", "8:25", ""}, Wiersz(1))
                    ' Row 32 is the report's total row, shifted down one by the header.
                    Assert.Equal("12:45", Wiersz(32)(4))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Drukowanie_drukuje_raport_miesiaca_w_dwoch_kopiach()
        ZRaportem(
            Sub(Okno)
                ' Drukarka zastępcza cups-pdf kładzie wydruki jako PDF w ~/PDF.
                Dim Wydruki As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
                Directory.CreateDirectory(Wydruki)
                ' Files already in the folder are remembered, so only new printouts are read.
                Dim Przed As String() = Directory.GetFiles(Wydruki)
                Okno.Klawisz_drukowanie.PerformClick()
                Dim Tekst As String = ""
                ' Polls for up to 60 s until the new PDFs contain the report header twice, once
                ' per copy.
                Czekaj(Function()
                           Tekst = String.Join(vbLf, Directory.GetFiles(Wydruki).Except(Przed).Select(Function(Plik) PdfNaTekst(Plik)))
                           Return Regex.Matches(Tekst, "Lis Magdalena - karta 009C697D").Count = 2
                       End Function, 60)
                ' Czekaj does not fail on timeout, so the count is asserted again.
                Assert.Equal(2, Regex.Matches(Tekst, "Lis Magdalena - karta 009C697D").Count)
                For Each Fragment As String In {"zestawienie czasu pracy 2026-06", "01.06.2026", "30.06.2026", "12:45"}
                    Assert.Contains(Fragment, Tekst)
                Next
            End Sub)
    End Sub

End Class
