Imports System.Text
Imports System.Net.Sockets
Imports System.Net
Imports ADODB
Imports System.Threading

''' <summary>
''' Card-list screen that keeps the karty table in a grid and an edit frame, and lists devices from
''' the gate table. Each device slot is written or read over UDP with 25-byte frames ending in a
''' two-byte CCITT check. Most handlers start with On Error Resume Next, so a failing statement is
''' skipped and the next one runs.
''' </summary>
Public Class Karty
    ''' <summary>
    ''' Blocks the calling thread for the given milliseconds. It is used for the pause between
    ''' retries, and because that runs on the UI thread the form does not respond during the pause.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Dim S1, S2, S3, S4, S5, S6, S7, S8, S9, S10, S11, S12, S13, S14, S15, S16 As Integer
    ''' <summary>
    ''' Hex text of reply bytes 1 to 25, in order. The exchange routines clear them to "" before
    ''' every attempt. Callers read Od6A to Od12A to compare with the card number, and read Od1A to
    ''' see whether any reply arrived.
    ''' </summary>
    Dim Od1A, Od2A, Od3A, Od4A, Od5A, Od6A As String
    Dim Od7A, Od8A, Od9A, Od10A, Od11A, Od12A As String
    Dim Od13A, Od14A, Od15A, Od16A, Od17A, Od18A As String
    Dim Od19A, Od20A, Od21A, Od22A, Od23A, Od24A, Od25A As String

    ''' <summary>
    ''' Numeric values of the same 25 reply bytes, got from the hex text with Hex_Dec. They are
    ''' reset to 0 with the text fields at each attempt.
    ''' </summary>
    Dim Od1, Od2, Od3, Od4, Od5, Od6 As Integer
    Dim Od7, Od8, Od9, Od10, Od11, Od12 As Integer
    Dim Od13, Od14, Od15, Od16, Od17, Od18 As Integer
    Dim Od19, Od20, Od21, Od22, Od23, Od24, Od25 As Integer

    ''' <summary>
    ''' Text of the last datagram, written by Receivedata on its background thread and polled on the
    ''' UI thread. It is cleared before each frame is sent, so only a reply to that frame can pass
    ''' the length and header test.
    ''' </summary>
    Dim Przyszlo_LAN As String
    ''' <summary>
    ''' Device number sent as the fourth frame byte. Each exchange reloads it from test_Ktora, and a
    ''' click on the card grid sets it back to 999.
    ''' </summary>
    Dim Ktora As Integer = 999
    ''' <summary>
    ''' Lp of the card being edited; 99999 marks a new entry with no row yet. In the write and check
    ''' loops it is the Lp being sent, and 99999 marks that no row was found, which ends the loop.
    ''' </summary>
    Dim Autonumer As Integer = 99999
    ''' <summary>
    ''' Card number as hex text. Length 8 or 14 selects how many frame bytes it fills in
    ''' RCPX_Wpisz_na_adresie, and the value is also what the reply bytes are compared with.
    ''' </summary>
    Dim Karta As String
    Dim Uprawnienia As String

    ''' <summary>
    ''' The two bytes of the zero-based device slot, from Lp - 1. For example, Lp 300 gives slot
    ''' 299, which is AdrHI 1 and AdrLO 43.
    ''' </summary>
    Dim AdrHI, AdrLO As Integer
    ''' <summary>
    ''' Set to "tak" by the close button. The write and check loops test it after each DoEvents and
    ''' stop at the next card; each loop sets it to "nie" when it starts.
    ''' </summary>
    Dim Koniec As String

    ''' <summary>
    ''' Each holds 0 to 255. LICZENIE_CCITT_ZALVANIX starts both at 255, and callers turn them into
    ''' hex text with Dec_Hex.
    ''' </summary>
    Dim CRC_H, CRC_L As Short ' dodatkowe bajty - crc wyliczone wielomianem ccitt
    ''' <summary>
    ''' Seconds since midnight from DateAndTime.Timer, rounded into an Integer. The reply wait runs
    ''' until Timer passes this value plus 2.
    ''' </summary>
    Dim CzasStart As Integer ' dla zachowania ograniczenia czasowego
    ''' <summary>
    ''' Set to "nowa" by the new-entry button and to "edycja" by the edit button.
    ''' Klawisz_Zapisz_Click uses it to choose between appending a row and updating row Autonumer,
    ''' then resets it to "".
    ''' </summary>
    Dim Jaka_czynnosc As String = ""
    ''' <summary>
    ''' Set to "nie" when an exchange starts and to "tak" when all five attempts end without a reply
    ''' whose check bytes match.
    ''' </summary>
    Dim Blad_Odczytu_Danych As String = ""

    ' zmienna do liczenia CCITT
    Dim LiczbaCCITTdoPoliczenia As String = ""

    ''' <summary>
    ''' Pins the form to the top-left corner and centres the Ekran panel. On a 1920-pixel screen,
    ''' Ekran gets x = 960 - 430 = 530, and in DEMO mode the test frame gets x = 960 + 450 = 1410.
    ''' The tables are filled later, from a timer.
    ''' </summary>
    Private Sub Karty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        Dim SzerokoscFormy, WysokoscFormy As Integer
        Me.Location = New System.Drawing.Point(0, 0)
        SzerokoscFormy = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        WysokoscFormy = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        Ekran.Location = New System.Drawing.Point((SzerokoscFormy / 2) - 430, 0)

        If Jaki_Rodzaj_programu = "DEMO" Then
            ramka_TEST.Location = New System.Drawing.Point((SzerokoscFormy / 2) + 450, 0)
            ramka_TEST.Visible = True
        End If

        Me.Tabela_Karty.Rows.Clear()
        Me.Refresh()
        ' Loading is left to the timer so that Load returns and the form can paint before the
        ' database is read.
        Timer_otwieranie_formy.Enabled = True

    End Sub
    Private Sub Timer_otwieranie_formy_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_otwieranie_formy.Tick

        ' Disabled first so the tables are loaded only once per opening.
        Timer_otwieranie_formy.Enabled = False
        Wpisywanie_tabeli_KARTY()
        Wpisywanie_tabeli_REJESTRATORY()

    End Sub
    ''' <summary>
    ''' Copies the Lp of the clicked row into Autonumer and test_Autonumer, then loads that row's
    ''' name and card number into the edit boxes. If there is no current row, the failing reads are
    ''' skipped and the previous values remain.
    ''' </summary>
    Private Sub TabelaKarty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabela_Karty.Click

        On Error Resume Next

        Me.Tabela_Karty.RowsDefaultCellStyle.SelectionBackColor = Color.Yellow
        Me.Tabela_Karty.RowsDefaultCellStyle.SelectionForeColor = Color.Black

        ' Klawisz_Zapisz_Click uses Autonumer both to find the row to update and to leave that row
        ' out of the duplicate check. Klawisz_Edycja_Click needs test_Autonumer to be non-empty.
        Autonumer = Me.Tabela_Karty.CurrentRow.Cells("Lp").Value
        Me.test_Autonumer.Text = Me.Tabela_Karty.CurrentRow.Cells("Lp").Value

        Dim PoleczeniaKarty As String
        ' LIKE with no wildcard characters matches only rows whose Lp equals this value, compared
        ' as text.
        PoleczeniaKarty = "SELECT * FROM karty WHERE [Lp] LIKE '" & Autonumer & "' ORDER BY Lp"
        Dim ConnectionKarty As ADODB.Connection
        ConnectionKarty = New ADODB.Connection
        ConnectionKarty.Open(string_bazy)

        Dim RecordsetKarty As ADODB.Recordset
        RecordsetKarty = New ADODB.Recordset
        RecordsetKarty.ActiveConnection = ConnectionKarty
        ' Only the first matching row is read; the name and number fields go straight into the
        ' edit boxes.
        RecordsetKarty.Open(PoleczeniaKarty, ConnectionKarty, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Me.edycjaNazwisko.Text = RecordsetKarty.Fields("NazwiskoImie").Value
        Me.edycjaKarta.Text = RecordsetKarty.Fields("NumKarty").Value
        Me.Refresh()
        RecordsetKarty.Close()
        ConnectionKarty.Close()
        Ktora = 999
    End Sub
    ''' <summary>
    ''' Copies Linia, Adres and Port of the chosen device row into test_Ktora, test_IP and
    ''' test_Port. The write and check buttons and both exchange routines read the device from these
    ''' boxes, and an empty test_Ktora blocks the buttons.
    ''' </summary>
    Private Sub Tabela_Rejestratory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabela_Rejestratory.Click

        On Error Resume Next

        Me.Tabela_Rejestratory.RowsDefaultCellStyle.SelectionBackColor = Color.Yellow
        Me.Tabela_Rejestratory.RowsDefaultCellStyle.SelectionForeColor = Color.Black
        Me.test_Ktora.Text = Me.Tabela_Rejestratory.CurrentRow.Cells("Linia").Value
        Me.test_IP.Text = Me.Tabela_Rejestratory.CurrentRow.Cells("Adres").Value
        Me.test_Port.Text = Me.Tabela_Rejestratory.CurrentRow.Cells("Port").Value

    End Sub
    ''' <summary>
    ''' Rebuilds the card grid from the karty table in Lp order and empties the edit boxes. Each row
    ''' goes into the grid as Lp, name, card number and Lp again. Import, cancel and save call this
    ''' to show the stored state.
    ''' </summary>
    Private Sub Wpisywanie_tabeli_KARTY()

        On Error Resume Next

        ' wypełnianie tabeli w ekranie tak jak jest baza przy każdym otwarciu ekranu
        Me.Klawisz_Nowa_pozycja.Enabled = True
        Me.Tabela_Karty.RowsDefaultCellStyle.SelectionBackColor = Color.White

        Me.edycjaNazwisko.Text = ""
        Me.test_Autonumer.Text = ""
        Me.edycjaKarta.Text = ""
        Me.Refresh()

        Me.Tabela_Karty.Rows.Clear()
        Me.Tabela_Karty.Refresh()

        Dim PoleczeniaKarty As String
        PoleczeniaKarty = "SELECT * FROM karty ORDER BY Lp"
        Dim ConnectionKarty As ADODB.Connection
        ConnectionKarty = New ADODB.Connection
        ConnectionKarty.Open(string_bazy)

        ' State 1 is an open connection. If opening failed, the grid is left empty instead of
        ' raising an error.
        If ConnectionKarty.State = 1 Then
            Dim RecordsetKarty As ADODB.Recordset
            RecordsetKarty = New ADODB.Recordset
            RecordsetKarty.ActiveConnection = ConnectionKarty
            RecordsetKarty.Open(PoleczeniaKarty, ConnectionKarty, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

            If RecordsetKarty.State = 1 Then
                ' A forward-only cursor is enough because the rows are read once, in order.
                Do Until RecordsetKarty.EOF

                    Tabela_Karty.Rows.Add(New Object() {RecordsetKarty.Fields("Lp").Value, _
                                                                     RecordsetKarty.Fields("NazwiskoImie").Value, _
                                                                     RecordsetKarty.Fields("NumKarty").Value, _
                                                                     RecordsetKarty.Fields("Lp").Value})
                    RecordsetKarty.MoveNext()
                Loop
            End If
            RecordsetKarty.Close()
        End If

        ConnectionKarty.Close()

    End Sub
    ''' <summary>
    ''' Fills the device grid with Num, Nazwa, Adres and Port from every row of the gate table, in
    ''' Lp order.
    ''' </summary>
    Private Sub Wpisywanie_tabeli_REJESTRATORY()

        On Error Resume Next

        ' wypełnianie tabeli w ekranie 
        Me.Tabela_Rejestratory.Rows.Clear()

        Dim Recordset4 As ADODB.Recordset

        Dim PoleczeniaGate As String
        PoleczeniaGate = "SELECT * FROM gate ORDER By Lp"

        Dim Connection4 As ADODB.Connection
        Connection4 = New ADODB.Connection
        Connection4.Open(string_bazy)

        Recordset4 = New ADODB.Recordset
        Recordset4.ActiveConnection = Connection4
        Recordset4.Open(PoleczeniaGate, Connection4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' State is tested first and OrElse stops the test there, so EOF is never read from a
        ' recordset that did not open.
        Do Until Recordset4.State <> 1 OrElse Recordset4.EOF
            Tabela_Rejestratory.Rows.Add(New Object() {Recordset4.Fields("Num").Value, _
                                                             Recordset4.Fields("Nazwa").Value, _
                                                             Recordset4.Fields("Adres").Value, _
                                                             Recordset4.Fields("Port").Value})

            Recordset4.MoveNext()
        Loop

        Recordset4.Close()
        Connection4.Close()

    End Sub
    ''' <summary>
    ''' Prepares the edit frame for a new entry. It clears the boxes, locks the grid and buttons,
    ''' and sets Autonumer to 99999, so the duplicate check in Klawisz_Zapisz_Click does not treat
    ''' any stored row as the entry being edited.
    ''' </summary>
    Private Sub Klawisz_Nowa_pozycja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Nowa_pozycja.Click

        On Error Resume Next

        Me.edycjaNazwisko.Text = ""
        Me.test_Autonumer.Text = ""
        Me.edycjaKarta.Text = ""
        Me.Refresh()

        Me.Tabela_Karty.RowsDefaultCellStyle.SelectionBackColor = Color.White
        Autonumer = 99999

        Ramka_edycja.BackColor = Color.LightGreen
        Tabela_Karty.Enabled = False
        Ramka_klawisze.Enabled = False
        Ramka_edycja.Enabled = True

        Jaka_czynnosc = "nowa"

    End Sub
    ''' <summary>
    ''' Edits the person chosen in the grid; test_Autonumer is filled only by TabelaKarty_Click. The
    ''' frame is locked in the same way as for a new entry, but Autonumer keeps the selected Lp.
    ''' </summary>
    Private Sub Klawisz_Edycja_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Klawisz_Edycja.Click

        On Error Resume Next

        If Len(Me.test_Autonumer.Text) < 1 Then
            MsgBox("Proszę wskazać osobę", MsgBoxStyle.Critical, "Zalvanix")
            Exit Sub
        Else
            Jaka_czynnosc = "edycja"
            Ramka_edycja.BackColor = Color.LightGreen
            Ramka_edycja.Enabled = True
            Tabela_Karty.Enabled = False
            Ramka_klawisze.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Appends every card as a "number name" line to a text file whose name holds the first ten
    ''' characters of the current date and time as text. That text depends on the regional date
    ''' format, and exporting twice on the same day adds the lines to the same file again.
    ''' </summary>
    Private Sub Klawisz_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Klawisz_Export.Click

        On Error Resume Next

        Dim data As Date
        data = Date.Now

        ' otwarcie pliku eksportu 
        FileOpen(1, "C:\Zalvanix\osoby " & Mid(data, 1, 10) & ".txt", OpenMode.Append)
        ' On Error Resume Next hides the FileOpen exception, so Err.Number is the only sign that
        ' file number 1 could not be opened.
        If Err.Number <> 0 Then
            MsgBox("Nie można zapisać pliku kopii", MsgBoxStyle.Critical, "Zalvanix")
            Exit Sub
        End If

        Dim PoleczeniaKarty As String
        PoleczeniaKarty = "SELECT * FROM karty ORDER BY Lp"
        Dim ConnectionKarty As ADODB.Connection
        ConnectionKarty = New ADODB.Connection
        ConnectionKarty.Open(string_bazy)

        If ConnectionKarty.State = 1 Then
            Dim RecordsetKarty As ADODB.Recordset
            RecordsetKarty = New ADODB.Recordset
            RecordsetKarty.ActiveConnection = ConnectionKarty
            RecordsetKarty.Open(PoleczeniaKarty, ConnectionKarty, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

            If RecordsetKarty.State = 1 Then
                Do Until RecordsetKarty.EOF

                    Dim Linia_do_wpisania As String
                    Linia_do_wpisania = ""
                    ' The number comes first and one space separates it from the name, which is
                    ' the layout the import splits on.
                    Linia_do_wpisania = RecordsetKarty.Fields("NumKarty").Value & " " & RecordsetKarty.Fields("NazwiskoImie").Value
                    PrintLine(1, Linia_do_wpisania)

                    RecordsetKarty.MoveNext()
                Loop
            End If
            RecordsetKarty.Close()
        End If

        ConnectionKarty.Close()

        ' zamknięcie pliku eksportu 
        FileClose(1)
        ' Shown once the file is closed, whether or not the database query returned any rows.
        MsgBox("kopia została wykonana")

    End Sub
    ''' <summary>
    ''' Imports cards from osoby.txt in a fixed folder, but only into an empty karty table. If rows
    ''' exist, the user may drop the whole table, after which the program ends at once. Otherwise
    ''' each entry is split at its first space into number and name and added as a row, until an
    ''' entry shorter than 8 characters.
    ''' </summary>
    Private Sub Klawisz_Import_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Klawisz_Import.Click

        On Error Resume Next

        If My.Computer.FileSystem.FileExists("C:\Zalvanix\osoby.txt") = True Then
            Dim Zmiana_tekst_1 As Integer = 0
            Zmiana_tekst_1 = MsgBox("Czy chcesz importować dane z pliku osoby.txt", MsgBoxStyle.YesNo, "Zalvanix")
            If Zmiana_tekst_1 = MsgBoxResult.Yes Then
                GoTo Import_danych_z_pliku
            Else
                Exit Sub
            End If
        Else
            MsgBox("Brak pliku osoby.txt", MsgBoxStyle.Critical, "Zalvanix")
            Exit Sub
        End If

Import_danych_z_pliku:

        Dim ile_rekordow As Integer = 0

        ' określić połączenie z bazą
        Dim Connection5 As ADODB.Connection
        Connection5 = New ADODB.Connection
        Connection5.Open(Zmienne_publiczne.string_bazy)
        Dim Recordset10 As ADODB.Recordset
        Recordset10 = New ADODB.Recordset
        Recordset10.ActiveConnection = Connection5
        Dim Polecenie_wpisanie_import As String
        Polecenie_wpisanie_import = "SELECT * FROM karty ORDER BY Lp"
        Recordset10.Open(Polecenie_wpisanie_import, Connection5, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' A static cursor gives the real row count, which decides between refusing the import and
        ' importing.
        If Recordset10.RecordCount > 0 Then
            Dim Zmiana_tekst_2 As Integer = 0
            Zmiana_tekst_2 = MsgBox("Nie można importować ponieważ do programu są już wpisane dane. Czy chcesz je usunąć ?", MsgBoxStyle.YesNo, "Zalvanix")
            If Zmiana_tekst_2 = MsgBoxResult.Yes Then

                MsgBox("Po usunięciu danych proszę ponownie uruchomić program.", MsgBoxStyle.Information, "Zalvanix")

                ' usunięcie tabeli karty z bazy
                Recordset10.Close()
                Dim Polecenie_usuniecie As String
                Polecenie_usuniecie = "DROP TABLE karty"
                ' DROP removes the table itself, not just its rows. End then stops the process at
                ' once, as the message shown just before says.
                Connection5.Execute(Polecenie_usuniecie)
                Connection5.Close()
                End
            End If

            ' Answering No leaves the data as it is and ends the import without reading the file.
            Recordset10.Close()
            Connection5.Close()
            Exit Sub

        Else

            ' importowanie danych
            FileOpen(2, "C:\Zalvanix\osoby.txt", OpenMode.Input)

Pobieraj_danych:

            ' Dim with an initializer runs again on each jump back, so the value is "" before
            ' every Input. At end of file Input fails and is skipped, the length stays 0, and the
            ' loop ends.
            Dim Dane_linia As String = ""
            ' Input reads one delimited field rather than a whole line, so a comma in an entry
            ' ends the field there.
            Input(2, Dane_linia)

            ' Entries shorter than 8 characters end the import, and everything after them is
            ' ignored.
            If Len(Dane_linia) < 8 Then
                GoTo Koniec_pobierania
            End If

            Recordset10.AddNew()
            ' Example: "12AB34CD Name" gives InStr("12AB34CD Name ", " ") = 9, so the number is
            ' Mid(..., 1, 8) = "12AB34CD" and the name is Mid(..., 10) = "Name". An entry with no
            ' space becomes the number, with an empty name.
            Recordset10.Fields("NumKarty").Value = Mid(Dane_linia, 1, InStr(Dane_linia & " ", " ") - 1)
            Recordset10.Fields("NazwiskoImie").Value = Mid(Dane_linia, InStr(Dane_linia & " ", " ") + 1)
            Recordset10.Update()

            GoTo Pobieraj_danych

Koniec_pobierania:

            FileClose(2)

            Recordset10.Close()
            Connection5.Close()

            ' Reloads the grid so the imported rows appear.
            Wpisywanie_tabeli_KARTY()

        End If

    End Sub
    ''' <summary>
    ''' Besides closing the form, Koniec = "tak" makes a running write or check loop stop at its
    ''' next check.
    ''' </summary>
    Private Sub Klawisz_Koniec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Klawisz_Koniec.Click

        On Error Resume Next
        Koniec = "tak"
        Me.Close()

    End Sub
    ''' <summary>
    ''' Discards the edit and unlocks the grid and buttons; reloading the grid also clears any row
    ''' highlight.
    ''' </summary>
    Private Sub Klawisz_Zrezygnuj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Klawisz_Zrezygnuj.Click

        On Error Resume Next

        Ramka_edycja.BackColor = SystemColors.Control
        Ramka_edycja.Enabled = False
        Tabela_Karty.Enabled = True
        Ramka_klawisze.Enabled = True

        Me.edycjaNazwisko.Text = ""
        Me.test_Autonumer.Text = ""
        Me.edycjaKarta.Text = ""
        Me.Refresh()

        Wpisywanie_tabeli_KARTY()

    End Sub
    ''' <summary>
    ''' Saves the edit frame. The card number is checked and uppercased, a card already held by
    ''' another row stops the save, and then a new row is appended or row Autonumer is updated. Any
    ''' character outside 0-9, A-F and a-f stops the save with the frame still open.
    ''' </summary>
    Private Sub Klawisz_Zapisz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Klawisz_Zapisz.Click

        On Error Resume Next

        Karta = Me.edycjaKarta.Text

        ' Only 8- and 14-character numbers are checked and kept; any other length becomes
        ' "FFFFFFFF".
        Select Case Len(Karta)
            Case 8
                ' sprawdzanie czy w numerze karty nie ma błędnych znaków
                Dim Numer_do_wprowadzenia, Znak As String
                Dim X As Integer
                Numer_do_wprowadzenia = Karta
                X = 1
                ' X runs over positions 1 to 8.
                While X < 9
                    Znak = Mid(Numer_do_wprowadzenia, X, 1)
                    ' Digits and uppercase A-F fall into empty cases, so they are accepted
                    ' unchanged.
                    Select Case Znak
                        Case Is = "0"
                        Case Is = "1"
                        Case Is = "2"
                        Case Is = "3"
                        Case Is = "4"
                        Case Is = "5"
                        Case Is = "6"
                        Case Is = "7"
                        Case Is = "8"
                        Case Is = "9"
                        Case Is = "A"
                        Case Is = "B"
                        Case Is = "C"
                        Case Is = "D"
                        Case Is = "E"
                        Case Is = "F"
                        Case Is = "a"
                            If X > 1 Then
                                ' Rebuilds the string with one letter uppercased. For "12ab34CD"
                                ' at X = 3, it gives "12" & "A" & Mid(s, 4, 5) = "12Ab34CD". The 8
                                ' - X characters taken are exactly the rest of the string.
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "A" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            Else
                                ' At X = 1 there is no prefix, so the letter goes first.
                                Karta = "A" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            End If
                        Case Is = "b"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "B" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            Else
                                Karta = "B" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            End If
                        Case Is = "c"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "C" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            Else
                                Karta = "C" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            End If
                        Case Is = "d"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "D" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            Else
                                Karta = "D" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            End If
                        Case Is = "e"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "E" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            Else
                                Karta = "E" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            End If
                        Case Is = "f"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "F" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            Else
                                Karta = "F" & Mid(Numer_do_wprowadzenia, X + 1, 8 - X)
                            End If
                        Case Else
                            ' The first bad character ends the save; nothing is written and the
                            ' edit frame stays open.
                            MsgBox("Dopuszczalne znaki 0,1,2,3,4,5,6,7,8,9,A,B,C,D,E,F", MsgBoxStyle.Critical, "Zalvanix")
                            Exit Sub
                    End Select
                    ' Keeps the working copy equal to the rebuilt text, so later positions are cut
                    ' from the already converted string. "12ab34CD" becomes "12AB34CD" after X =
                    ' 4.
                    Numer_do_wprowadzenia = Karta
                    X = X + 1
                End While
                ' Written back to the box, because the duplicate check and the database write
                ' below read the number from the box, not from Karta.
                Me.edycjaKarta.Text = Karta

            ' Same check over positions 1 to 14 for the longer number format.
            Case 14
                ' sprawdzanie czy w numerze karty nie ma błędnych znaków
                Dim Numer_do_wprowadzenia, Znak As String
                Dim X As Integer
                Numer_do_wprowadzenia = Karta
                X = 1
                While X < 15
                    Znak = Mid(Numer_do_wprowadzenia, X, 1)
                    Select Case Znak
                        Case Is = "0"
                        Case Is = "1"
                        Case Is = "2"
                        Case Is = "3"
                        Case Is = "4"
                        Case Is = "5"
                        Case Is = "6"
                        Case Is = "7"
                        Case Is = "8"
                        Case Is = "9"
                        Case Is = "A"
                        Case Is = "B"
                        Case Is = "C"
                        Case Is = "D"
                        Case Is = "E"
                        Case Is = "F"
                        Case Is = "a"
                            If X > 1 Then
                                ' Same rebuild as for 8 characters, with 14 - X characters left
                                ' after position X.
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "A" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            Else
                                Karta = "A" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            End If
                        Case Is = "b"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "B" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            Else
                                Karta = "B" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            End If
                        Case Is = "c"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "C" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            Else
                                Karta = "C" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            End If
                        Case Is = "d"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "D" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            Else
                                Karta = "D" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            End If
                        Case Is = "e"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "E" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            Else
                                Karta = "E" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            End If
                        Case Is = "f"
                            If X > 1 Then
                                Karta = Mid(Numer_do_wprowadzenia, 1, X - 1) & "F" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            Else
                                Karta = "F" & Mid(Numer_do_wprowadzenia, X + 1, 14 - X)
                            End If
                        Case Else
                            MsgBox("Dopuszczalne znaki 0,1,2,3,4,5,6,7,8,9,A,B,C,D,E,F", MsgBoxStyle.Critical, "Zalvanix")
                            Exit Sub
                    End Select
                    Numer_do_wprowadzenia = Karta
                    X = X + 1
                End While
                Me.edycjaKarta.Text = Karta

            Case Else
                ' An empty box, or a number of any other length such as 10, is stored as
                ' "FFFFFFFF", and the duplicate check is skipped for it.
                Me.edycjaKarta.Text = "FFFFFFFF"
                Me.edycjaKarta.Refresh()

        End Select

        ' kontrola czy karta nie jest już wpisana

        If Me.edycjaKarta.Text <> "FFFFFFFF" Then

            ' tak_czy_nie stays "nie" when there is no conflict; otherwise it takes the name of
            ' the person who already holds the card.
            Dim tak_czy_nie, Polecenie As String
            Dim ConnectionPrzeglad As ADODB.Connection
            Dim RecordsetPrzeglad As ADODB.Recordset
            tak_czy_nie = "nie"

            ' The number is looked up both as a current card (NumKarty) and as a value in the
            ' PopKarta column.
            Polecenie = "SELECT * FROM karty WHERE [NumKarty] LIKE '" & Me.edycjaKarta.Text & "' OR [PopKarta] LIKE '" & Me.edycjaKarta.Text & "' ORDER BY Lp"
            ConnectionPrzeglad = New ADODB.Connection
            ConnectionPrzeglad.Open(string_bazy)

            RecordsetPrzeglad = New ADODB.Recordset
            RecordsetPrzeglad.ActiveConnection = ConnectionPrzeglad
            RecordsetPrzeglad.Open(Polecenie, ConnectionPrzeglad, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' Only the first match in Lp order is compared. It counts as a conflict only when it
            ' belongs to a row other than Autonumer, so saving a row with its own unchanged number
            ' passes.
            If RecordsetPrzeglad.RecordCount > 0 Then
                If RecordsetPrzeglad.Fields("Lp").Value <> Autonumer Then
                    tak_czy_nie = RecordsetPrzeglad.Fields("NazwiskoImie").Value
                End If
            End If

            RecordsetPrzeglad.Close()
            ConnectionPrzeglad.Close()

            ' jeżeli jest w wykazie już karta wpisana to przerywamy wpisywanie
            If tak_czy_nie = "nie" Then
            Else
                MsgBox("W wykazie jest już karta o takim numerze, posiada ją " & tak_czy_nie, MsgBoxStyle.Critical, "Zalvanix")
                ' Skips both database writes but still runs the shared reset of the form.
                GoTo Pomin_wpisywanie
            End If

        End If
        ' koniec sprawdzania czy nie jest wpisywana jako dubel

        If Jaka_czynnosc = "nowa" Then
            ' For a new entry, a blank row is appended and saved first; the code below then finds
            ' it as the last row and fills it in.
            Dim PoleczeniaKarty2 As String
            PoleczeniaKarty2 = "SELECT * FROM karty ORDER BY Lp"
            Dim ConnectionKarty2 As ADODB.Connection
            ConnectionKarty2 = New ADODB.Connection
            ConnectionKarty2.Open(string_bazy)

            Dim RecordsetKarty2 As ADODB.Recordset
            RecordsetKarty2 = New ADODB.Recordset
            RecordsetKarty2.ActiveConnection = ConnectionKarty2
            RecordsetKarty2.Open(PoleczeniaKarty2, ConnectionKarty2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            RecordsetKarty2.AddNew()
            RecordsetKarty2.Update()
            RecordsetKarty2.Close()
            ConnectionKarty2.Close()
        End If

        Dim ConnectionKarty As ADODB.Connection
        ConnectionKarty = New ADODB.Connection
        ConnectionKarty.Open(string_bazy)

        Dim PoleczeniaKarty As String
        ' When editing, the row is chosen by its Lp; a new entry uses the whole table instead.
        PoleczeniaKarty = "SELECT * FROM karty WHERE [Lp] LIKE '" & Autonumer & "' ORDER BY Lp"
        If Jaka_czynnosc = "nowa" Then
            PoleczeniaKarty = "SELECT * FROM karty ORDER BY Lp"
        End If

        ConnectionKarty.Close()
        ConnectionKarty = New ADODB.Connection
        ConnectionKarty.Open(string_bazy)

        Dim RecordsetKarty As ADODB.Recordset
        RecordsetKarty = New ADODB.Recordset
        RecordsetKarty.ActiveConnection = ConnectionKarty
        RecordsetKarty.Open(PoleczeniaKarty, ConnectionKarty, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Jaka_czynnosc = "nowa" Then
            ' Relies on the row just appended sorting last by Lp, so MoveLast lands on it.
            RecordsetKarty.MoveLast()
        End If

        RecordsetKarty.Fields("NazwiskoImie").Value = Me.edycjaNazwisko.Text
        RecordsetKarty.Fields("NumKarty").Value = Me.edycjaKarta.Text
        RecordsetKarty.Update()
        ' The Lp and number are read back from the saved row, so Autonumer now points at it,
        ' including after a new entry.
        Autonumer = RecordsetKarty.Fields("Lp").Value
        Karta = RecordsetKarty.Fields("NumKarty").Value
        RecordsetKarty.Close()
        ConnectionKarty.Close()

Pomin_wpisywanie:

        ' Shared end of the save: it unlocks the grid and buttons, clears the boxes and reloads
        ' the grid from the database.
        Ramka_edycja.BackColor = SystemColors.Control
        Ramka_edycja.Enabled = False
        Tabela_Karty.Enabled = True
        Ramka_klawisze.Enabled = True

        Me.edycjaNazwisko.Text = ""
        Me.test_Autonumer.Text = ""
        Me.edycjaKarta.Text = ""
        Me.Refresh()

        ' usuwanie zawartości tabeli
        Me.Tabela_Karty.Rows.Clear()
        Me.Tabela_Karty.Refresh()
        ' odpalenie rutyny przepisania zawartości kart
        Wpisywanie_tabeli_KARTY()
        Tabela_Karty.RowsDefaultCellStyle.SelectionBackColor = Color.White

        If Jaka_czynnosc = "nowa" Then
            ' Saving changes only the database; the card still has to be written to each device
            ' with the write button.
            MsgBox("Karta została wpisana do bazy w komputerze, aby mogła otwierać drzwi konieczne jest wpisanie jej do pamięci urządzeń " & vbCrLf & _
            "Prosze wskazać kolejno linie a nastepnie wcisnąć klawisz Wpisz kartę", MsgBoxStyle.Information, "Zalvanix")
        End If

        ' Cleared so a later save without choosing new or edit again matches neither branch.
        Jaka_czynnosc = ""

    End Sub
    ''' <summary>
    ''' Walks the karty rows by Lp 1, 2, 3 and so on, sending each card to slot Lp - 1 of the chosen
    ''' device, and counts replies whose card bytes differ from the stored number. The walk stops at
    ''' the first Lp with no row, so rows after a gap in the numbering are not sent.
    ''' </summary>
    Private Sub Klawisz_wpisywanie_kart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_wpisywanie_kart.Click

        On Error Resume Next

        ' Prefixing "a" makes the test true both for an empty box and for a Nothing value.
        If "a" & Me.test_Ktora.Text = "a" Then
            MsgBox("Proszę wskazać rejestrator", MsgBoxStyle.Critical, "Zalvanix")
            Exit Sub
        End If

        Dim Info_o_wpisywaniu As Integer = 0
        Info_o_wpisywaniu = MsgBox("Czy chcesz wpisać karty do rejestratora DS-2430", MsgBoxStyle.OkCancel, "Zalvanix")

        If Info_o_wpisywaniu = MsgBoxResult.Ok Then
        Else
            Exit Sub
        End If

        Koniec = "nie"

        ramka_Wykaz.Visible = True

        Wpisywany_rekord.Enabled = True
        Wpisywany_rekord.Text = ""
        Wpisywany_rekord.Refresh()
        Wpisywany_rekord.Visible = True

        Wpisywany_blad.Enabled = True
        ' The error counter is kept as text. "0" + 1 is numeric addition under late binding and
        ' gives 1, which is stored back as "1".
        Wpisywany_blad.Text = "0"
        Wpisywany_blad.Refresh()
        Wpisywany_blad.Visible = True
        Wpisywany_blad.BackColor = Color.White

        ' określić połączenie z bazą
        Dim Connection5 As ADODB.Connection
        Connection5 = New ADODB.Connection
        Connection5.Open(Zmienne_publiczne.string_bazy)
        Dim Recordset10 As ADODB.Recordset
        Dim Polecenie_wpisanie_import_wskazanego_gate As String
        Polecenie_wpisanie_import_wskazanego_gate = "SELECT * FROM gate WHERE [Num] LIKE '" & Ktora & "'"

        ' The walk starts at Lp 1.
        Autonumer = 1

        Dim Wpisywanie_kolejnej_karty As String = "tak"

Wpisuj_karty_w_petli:

        ' Reset on each pass so that values from the previous card cannot carry over.
        Karta = "FFFFFFFF"
        Uprawnienia = "A0000000"

        ' Lets button clicks run during the loop, which is how the close button sets Koniec.
        Application.DoEvents()
        If Koniec = "tak" Then
            Connection5.Close()
            Exit Sub
        End If

        Dim polecenie As String
        polecenie = "SELECT * FROM karty WHERE [Lp] LIKE '" & Autonumer & "'"

        Recordset10 = New ADODB.Recordset
        Recordset10.ActiveConnection = Connection5
        Recordset10.Open(polecenie, Connection5, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' Exactly one row means the Lp exists. Anything else sets Autonumer to 99999, which ends
        ' the walk below.
        If Recordset10.RecordCount = 1 Then
            If "a" & Recordset10.Fields("NumKarty").Value = "a" Then
                ' A card with an empty number is sent as "FFFFFFFF".
                Recordset10.Fields("NumKarty").Value = "FFFFFFFF"
                Uprawnienia = "FFFFFFFF"
                Karta = "FFFFFFFF"
            Else
                Karta = Recordset10.Fields("NumKarty").Value
                Uprawnienia = "FFFFFFFF"
            End If
        Else
            Autonumer = 99999
        End If

        Recordset10.Close()

        If Autonumer <> 99999 Then

            Wpisywany_rekord.Text = Autonumer
            Wpisywany_rekord.Refresh()

            ' Lp 1 gives slot 0 (HI 0, LO 0), and Lp 257 gives slot 256 (HI 1, LO 0).
            AdrLO = (Autonumer - 1) Mod 256
            AdrHI = (Autonumer - 1) \ 256

            ' After the call, the reply bytes are in Od1A to Od25A, or still empty if no valid
            ' reply arrived.
            RCPX_Wpisz_na_adresie()

            ' An 8-character card is matched against reply bytes 6 to 9, and a 14-character card
            ' against bytes 6 to 12. For "12AB34CD", Od6A to Od9A must read "12", "AB", "34" and
            ' "CD".
            If Od6A & Od7A & Od8A & Od9A = Karta Then
                GoTo Kontynuuj_wpisywanie
            Else
                If Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A = Karta Then
                    GoTo Kontynuuj_wpisywanie
                Else
                    ' A mismatch is only counted, and the counter turns red; the card is not sent
                    ' again.
                    Wpisywany_blad.Text = Wpisywany_blad.Text + 1
                    Wpisywany_blad.BackColor = Color.Red
                    Wpisywany_blad.Refresh()
                End If
            End If

            ' Whether or not the bytes matched, the walk goes on to the next Lp.
            GoTo Kontynuuj_wpisywanie

        Else

            GoTo Zakoncz_wpisywanie

        End If

' The count reported is the last Lp shown in Wpisywany_rekord, and the error count is the
' mismatches.
Zakoncz_wpisywanie:

        Connection5.Close()

        If Wpisywanie_kolejnej_karty = "nie" Then
            MsgBox("Błąd wpisywania - proszę sprawdzić czy urządzenie jest podłączone", MsgBoxStyle.Critical, "Zalvanix")
        Else
            MsgBox("Wpisywanie kart zostało zakończone " & vbCrLf & vbCrLf & _
                    "ilość kart wpisanych   " & Wpisywany_rekord.Text & vbCrLf & _
                    "ilość błędów   " & Wpisywany_blad.Text, MsgBoxStyle.Information, "Wpisywanie wykazu kart")
        End If
        Exit Sub

Kontynuuj_wpisywanie:

        ' Moves to the next Lp and starts the loop again.
        Autonumer = Autonumer + 1

        GoTo Wpisuj_karty_w_petli

    End Sub
    ''' <summary>
    ''' Walks the karty rows in the same Lp order, reads each slot from the device, and counts slots
    ''' whose card bytes differ from the database. Unlike the write loop, it stops early with a
    ''' connection error as soon as a slot gives no valid reply.
    ''' </summary>
    Private Sub Klawisz_sprawdzanie_kart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_sprawdzanie_kart.Click

        On Error Resume Next

        Koniec = "nie"

        If "a" & Me.test_Ktora.Text = "a" Then
            MsgBox("Proszę wskazać rejestrator", MsgBoxStyle.Critical, "Zalvanix")
            Exit Sub
        End If


        Dim Info_o_wpisywaniu As Integer = 0
        Info_o_wpisywaniu = MsgBox("Czy chcesz sprawdzić karty wpisane do rejestratora?", MsgBoxStyle.OkCancel, "Zalvanix")

        If Info_o_wpisywaniu = MsgBoxResult.Ok Then
        Else
            Exit Sub
        End If

        ramka_Wykaz.Visible = True

        Wpisywany_rekord.Enabled = True
        Wpisywany_rekord.Text = ""
        Wpisywany_rekord.Refresh()
        Wpisywany_rekord.Visible = True

        Wpisywany_blad.Enabled = True
        Wpisywany_blad.Text = "0"
        Wpisywany_blad.Visible = True
        Wpisywany_blad.BackColor = Color.White
        Wpisywany_blad.Refresh()

        ' określić połączenie z bazą
        Dim Connection7 As ADODB.Connection
        Connection7 = New ADODB.Connection
        Connection7.Open(Zmienne_publiczne.string_bazy)

        Autonumer = 1
        Dim Sprawdzanie_kolejnej_karty As String = "tak"

Sprawdz_karty_w_petli:

        ' Keeps the form responsive and lets the close button set Koniec while the check runs.
        System.Windows.Forms.Application.DoEvents()
        If Koniec = "tak" Then
            Connection7.Close()
            Exit Sub
        End If

        Dim polecenie As String
        polecenie = "SELECT * FROM karty WHERE [Lp] LIKE '" & Autonumer & "'"
        Dim Recordset7 As ADODB.Recordset
        Recordset7 = New ADODB.Recordset
        Recordset7.ActiveConnection = Connection7
        Recordset7.Open(polecenie, Connection7, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' Exactly one row means the Lp exists; otherwise 99999 ends the walk.
        If Recordset7.RecordCount = 1 Then
            Karta = Recordset7.Fields("NumKarty").Value
        Else
            Autonumer = 99999
        End If

        Recordset7.Close()

        If Autonumer <> 99999 Then

            Wpisywany_rekord.Text = Autonumer
            Wpisywany_rekord.Refresh()

            ' Same slot split as the write loop: Lp - 1 divided into a high and a low byte.
            AdrLO = (Autonumer - 1) Mod 256
            AdrHI = (Autonumer - 1) \ 256

            RCPX_Co_na_adresie()

            ' Same comparison as the write loop: four bytes for 8-character cards and seven for
            ' 14-character ones.
            If Od6A & Od7A & Od8A & Od9A = Karta Then
                GoTo Pomin_brak_zwiekszania
            Else
                If Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A = Karta Then
                    GoTo Pomin_brak_zwiekszania
                Else
                    Wpisywany_blad.Text = Wpisywany_blad.Text + 1
                    Wpisywany_blad.BackColor = Color.Red
                    Wpisywany_blad.Refresh()
                End If
            End If

        Else

            ' The first missing Lp ends the check normally.
            GoTo Zakoncz_Sprawdzanie

        End If

Pomin_brak_zwiekszania:

        ' Od1A is still empty only when the last attempt got no reply longer than 24 bytes
        ' starting with EB. The check then stops and reports the device as not responding.
        If Od1A = "" Then
            Sprawdzanie_kolejnej_karty = "nie"
            GoTo Zakoncz_Sprawdzanie
        End If

        ' Moves to the next Lp and starts the loop again.
        Autonumer = Autonumer + 1
        GoTo Sprawdz_karty_w_petli

Zakoncz_Sprawdzanie:

        Connection7.Close()

        If Sprawdzanie_kolejnej_karty = "nie" Then
            MsgBox("Błąd wpisywania - proszę sprawdzić czy urządzenie jest podłączone", MsgBoxStyle.Critical, "Zalvanix")
        Else
            MsgBox("Sprawdzanie kart zostało zakończone " & vbCrLf & vbCrLf & _
            "ilość kart sprawdzonych   " & Wpisywany_rekord.Text & vbCrLf & _
            "ilość błędów   " & Wpisywany_blad.Text, MsgBoxStyle.Information, "Sprawdzanie wykazu kart")
        End If

    End Sub
    ''' <summary>
    ''' Runs on a background thread and blocks in Client.Receive until one datagram arrives, then
    ''' stores it as text in Przyszlo_LAN. Exceptions are swallowed, so closing Client while it
    ''' waits simply ends the thread.
    ''' </summary>
    Private Sub Receivedata()

        ' ten kod odbiera dane
        Dim receivebytes As [Byte]()
        Try
            Dim RemoteIpEndPoint As IPEndPoint = Nothing
            receivebytes = Client.Receive(RemoteIpEndPoint)
            ' Encoding.Default turns each byte into one character on single-byte code pages; the
            ' polling loop turns each character back into a byte value with Asc.
            Przyszlo_LAN = Encoding.Default.GetString(receivebytes, 0, receivebytes.Length)
        Catch e As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Runs the two-byte check over LiczbaCCITTdoPoliczenia, two hex characters per byte, eight
    ''' bits per byte, most significant bit first. Each step shifts the 16-bit register CRC_H:CRC_L
    ''' left with the data bit entering at the bottom, and XORs 1021 hex when the bit shifted out
    ''' was 1. The register starts at FFFF hex.
    ''' </summary>
    Private Sub LICZENIE_CCITT_ZALVANIX()

        On Error Resume Next

        Dim SprDane_hex As String
        Dim x, y As Short

        CRC_H = 255
        CRC_L = 255

        Dim Dlugosc As Integer
        Dlugosc = Len(LiczbaCCITTdoPoliczenia)
        x = 1

Pomin_operacje:

        ' Every byte must be exactly two characters in the string, or the byte boundaries shift
        ' and the result changes.
        SprDane_hex = Mid(LiczbaCCITTdoPoliczenia, x, 2)
        SprDane_hex = Hex_Dec(SprDane_hex)

        y = 8

Powtarzaj_przesuwanie:

        ' Tests the top bit of the 16-bit register, which is bit 7 of CRC_H.
        If CRC_H > 127 Then
            ' XOR with 88 and 10 hex before the shift has the same effect as XOR with 1020 hex
            ' after it, and it also clears the top bit. The low 1 of 1021 hex is applied by
            ' inverting the data bit below. Example: FFFF hex with a data byte above 127 becomes H
            ' = 77 then EF and L = EF then DE, that is EFDE hex.
            CRC_H = CRC_H Xor &H88
            CRC_L = CRC_L Xor &H10
            ' The top bit of CRC_L moves into bit 0 of CRC_H.
            If CRC_L > 127 Then
                CRC_H = (CRC_H * 2) Mod 256
                CRC_H = (CRC_H) + 1
            Else
                CRC_H = (CRC_H * 2) Mod 256
            End If
            ' In this branch the data bit enters inverted: a 1 bit adds 0 and a 0 bit adds 1,
            ' which supplies the low 1 of the polynomial.
            If SprDane_hex > 127 Then
                CRC_L = (CRC_L * 2) Mod 256
            Else
                CRC_L = (CRC_L * 2) Mod 256
                CRC_L = (CRC_L) + 1
            End If
        Else
            ' XOR with 0 leaves both bytes as they are; this branch is a plain shift with the data
            ' bit entering uninverted.
            CRC_H = (CRC_H Xor &H0)
            CRC_L = (CRC_L Xor &H0)
            If CRC_L > 127 Then
                CRC_H = (CRC_H * 2) Mod 256
                CRC_H = (CRC_H) + 1
            Else
                CRC_H = (CRC_H * 2) Mod 256
            End If
            If SprDane_hex > 127 Then
                CRC_L = (CRC_L * 2) Mod 256
                CRC_L = (CRC_L) + 1
            Else
                CRC_L = (CRC_L * 2) Mod 256
            End If
        End If
        ' Shifts the data byte so its next bit becomes bit 7 for the next test.
        SprDane_hex = (SprDane_hex * 2) Mod 256

        y = y - 1
        If y > 0 Then
            GoTo Powtarzaj_przesuwanie
        End If

        x = x + 2
        ' Steps over the string two characters at a time. A 50-character string is read at x = 1,
        ' 3, ..., 49, which is all 25 bytes.
        If x < Dlugosc Then
            GoTo Pomin_operacje
        End If

    End Sub
    ''' <summary>
    ''' Builds a 25-byte frame for slot AdrHI:AdrLO on device Ktora, carrying up to eight card
    ''' bytes. It sends the frame over UDP to test_IP:test_Port and waits about two seconds for a
    ''' reply of more than 24 bytes that starts with EB. The reply's last two bytes are checked
    ''' against the CCITT value of its first 23. There are up to five attempts 500 ms apart, and the
    ''' reply bytes are left in Od1A to Od25A.
    ''' </summary>
    Private Sub RCPX_Wpisz_na_adresie()

        On Error Resume Next

        ' The device number is reread from the text box on each call, so Ktora follows the row
        ' chosen in the device grid.
        Ktora = Me.test_Ktora.Text

        ' The shared Client is closed and bound again to the local port with the same number as
        ' the device port, which is where replies are received. Closing it also ends any
        ' Receivedata thread still waiting on the old socket.
        Client.Close()
        Client = New UdpClient(CInt(test_Port.Text))

        Blad_Odczytu_Danych = "nie"
        ' With Powtorz starting at 4 and an attempt tried before each decrement, there are five
        ' attempts in all.
        Dim Powtorz As Integer = 4
        Tasma.Maximum = 4
        Tasma.Value = 0

Powtarzaj:

        ' Clearing every reply field before each attempt keeps a stale reply from an earlier
        ' attempt or card from passing the comparison.
        Od1 = 0
        Od2 = 0
        Od3 = 0
        Od4 = 0
        Od5 = 0
        Od6 = 0
        Od7 = 0
        Od8 = 0
        Od9 = 0
        Od10 = 0
        Od11 = 0
        Od12 = 0
        Od13 = 0
        Od14 = 0
        Od15 = 0
        Od16 = 0
        Od17 = 0
        Od18 = 0
        Od19 = 0
        Od20 = 0
        Od21 = 0
        Od22 = 0
        Od23 = 0
        Od24 = 0
        Od25 = 0

        Od1A = ""
        Od2A = ""
        Od3A = ""
        Od4A = ""
        Od5A = ""
        Od6A = ""
        Od7A = ""
        Od8A = ""
        Od9A = ""
        Od10A = ""
        Od11A = ""
        Od12A = ""
        Od13A = ""
        Od14A = ""
        Od15A = ""
        Od16A = ""
        Od17A = ""
        Od18A = ""
        Od19A = ""
        Od20A = ""
        Od21A = ""
        Od22A = ""
        Od23A = ""
        Od24A = ""
        Od25A = ""

        ' Fixed first three frame bytes. The read routine sends the same two header bytes with
        ' command byte 57 instead of 56.
        Dim Sw0 As String = "EB"
        Dim Sw1 As String = "BB"
        Dim Rozkaz As String = "56"
        Dim Adres_inst As String = Dec_Hex(Ktora)
        Dim Adres_HI As String = Dec_Hex(AdrHI)
        Dim Adres_LO As String = Dec_Hex(AdrLO)
        Dim D0, D1, D2, D3, D4, D5, D6, D7, D8, D9, D10, D11, D12, D13, D14, D15, D16 As String

        ' kolejne bajty numeru karty
        If Len(Karta) = 8 Then
            ' An 8-character card fills D0 to D3 and pads D4 to D7 with 00; for example "12AB34CD"
            ' gives 12, AB, 34, CD. The "FFFFFFFF" number is also 8 characters, so it gives four
            ' FF bytes followed by four 00 bytes.
            D0 = Mid(Karta, 1, 2)
            D1 = Mid(Karta, 3, 2)
            D2 = Mid(Karta, 5, 2)
            D3 = Mid(Karta, 7, 2)
            D4 = "00"
            D5 = "00"
            D6 = "00"
            D7 = "00"
        Else
            If Len(Karta) = 14 Then
                ' A 14-character card fills D0 to D6, two hex characters per byte, and D7 is
                ' padded with 00.
                D0 = Mid(Karta, 1, 2)
                D1 = Mid(Karta, 3, 2)
                D2 = Mid(Karta, 5, 2)
                D3 = Mid(Karta, 7, 2)
                D4 = Mid(Karta, 9, 2)
                D5 = Mid(Karta, 11, 2)
                D6 = Mid(Karta, 13, 2)
                D7 = "00"
            Else
                ' Only numbers of any other length produce eight FF bytes.
                D0 = "FF"
                D1 = "FF"
                D2 = "FF"
                D3 = "FF"
                D4 = "FF"
                D5 = "FF"
                D6 = "FF"
                D7 = "FF"
            End If
        End If
        ' D8 to D16 are the same fixed bytes in every write frame.
        D8 = "FF"
        D9 = "FF"
        D10 = "FF"
        D11 = "FF"
        D12 = "00"
        D13 = "00"
        D14 = "00"
        D15 = "00"
        D16 = "00"
        ' The check is computed with these two bytes set to 00, and the result then replaces them.
        ' The device's reply is checked in the same way, with "0000" appended.
        Dim CRC_16_H As String = "00"
        Dim CRC_16_L As String = "00"

        ' 3 header bytes, 3 address bytes, 17 data bytes and 2 check bytes make 25 bytes, which is
        ' 50 hex characters.
        LiczbaCCITTdoPoliczenia = Sw0 & Sw1 & Rozkaz & Adres_inst & Adres_HI & Adres_LO & _
        D0 & D1 & D2 & D3 & D4 & D5 & D6 & D7 & D8 & D9 & D10 & D11 & D12 & D13 & D14 & D15 & D16 & CRC_16_H & CRC_16_L

        LICZENIE_CCITT_ZALVANIX()
        CRC_16_H = Dec_Hex(CRC_H)
        CRC_16_L = Dec_Hex(CRC_L)

        Me.Refresh()
        Tasma.Value = 2

        ' pakowanie danych

        Dim Send_string As String = Chr(Hex_Dec(Sw0)) & Chr(Hex_Dec(Sw1)) & Chr(Hex_Dec(Rozkaz)) & Chr(Hex_Dec(Adres_inst)) & _
        Chr(Hex_Dec(Adres_HI)) & Chr(Hex_Dec(Adres_LO)) & _
        Chr(Hex_Dec(D0)) & Chr(Hex_Dec(D1)) & Chr(Hex_Dec(D2)) & Chr(Hex_Dec(D3)) & Chr(Hex_Dec(D4)) & _
        Chr(Hex_Dec(D5)) & Chr(Hex_Dec(D6)) & Chr(Hex_Dec(D7)) & Chr(Hex_Dec(D8)) & _
        Chr(Hex_Dec(D9)) & Chr(Hex_Dec(D10)) & Chr(Hex_Dec(D11)) & Chr(Hex_Dec(D12)) & _
        Chr(Hex_Dec(D13)) & Chr(Hex_Dec(D14)) & Chr(Hex_Dec(D15)) & Chr(Hex_Dec(D16)) & _
        Chr(Hex_Dec(CRC_16_H)) & Chr(Hex_Dec(CRC_16_L))

        ' Cleared before the receive thread starts and before sending, so the polling below sees
        ' only a reply to this frame.
        Przyszlo_LAN = ""

        Dim RemoteIpEndPoint As New IPEndPoint(IPAddress.Parse(test_IP.Text), CInt(Me.test_Port.Text))

        ' tu powstaje wątek do uruchomienia odczytu danych
        Dim ReceiveThread As New Thread(AddressOf Me.Receivedata)
        ' As a background thread, a Receive still blocked when the program exits does not keep the
        ' process alive.
        ReceiveThread.IsBackground = True
        ReceiveThread.Start()

        ' Chr and Encoding.Default both follow the system ANSI code page, so on single-byte code
        ' pages each frame character becomes the intended byte.
        Dim sendbytes As [Byte]() = Encoding.Default.GetBytes(Send_string)
        Client.Send(sendbytes, sendbytes.Length, RemoteIpEndPoint)

        ' The stored value is rounded, so the real wait varies. Timer 100.6 stores 101 and the
        ' wait lasts until 103, about 2.4 s; Timer 100.4 stores 100, about 1.6 s.
        CzasStart = DateAndTime.Timer
Pomin_powtarzanie:

        ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
        If (CzasStart + 2) > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1 Then
            ' Keeps the form painting while polling for Przyszlo_LAN to be filled.
            System.Windows.Forms.Application.DoEvents()

            If Len(Przyszlo_LAN) > 24 Then   ' jeżeli przyszło więcej niż 24 bajty to sprawdza
                ' Replies that do not start with byte EB are ignored, and polling goes on until
                ' time runs out.
                If Hex(Asc(Mid(Przyszlo_LAN, 1, 1))) = "EB" Then
                    ' Only the first 25 characters are decoded, back into byte values and then
                    ' into hex text; anything longer is ignored.
                    Od1A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 1, 1)))
                    Od2A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 2, 1)))
                    Od3A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 3, 1)))
                    Od4A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 4, 1)))
                    Od5A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 5, 1)))
                    Od6A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 6, 1)))
                    Od7A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 7, 1)))
                    Od8A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 8, 1)))
                    Od9A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 9, 1)))
                    Od10A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 10, 1)))
                    Od11A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 11, 1)))
                    Od12A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 12, 1)))
                    Od13A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 13, 1)))
                    Od14A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 14, 1)))
                    Od15A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 15, 1)))
                    Od16A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 16, 1)))
                    Od17A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 17, 1)))
                    Od18A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 18, 1)))
                    Od19A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 19, 1)))
                    Od20A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 20, 1)))
                    Od21A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 21, 1)))
                    Od22A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 22, 1)))
                    Od23A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 23, 1)))
                    Od24A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 24, 1)))
                    Od25A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 25, 1)))

                    Od1 = Hex_Dec(Od1A)
                    Od2 = Hex_Dec(Od2A)
                    Od3 = Hex_Dec(Od3A)
                    Od4 = Hex_Dec(Od4A)
                    Od5 = Hex_Dec(Od5A)
                    Od6 = Hex_Dec(Od6A)
                    Od7 = Hex_Dec(Od7A)
                    Od8 = Hex_Dec(Od8A)
                    Od9 = Hex_Dec(Od9A)
                    Od10 = Hex_Dec(Od10A)
                    Od11 = Hex_Dec(Od11A)
                    Od12 = Hex_Dec(Od12A)
                    Od13 = Hex_Dec(Od13A)
                    Od14 = Hex_Dec(Od14A)
                    Od15 = Hex_Dec(Od15A)
                    Od16 = Hex_Dec(Od16A)
                    Od17 = Hex_Dec(Od17A)
                    Od18 = Hex_Dec(Od18A)
                    Od19 = Hex_Dec(Od19A)
                    Od20 = Hex_Dec(Od20A)
                    Od21 = Hex_Dec(Od21A)
                    Od22 = Hex_Dec(Od22A)
                    Od23 = Hex_Dec(Od23A)
                    Od24 = Hex_Dec(Od24A)
                    Od25 = Hex_Dec(Od25A)

                    ' The reply's first 23 bytes plus two zero bytes go through the same check
                    ' routine, so CRC_H and CRC_L become the value the reply should carry in bytes
                    ' 24 and 25.
                    LiczbaCCITTdoPoliczenia = "" & Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & _
                    Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & _
                    Od21A & Od22A & Od23A & "0000"
                    LICZENIE_CCITT_ZALVANIX()

                    GoTo Sprawdz_odpowiedz
                End If
            End If

            ' Loops until a valid-looking reply arrives or the window closes. On timeout it
            ' reaches Sprawdz_odpowiedz with Od24A and Od25A still empty.
            GoTo Pomin_powtarzanie
        End If

Sprawdz_odpowiedz:

        ' The attempt succeeds only when reply bytes 24 and 25 equal the check computed over the
        ' reply.
        If Od24A & Od25A = Dec_Hex(CRC_H) & Dec_Hex(CRC_L) Then
            GoTo Zakoncz
        End If

        If Powtorz = 0 Then     ' jeżeli wyczerpał wszystkie próby to kończy odczyty
            Blad_Odczytu_Danych = "tak"
            GoTo Zakoncz
        Else
            Powtorz = Powtorz - 1
        End If
        ' The progress bar shows attempts used: 1, 2, 3 and then 4 after each failed attempt.
        Tasma.Value = Tasma.Maximum - Powtorz
        ' The pause blocks the UI thread for half a second before the frame is rebuilt and sent
        ' again.
        Sleep(500)

        GoTo Powtarzaj

Zakoncz:

        Tasma.Value = 0

    End Sub
    ''' <summary>
    ''' Reads slot AdrHI:AdrLO from device Ktora. It uses the same send, wait, check and retry
    ''' sequence as RCPX_Wpisz_na_adresie, but sends command byte 57 with all data bytes zero. The
    ''' card bytes the device returns are left in Od6A to Od12A for the caller to compare.
    ''' </summary>
    Private Sub RCPX_Co_na_adresie()

        On Error Resume Next

        Ktora = Me.test_Ktora.Text

        ' Closes the shared socket and binds a new one to the device port number, as in the write
        ' routine, so a Receive still waiting from a previous exchange ends.
        Zmienne_publiczne.Client.Close()
        Client = New UdpClient(CInt(test_Port.Text))

        Blad_Odczytu_Danych = "nie"
        ' As in the write routine, five attempts in all.
        Dim Powtorz As Integer = 4
        Tasma.Maximum = 4
        Tasma.Value = 0

Powtarzaj:

        ' Cleared at each attempt so the caller never compares against an earlier reply.
        Od1 = 0
        Od2 = 0
        Od3 = 0
        Od4 = 0
        Od5 = 0
        Od6 = 0
        Od7 = 0
        Od8 = 0
        Od9 = 0
        Od10 = 0
        Od11 = 0
        Od12 = 0
        Od13 = 0
        Od14 = 0
        Od15 = 0
        Od16 = 0
        Od17 = 0
        Od18 = 0
        Od19 = 0
        Od20 = 0
        Od21 = 0
        Od22 = 0
        Od23 = 0
        Od24 = 0
        Od25 = 0

        Od1A = ""
        Od2A = ""
        Od3A = ""
        Od4A = ""
        Od5A = ""
        Od6A = ""
        Od7A = ""
        Od8A = ""
        Od9A = ""
        Od10A = ""
        Od11A = ""
        Od12A = ""
        Od13A = ""
        Od14A = ""
        Od15A = ""
        Od16A = ""
        Od17A = ""
        Od18A = ""
        Od19A = ""
        Od20A = ""
        Od21A = ""
        Od22A = ""
        Od23A = ""
        Od24A = ""
        Od25A = ""

        Dim Sw0 As String = "EB"
        Dim Sw1 As String = "BB"
        Dim Rozkaz As String = "57"
        Dim Adres_inst As String = Dec_Hex(Ktora)
        Dim Adres_HI As String = Dec_Hex(AdrHI)
        Dim Adres_LO As String = Dec_Hex(AdrLO)
        ' All 17 data bytes are zero; only the device number and the slot address carry
        ' information.
        Dim D0 As String = "00"
        Dim D1 As String = "00"
        Dim D2 As String = "00"
        Dim D3 As String = "00"
        Dim D4 As String = "00"
        Dim D5 As String = "00"
        Dim D6 As String = "00"
        Dim D7 As String = "00"
        Dim D8 As String = "00"
        Dim D9 As String = "00"
        Dim D10 As String = "00"
        Dim D11 As String = "00"
        Dim D12 As String = "00"
        Dim D13 As String = "00"
        Dim D14 As String = "00"
        Dim D15 As String = "00"
        Dim D16 As String = "00"
        Dim CRC_16_H As String = "00"

        Dim CRC_16_L As String = "00"

        ' The same 25-byte layout as the write frame, with the check computed over zero
        ' placeholders.
        LiczbaCCITTdoPoliczenia = Sw0 & Sw1 & Rozkaz & Adres_inst & Adres_HI & Adres_LO & _
        D0 & D1 & D2 & D3 & D4 & D5 & D6 & D7 & D8 & D9 & D10 & D11 & D12 & D13 & _
        D14 & D15 & D16 & CRC_16_H & CRC_16_L

        LICZENIE_CCITT_ZALVANIX()
        CRC_16_H = Dec_Hex(CRC_H)
        CRC_16_L = Dec_Hex(CRC_L)

        Me.Refresh()
        Tasma.Value = 2

        ' pakowanie danych
        Dim Send_string As String = Chr(Hex_Dec(Sw0)) & Chr(Hex_Dec(Sw1)) & Chr(Hex_Dec(Rozkaz)) & _
        Chr(Hex_Dec(Adres_inst)) & Chr(Hex_Dec(Adres_HI)) & Chr(Hex_Dec(Adres_LO)) & _
        Chr(Hex_Dec(D0)) & Chr(Hex_Dec(D1)) & Chr(Hex_Dec(D2)) & Chr(Hex_Dec(D3)) & Chr(Hex_Dec(D4)) & _
        Chr(Hex_Dec(D5)) & Chr(Hex_Dec(D6)) & Chr(Hex_Dec(D7)) & Chr(Hex_Dec(D8)) & _
        Chr(Hex_Dec(D9)) & Chr(Hex_Dec(D10)) & Chr(Hex_Dec(D11)) & Chr(Hex_Dec(D12)) & _
        Chr(Hex_Dec(D13)) & Chr(Hex_Dec(D14)) & Chr(Hex_Dec(D15)) & Chr(Hex_Dec(D16)) & _
        Chr(Hex_Dec(CRC_16_H)) & Chr(Hex_Dec(CRC_16_L))

        ' Cleared so only a reply to this frame is accepted.
        Przyszlo_LAN = ""

        Dim RemoteIpEndPoint As New IPEndPoint(IPAddress.Parse(test_IP.Text), CInt(test_Port.Text))

        ' tu powstaje wątek do uruchomienia odczytu danych
        Dim ReceiveThread As New Thread(AddressOf Me.Receivedata)
        ' A background thread, so one waiting on a socket does not keep the process running.
        ReceiveThread.IsBackground = True
        ReceiveThread.Start()

        Dim sendbytes As [Byte]() = Encoding.Default.GetBytes(Send_string)
        Client.Send(sendbytes, sendbytes.Length, RemoteIpEndPoint)

        ' Starts the reply window, rounded to whole seconds as in the write routine.
        CzasStart = DateAndTime.Timer
Pomin_powtarzanie:

        ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
        If (CzasStart + 2) > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1 Then
            System.Windows.Forms.Application.DoEvents()

            If Len(Przyszlo_LAN) > 24 Then   ' jeżeli przyszło więcej niż 24 bajty to sprawdza
                ' Replies that do not start with byte EB are skipped and polling continues.
                If Hex(Asc(Mid(Przyszlo_LAN, 1, 1))) = "EB" Then
                    Od1A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 1, 1)))
                    Od2A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 2, 1)))
                    Od3A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 3, 1)))
                    Od4A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 4, 1)))
                    Od5A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 5, 1)))
                    Od6A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 6, 1)))
                    Od7A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 7, 1)))
                    Od8A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 8, 1)))
                    Od9A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 9, 1)))
                    Od10A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 10, 1)))
                    Od11A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 11, 1)))
                    Od12A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 12, 1)))
                    Od13A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 13, 1)))
                    Od14A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 14, 1)))
                    Od15A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 15, 1)))
                    Od16A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 16, 1)))
                    Od17A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 17, 1)))
                    Od18A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 18, 1)))
                    Od19A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 19, 1)))
                    Od20A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 20, 1)))
                    Od21A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 21, 1)))
                    Od22A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 22, 1)))
                    Od23A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 23, 1)))
                    Od24A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 24, 1)))
                    Od25A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 25, 1)))
                    Od1 = Hex_Dec(Od1A)
                    Od2 = Hex_Dec(Od2A)
                    Od3 = Hex_Dec(Od3A)
                    Od4 = Hex_Dec(Od4A)
                    Od5 = Hex_Dec(Od5A)
                    Od6 = Hex_Dec(Od6A)
                    Od7 = Hex_Dec(Od7A)
                    Od8 = Hex_Dec(Od8A)
                    Od9 = Hex_Dec(Od9A)
                    Od10 = Hex_Dec(Od10A)
                    Od11 = Hex_Dec(Od11A)
                    Od12 = Hex_Dec(Od12A)
                    Od13 = Hex_Dec(Od13A)
                    Od14 = Hex_Dec(Od14A)
                    Od15 = Hex_Dec(Od15A)
                    Od16 = Hex_Dec(Od16A)
                    Od17 = Hex_Dec(Od17A)
                    Od18 = Hex_Dec(Od18A)
                    Od19 = Hex_Dec(Od19A)
                    Od20 = Hex_Dec(Od20A)
                    Od21 = Hex_Dec(Od21A)
                    Od22 = Hex_Dec(Od22A)
                    Od23 = Hex_Dec(Od23A)
                    Od24 = Hex_Dec(Od24A)
                    Od25 = Hex_Dec(Od25A)
                    ' Expected check of the reply, computed over its first 23 bytes plus two zero
                    ' bytes.
                    LiczbaCCITTdoPoliczenia = "" & Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & _
                    Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & _
                    Od21A & Od22A & Od23A & "0000"
                    LICZENIE_CCITT_ZALVANIX()
                    GoTo Sprawdz_odpowiedz
                End If
            End If

            GoTo Pomin_powtarzanie
        End If

Sprawdz_odpowiedz:

        ' A reply counts only when bytes 24 and 25 match the computed check; a timed-out attempt
        ' fails here and is retried.
        If Od24A & Od25A = Dec_Hex(CRC_H) & Dec_Hex(CRC_L) Then
            GoTo Zakoncz
        End If

        If Powtorz = 0 Then     ' jeżeli wyczerpał wszystkie próby to kończy odczyty
            Blad_Odczytu_Danych = "tak"
            GoTo Zakoncz
        Else
            Powtorz = Powtorz - 1
        End If
        ' The progress bar shows the number of failed attempts before the pause and the retry.
        Tasma.Value = Tasma.Maximum - Powtorz
        Sleep(500)

        GoTo Powtarzaj

Zakoncz:

        Tasma.Value = 0

    End Sub
    ''' <summary>
    ''' Appends 1000 test rows to karty without removing existing rows. The names run from "Karta 0"
    ''' to "Karta 999" and the numbers from "10000000" to "10000999", which are valid 8-character
    ''' hex card numbers.
    ''' </summary>
    Private Sub Klawisz_1000_kart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_1000_kart.Click
        On Error Resume Next

        Dim ile_rekordow As Integer = 0

        ' określić połączenie z bazą
        Dim Connection3 As ADODB.Connection
        Connection3 = New ADODB.Connection
        Connection3.Open(Zmienne_publiczne.string_bazy)
        Dim Recordset3 As New ADODB.Recordset
        Recordset3.ActiveConnection = Connection3
        ' The table is opened by name with a static, optimistic cursor, so AddNew and Update
        ' append rows directly.
        Recordset3.Open("karty", Connection3, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Do While ile_rekordow < 1000
            Recordset3.AddNew()
            Recordset3.Fields("NazwiskoImie").Value = "Karta " & ile_rekordow
            ' Example: at count 42 the number is CStr(10000042) = "10000042", which is always
            ' eight digits for counts below 1000.
            Recordset3.Fields("NumKarty").Value = CStr(10000000 + ile_rekordow)
            Recordset3.Update()
            ile_rekordow = ile_rekordow + 1
            ' Shows the running count while rows are added.
            Me.Reko.Text = ile_rekordow
            Me.Reko.Refresh()
        Loop

        Recordset3.Close()
        Connection3.Close()

        MsgBox("Baza 1000 kart została utworzona")

    End Sub
End Class
