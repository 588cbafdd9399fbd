Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Drives the Konfiguracja window through its buttons and grid against a fresh database and, where
''' a reader is needed, a Czytnik answering on a loopback address. Pomocnik's timer answers each
''' message box with OK unless a test queues something else.
''' </summary>
Public Class KonfiguracjaTests

    <Fact>
    Public Sub Otwarcie_pokazuje_linie_z_tabeli_gate()
        ' Rows go straight into gate before the window opens, because the window reads the table
        ' when it is shown.
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        DodajLinie("1", "Brama", "127.0.0.3")
        Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
        Assert.Equal(2, Okno.Tabela_Kontrolery.Rows.Count)
        Assert.Equal("1", Okno.Tabela_Kontrolery.Rows(1).Cells("Linia").Value)
        Assert.Equal("Brama", Okno.Tabela_Kontrolery.Rows(1).Cells("Nazwa").Value)
        Okno.Close()
    End Sub

    ' Bazy nie da się otworzyć: okna otwierają się z pustymi tabelami (strażnik kończy zawieszony test).
    <Fact>
    Public Sub Otwarcie_okien_bez_bazy_pokazuje_puste_tabele()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        ' Deleting the database after Uruchom leaves every window with nothing to open. The
        ' one-shot timer (period Infinite) exits the process with code 1 after 60000 ms if a
        ' window hangs, and disposing it at End Using cancels that.
        File.Delete("C:/Zalvanix/zalvanix_rcp.mdb")
        Using Straznik As New Threading.Timer(Sub(Stan) Environment.Exit(1), Nothing, 60000, Threading.Timeout.Infinite)
            Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
            Assert.Equal(0, Okno.Tabela_Kontrolery.Rows.Count)
            Okno.Close()
            Dim Wykaz As Karty = Pokaz(Of Karty)()
            ' Karty fills its grid from its opening timer, so the row count only means something
            ' once that timer has switched itself off.
            Czekaj(Function() Not Wykaz.Timer_otwieranie_formy.Enabled)
            Assert.Equal(0, Wykaz.Tabela_Rejestratory.Rows.Count)
            Wykaz.Close()
            Dim Zestawienie As Zdarzenia = Pokaz(Of Zdarzenia)()
            Assert.Equal(0, Zestawienie.Tabela_Rejestratory.Rows.Count + Zestawienie.Tabela_Karty.Rows.Count)
            Zestawienie.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Dodaj_i_Zapisz_dopisuje_linie_z_kolejnym_numerem()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
        Okno.Klawisz_Dodaj_linie.PerformClick()
        Okno.txt_Nazwa_urzadzenia.Text = "Brama"
        Okno.txt_Adres_IP.Text = "127.0.0.3"
        Okno.txt_Port.Text = "1008"
        Okno.Klawisz_Zapisz.PerformClick()
        ' ORDER BY Lp DESC returns the newest row. Its Num is 1 because the only existing line has
        ' Num 0, and its port is the typed 1008, not the 1007 that DodajLinie uses.
        Assert.Equal("1;Brama;127.0.0.3;1008", Zapytaj("SELECT Num || ';' || Nazwa || ';' || Adres || ';' || Port FROM gate ORDER BY Lp DESC"))
        Assert.Equal(2, Okno.Tabela_Kontrolery.Rows.Count)
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Zapisz_nowej_linii_bez_nazwy_albo_adresu_niczego_nie_dopisuje()
        Uruchom()
        Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
        Okno.Klawisz_Dodaj_linie.PerformClick()
        Okno.txt_Adres_IP.Text = "127.0.0.3"
        Okno.Klawisz_Zapisz.PerformClick()
        Okno.txt_Nazwa_urzadzenia.Text = "Brama"
        Okno.txt_Adres_IP.Text = ""
        Okno.Klawisz_Zapisz.PerformClick()
        ' Each Zapisz lacks one field, so each shows exactly one message and nothing is inserted.
        ' The count is 0L because SQLite's COUNT comes back as a 64-bit integer.
        Assert.Equal({"Proszę wpisać nazwę linii.", "Proszę wpisać Adres IP"}, Komunikaty.ToArray())
        Assert.Equal(0L, Zapytaj("SELECT COUNT(*) FROM gate"))
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Usun_po_OK_usuwa_ostatnia_linie()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        DodajLinie("1", "Brama", "127.0.0.3")
        Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
        ' No answers are queued, so the confirmation is answered OK. The last line is removed,
        ' leaving only the first name for group_concat.
        Okno.Klawisz_usun_linie.PerformClick()
        Assert.Equal("Wejście", Zapytaj("SELECT group_concat(Nazwa) FROM gate"))
        Assert.Equal(1, Okno.Tabela_Kontrolery.Rows.Count)
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Klikniecie_linii_testuje_czytnik_i_pokazuje_jego_zegar()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        Using Rejestrator As New Czytnik("127.0.0.2", "2018-06-01 08:00")
            Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
            ' Clicking a row runs the reader test, fills status, clock and device into that row,
            ' and stores the reader type in gate.
            Kliknij(Okno.Tabela_Kontrolery, 0)
            Dim Wiersz As DataGridViewRow = Okno.Tabela_Kontrolery.Rows(0)
            ' Selecting over the column names yields the cells in that order; the reader clock
            ' shows as day-month-year and hours:minutes.
            Assert.Equal({"OK", "01-06-2018", "08:00", "DS-2430"}, {"Status", "Data", "Godzina", "Urzadzenie"}.Select(Function(Kolumna) Wiersz.Cells(Kolumna).Value))
            Assert.True(Okno.Frame2430.Visible)
            Assert.Equal("E3", Zapytaj("SELECT Typ FROM gate"))
            Okno.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Zapisz_po_tescie_zapisuje_linie_i_parametry_ktore_czytnik_oddaje()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        Using Rejestrator As New Czytnik("127.0.0.2")
            Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
            Kliknij(Okno.Tabela_Kontrolery, 0)
            ' Before any save the relay option reads back unchecked, so the later True can only
            ' come from the save.
            Assert.False(Okno.DS2430_przekazniki.Checked)
            Okno.txt_Nazwa_urzadzenia.Text = "Brama"
            Okno.DS2430_czas_przek.Text = "3"
            Okno.DS2430_przekazniki.Checked = True
            Okno.DS2430_autoryz.Checked = True
            Okno.Klawisz_Zapisz.PerformClick()
            ' Address and port were not edited and are saved as they were; Typ E3 was stored by
            ' the earlier click.
            Assert.Equal("Brama;127.0.0.2;1007;E3", Zapytaj("SELECT Nazwa || ';' || Adres || ';' || Port || ';' || Typ FROM gate"))
            ' The fields are blanked before clicking again, so the values asserted below must be
            ' read back from the reader.
            Okno.DS2430_czas_przek.Text = ""
            Okno.DS2430_przekazniki.Checked = False
            Okno.DS2430_autoryz.Checked = False
            Kliknij(Okno.Tabela_Kontrolery, 0)
            Assert.Equal("3", Okno.DS2430_czas_przek.Text)
            Assert.True(Okno.DS2430_przekazniki.Checked AndAlso Okno.DS2430_autoryz.Checked)
            Okno.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Ustaw_czas_ustawia_zegar_czytnika_na_czas_komputera()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        Using Rejestrator As New Czytnik("127.0.0.2", "2018-06-01 08:00")
            Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
            Okno.Klawisz_Ustaw_czas.PerformClick()
            Assert.Equal({"Proszę wskazać linie"}, Komunikaty.ToArray())
            Kliknij(Okno.Tabela_Kontrolery, 0)
            Okno.Klawisz_Ustaw_czas.PerformClick()
            ' Only the date is compared; it equals today's date once the reader clock has been set
            ' from the computer.
            Assert.Equal(DateTime.Now.ToString("dd-MM-yyyy"), Okno.Tabela_Kontrolery.Rows(0).Cells("Data").Value)
            ' Po ustawieniu czasu linia nie jest już wskazana: Zapisz prosi o jej wskazanie.
            Okno.txt_Nazwa_urzadzenia.Text = "Brama"
            Okno.Klawisz_Zapisz.PerformClick()
            Assert.Equal({"Proszę wskazać linie", "Proszę wskazać linie"}, Komunikaty.ToArray())
            Okno.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Kasowanie_zdarzen_po_OK_czysci_pamiec_zdarzen_czytnika()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        Using Rejestrator As New Czytnik("127.0.0.2")
            ' Two swipes put events into the reader's memory. After clearing, the next swipe is
            ' numbered 1, which shows the memory was emptied.
            Rejestrator.Odbij("009C697D 01")
            Rejestrator.Odbij("009C697D 00")
            Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
            Kliknij(Okno.Tabela_Kontrolery, 0)
            Okno.DS2430_kasowanie_zdarzen.PerformClick()
            Assert.Equal("Pamięć zdarzeń została skasowana", Komunikaty.Last())
            Assert.Equal("zdarzenie 1", Rejestrator.Odbij("009C697D 01"))
            Okno.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Kasowanie_kart_po_OK_czysci_pamiec_kart_czytnika()
        Uruchom()
        DodajLinie("0", "Wejście", "127.0.0.2")
        ' One card in the database gives Karty something to write to the reader before the
        ' reader's card memory is cleared.
        Wykonaj("INSERT INTO karty (NazwiskoImie, NumKarty) VALUES ('Lis Magdalena', '009C697D')")
        Using Rejestrator As New Czytnik("127.0.0.2")
            Dim Wykaz As Karty = Pokaz(Of Karty)()
            Czekaj(Function() Wykaz.Tabela_Rejestratory.Rows.Count = 1)
            Kliknij(Wykaz.Tabela_Rejestratory, 0)
            Wykaz.Klawisz_wpisywanie_kart.PerformClick()
            Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
            Kliknij(Okno.Tabela_Kontrolery, 0)
            Okno.DS2430_kasowanie_kart.PerformClick()
            Assert.Equal("Polecenie wykonane", Komunikaty.Last())
            Okno.Close()
            Wykaz.Klawisz_sprawdzanie_kart.PerformClick()
            ' With one card in the database and the reader's card memory cleared, checking ends
            ' with an error count of 1.
            Assert.EndsWith("ilość błędów   1", Komunikaty.Last())
            Wykaz.Close()
        End Using
    End Sub

    ' Czytnik, który na polecenia inne niż test i odczyt parametrów odpowiada ze złą sumą kontrolną.
    <Fact>
    Public Sub Odpowiedz_ze_zla_suma_kontrolna_nie_jest_przyjmowana()
        Uruchom()
        DodajLinie("0", "Zepsuty", "127.0.0.5")
        ' Holds the third byte of every received frame. The answering thread adds to it under
        ' SyncLock.
        Dim Polecenia As New List(Of Byte)
        Dim Gniazdo As UdpClient = Gniazdo_czytnika("127.0.0.5")
        Dim Odpowiadanie As New Threading.Thread(
            Sub()
                Try
                    Do
                        Dim Nadawca As IPEndPoint = Nothing
                        ' Receive blocks until a frame arrives. Closing the socket makes it throw
                        ' SocketException, which ends the loop through the empty Catch.
                        Dim Ramka As Byte() = Gniazdo.Receive(Nadawca)
                        SyncLock Polecenia
                            Polecenia.Add(Ramka(2))
                        End SyncLock
                        ' The reply is 25 bytes: a fixed first byte, two bytes chosen by the
                        ' command, zeros, and a 16-bit checksum in the last two bytes, high byte
                        ' first.
                        Dim Odpowiedz(24) As Byte
                        Odpowiedz(0) = &HEB
                        Odpowiedz(1) = If(Ramka(2) = &H53, CByte(&HAB), CByte(&HE3))
                        Odpowiedz(2) = If(Ramka(2) = &H53, CByte(&HCD), CByte(0))
                        ' The sum is taken while bytes 23 and 24 are still zero. XOR with 1 flips
                        ' its lowest bit for every command except &H50 and &H53, so a sum of
                        ' &H0123 would be sent as &H0122 and fail the check.
                        Dim Suma As Integer = Rejestrator.Checksum(Odpowiedz) Xor If(Ramka(2) = &H50 OrElse Ramka(2) = &H53, 0, 1)
                        Odpowiedz(23) = CByte(Suma >> 8)
                        Odpowiedz(24) = CByte(Suma And &HFF)
                        Gniazdo.Send(Odpowiedz, 25, Nadawca)
                    Loop
                Catch Zamkniete As SocketException
                End Try
            End Sub) With {.IsBackground = True}
        Odpowiadanie.Start()
        Dim Okno As Konfiguracja = Pokaz(Of Konfiguracja)()
        Kliknij(Okno.Tabela_Kontrolery, 0)
        ' The test command still gets a correct checksum, so the line shows OK.
        Assert.Equal("OK", Okno.Tabela_Kontrolery.Rows(0).Cells("Status").Value)
        Okno.DS2430_kasowanie_kart.PerformClick()
        Gniazdo.Close()
        Assert.DoesNotContain("Polecenie wykonane", Komunikaty)
        ' Exactly five &H55 frames must have arrived, which is how often the program has to send
        ' that command when every reply is rejected.
        Assert.Equal(5, Polecenia.Where(Function(Polecenie) Polecenie = &H55).Count())
        Okno.Close()
    End Sub

End Class
