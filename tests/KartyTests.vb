Public Class KartyTests

    Private Function Otworz() As Karty
        Dim Okno As Karty = Pokaz(Of Karty)()
        ' The grids are read only after the form's opening timer has stopped, so every test opens
        ' the form through here.
        Czekaj(Function() Not Okno.Timer_otwieranie_formy.Enabled)
        Return Okno
    End Function

    Private Sub DodajOsobe(ByVal Nazwisko As String, ByVal Karta As String)
        Wykonaj("INSERT INTO karty (NazwiskoImie, NumKarty) VALUES (@0, @1)", Nazwisko, Karta)
    End Sub

    ''' <summary>
    ''' One whole entry: new position, both fields, save; nothing is checked here, so a rejected
    ''' entry leaves only a message in Komunikaty.
    ''' </summary>
    Private Sub Wpisz(ByVal Okno As Karty, ByVal Nazwisko As String, ByVal Karta As String)
        Okno.Klawisz_Nowa_pozycja.PerformClick()
        Okno.edycjaNazwisko.Text = Nazwisko
        Okno.edycjaKarta.Text = Karta
        Okno.Klawisz_Zapisz.PerformClick()
    End Sub

    <Fact>
    Public Sub Otwarcie_pokazuje_osoby_i_rejestratory()
        Uruchom()
        DodajOsobe("Lis Magdalena", "009C697D")
        DodajOsobe("Wrona Agata", "009C6116")
        DodajLinie("0", "Wejście", "127.0.0.2")
        Dim Okno As Karty = Otworz()
        ' The grid is expected to keep insertion order, so row 1 is the second person added, Wrona
        ' Agata.
        Assert.Equal("Wrona Agata", Okno.Tabela_Karty.Rows(1).Cells("Nazwisko").Value)
        Assert.Equal("009C6116", Okno.Tabela_Karty.Rows(1).Cells("NumKarty").Value)
        Assert.Equal("127.0.0.2", Okno.Tabela_Rejestratory.Rows(0).Cells("Adres").Value)
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Nowa_osoba_i_Zapisz_dopisuje_osobe()
        Uruchom()
        Dim Okno As Karty = Otworz()
        Wpisz(Okno, "Lis Magdalena", "009C697D")
        Assert.Equal("Lis Magdalena;009C697D", Zapytaj("SELECT NazwiskoImie || ';' || NumKarty FROM karty"))
        Assert.Equal(1, Okno.Tabela_Karty.Rows.Count)
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Edycja_wskazanej_osoby_zmienia_ja_a_Zrezygnuj_porzuca_zmiane()
        Uruchom()
        DodajOsobe("Lis Magdalena", "009C697D")
        Dim Okno As Karty = Otworz()
        Okno.Klawisz_Edycja.PerformClick()
        ' With no row selected, Edycja gives only this message, and it must be the only one so
        ' far.
        Assert.Equal({"Proszę wskazać osobę"}, Komunikaty.ToArray())
        Kliknij(Okno.Tabela_Karty, 0)
        Okno.Klawisz_Edycja.PerformClick()
        Okno.edycjaNazwisko.Text = "Lis-Kowalska Magdalena"
        Okno.Klawisz_Zrezygnuj.PerformClick()
        ' After Zrezygnuj the stored name must still be the old one; the row is then selected
        ' again before the edit that is saved.
        Assert.Equal("Lis Magdalena", Zapytaj("SELECT NazwiskoImie FROM karty"))
        Kliknij(Okno.Tabela_Karty, 0)
        Okno.Klawisz_Edycja.PerformClick()
        Okno.edycjaNazwisko.Text = "Lis-Kowalska Magdalena"
        Okno.edycjaKarta.Text = "009C6116"
        Okno.Klawisz_Zapisz.PerformClick()
        Assert.Equal("Lis-Kowalska Magdalena;009C6116", Zapytaj("SELECT NazwiskoImie || ';' || NumKarty FROM karty"))
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Numer_karty_ma_8_albo_14_cyfr_szesnastkowych()
        Uruchom()
        Dim Okno As Karty = Otworz()
        Wpisz(Okno, "Lis Magdalena", "009c697d")
        Wpisz(Okno, "Wrona Agata", "04a1b2c3d4e5f6")
        Wpisz(Okno, "Dąbek Ewa", "12345")
        Wpisz(Okno, "Kruk Monika", "009C69XD")
        Assert.Contains("Dopuszczalne znaki 0,1,2,3,4,5,6,7,8,9,A,B,C,D,E,F", Komunikaty)
        ' Traced: "009c697d" is kept as 009C697D and the 14-digit "04a1b2c3d4e5f6" as
        ' 04A1B2C3D4E5F6; "12345" has 5 digits and is expected as FFFFFFFF; "009C69XD" holds X,
        ' gives the allowed-characters message and is not stored, so three numbers remain in Lp
        ' order.
        Assert.Equal("009C697D,04A1B2C3D4E5F6,FFFFFFFF", Zapytaj("SELECT group_concat(NumKarty) FROM (SELECT NumKarty FROM karty ORDER BY Lp)"))
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Karta_ktora_ma_juz_ktos_inny_jest_odrzucana()
        Uruchom()
        DodajOsobe("Lis Magdalena", "009C697D")
        ' Wrona Agata's PopKarta number counts as taken too, so entering it names her as the
        ' holder.
        Wykonaj("INSERT INTO karty (NazwiskoImie, NumKarty, PopKarta) VALUES ('Wrona Agata', '009C6116', '009BF6E0')")
        Dim Okno As Karty = Otworz()
        Kliknij(Okno.Tabela_Karty, 0)
        Wpisz(Okno, "Kruk Monika", "009C697D")
        Wpisz(Okno, "Kruk Monika", "009BF6E0")
        Assert.Contains("W wykazie jest już karta o takim numerze, posiada ją Lis Magdalena", Komunikaty)
        Assert.Contains("W wykazie jest już karta o takim numerze, posiada ją Wrona Agata", Komunikaty)
        ' Both entries for Kruk Monika are rejected, so only the two rows put in beforehand
        ' remain.
        Assert.Equal(2L, Zapytaj("SELECT COUNT(*) FROM karty"))
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Export_zapisuje_osoby_do_pliku_z_dzisiejsza_data()
        Uruchom()
        DodajOsobe("Lis Magdalena", "009C697D")
        DodajOsobe("Dąbek Ewa", "009BF6E0")
        Dim Okno As Karty = Otworz()
        Okno.Klawisz_Export.PerformClick()
        Assert.Equal({"kopia została wykonana"}, Komunikaty.ToArray())
        ' The export file's name carries today's date as dd.MM.yyyy, and each line is the card
        ' number, a space and the name, in table order.
        Assert.Equal({"009C697D Lis Magdalena", "009BF6E0 Dąbek Ewa"},
                     File.ReadAllLines("C:/Zalvanix/osoby " & DateTime.Now.ToString("dd.MM.yyyy") & ".txt"))
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Import_czyta_osoby_z_pliku_do_pustej_tabeli()
        Uruchom()
        Dim Okno As Karty = Otworz()
        Okno.Klawisz_Import.PerformClick()
        ' With no osoby.txt the first import only reports the missing file and changes nothing.
        Assert.Equal({"Brak pliku osoby.txt"}, Komunikaty.ToArray())
        ' The import file uses the export's line format, here with one 14-digit number, and the
        ' table is still empty when it is read.
        File.WriteAllLines("C:/Zalvanix/osoby.txt", {"009C697D Lis Magdalena", "04A1B2C3D4E5F6 Dąbek Ewa"})
        Odpowiadaj(DialogResult.Yes)
        Okno.Klawisz_Import.PerformClick()
        Assert.Equal("Lis Magdalena;009C697D,Dąbek Ewa;04A1B2C3D4E5F6", Zapytaj("SELECT group_concat(NazwiskoImie || ';' || NumKarty) FROM (SELECT * FROM karty ORDER BY Lp)"))
        Assert.Equal(2, Okno.Tabela_Karty.Rows.Count)
        Okno.Close()
    End Sub

    <Fact>
    Public Sub Wpisywanie_i_sprawdzanie_kart_w_rejestratorze()
        Uruchom()
        DodajOsobe("Lis Magdalena", "009C697D")
        DodajOsobe("Wrona Agata", "04A1B2C3D4E5F6")
        DodajLinie("0", "Wejście", "127.0.0.2")
        ' Using makes sure the reader process is killed even when an assertion fails.
        Using Rejestrator As New Czytnik("127.0.0.2")
            Dim Okno As Karty = Otworz()
            Okno.Klawisz_wpisywanie_kart.PerformClick()
            Assert.Equal({"Proszę wskazać rejestrator"}, Komunikaty.ToArray())
            Kliknij(Okno.Tabela_Rejestratory, 0)
            Okno.Klawisz_wpisywanie_kart.PerformClick()
            ' Both people are written with no error, so the report ends with 2 and 0.
            Assert.EndsWith("ilość kart wpisanych   2" & vbCrLf & "ilość błędów   0", Komunikaty.Last())
            Okno.Klawisz_sprawdzanie_kart.PerformClick()
            Assert.EndsWith("ilość kart sprawdzonych   2" & vbCrLf & "ilość błędów   0", Komunikaty.Last())
            ' Only the table changes here, so the reader still holds 009C697D for Lp 1 and
            ' checking must count one mismatch.
            Wykonaj("UPDATE karty SET NumKarty = '009C6116' WHERE Lp = 1")
            Okno.Klawisz_sprawdzanie_kart.PerformClick()
            Assert.EndsWith("ilość błędów   1", Komunikaty.Last())
            Okno.Close()
        End Using
    End Sub

End Class
