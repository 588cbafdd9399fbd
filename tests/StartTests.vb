''' <summary>
''' Opening Start on a fresh database shows the version label and creates the gate and karty tables,
''' with gate empty.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Otwarcie_zaklada_tabele_gate_i_karty_w_bazie_bez_tabel()
        Dim Okno As Start = Uruchom()
        Assert.Equal("wersja: 20220519.01", Okno.NapisWersja.Text)
        Assert.Equal(2L, Zapytaj("SELECT COUNT(*) FROM sqlite_master WHERE name IN ('gate', 'karty')"))
        Assert.Equal(0L, Zapytaj("SELECT COUNT(*) FROM gate"))
        Okno.Close()
    End Sub

End Class
