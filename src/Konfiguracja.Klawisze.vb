Imports ADODB
Imports System.Net.Sockets
Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form

#Region "dane"
#End Region
#Region "Podprogramy"

    ''' <summary>
    ''' A row click loads that line's gate record and reopens the UDP client on the line's port. It
    ''' then tests the line, writes the result into the row's Status, Data and Godzina cells, and
    ''' shows the parameter panel for E3 devices.
    ''' </summary>
    Private Sub Tabela_Kontrolery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tabela_Kontrolery.Click
        On Error Resume Next

        Polecenie = "nic"
        Frame2430.Visible = False

        ' 999 fails the 0 to 250 check and so marks no line as selected.
        Ktora = 999


        Tasma.Value = 0
        ' The grid stays disabled for the whole exchange, so a second row click cannot start while
        ' this one runs. It is enabled again only at the end.
        Tabela_Kontrolery.Enabled = False
        Tabela_Kontrolery.RowsDefaultCellStyle.SelectionBackColor = Color.Yellow
        Tabela_Kontrolery.RowsDefaultCellStyle.SelectionForeColor = Color.Black
        Tabela_Kontrolery.Refresh()
        ' All reply fields are cleared, so values left from a previously clicked line cannot be
        ' read as a reply from this one.
        Od1 = 0 : Od2 = 0 : Od3 = 0 : Od4 = 0 : Od5 = 0 : Od6 = 0 : Od7 = 0 : Od8 = 0
        Od9 = 0 : Od10 = 0 : Od11 = 0 : Od12 = 0 : Od13 = 0 : Od14 = 0 : Od15 = 0 : Od16 = 0

        Od1A = "" : Od2A = "" : Od3A = "" : Od4A = "" : Od5A = "" : Od6A = "" : Od7A = "" : Od8A = ""
        Od9A = "" : Od10A = "" : Od11A = "" : Od12A = "" : Od13A = "" : Od14A = "" : Od15A = "" : Od16A = "" : Od17A = "" : Od18A = ""
        Ktora = 999
        AdresBR = "XX" : PortBR = 1007 : NazwaBR = "XX" : StatusBR = "XX" : TypBR = "XX"

        Frame2430.Visible = False

        Me.Refresh()
        ' If the cell cannot be read, for example because there is no current row, On Error Resume
        ' Next moves on with Ktora still 999 and the whole block below is skipped.
        Ktora = Tabela_Kontrolery.CurrentRow.Cells("Linia").Value
        If Not (Ktora < 0 Or Ktora > 250) Then
            txt_Nazwa_urzadzenia.Text = Tabela_Kontrolery.CurrentRow.Cells("Nazwa").Value
            Me.Refresh()
            Dim Polozenie As String
            Dim Polaczenie As New ADODB.Connection
            Polaczenie.Open(string_bazy)
            Dim Rec As ADODB.Recordset
            ' The query matches gate rows whose Num begins with the line number as text. For
            ' example, Ktora 3 gives LIKE '3%'. Port, address, name and type are taken from the
            ' first record the recordset returns.
            Polozenie = "SELECT * FROM gate WHERE [Num] LIKE '" & Ktora & "%' "
            Rec = New ADODB.Recordset
            Rec.ActiveConnection = Polaczenie
            Rec.Open(Polozenie, Polaczenie, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            'wyszukaj adres i port
            PortBR = Rec.Fields("Port").Value
            AdresBR = Rec.Fields("Adres").Value
            NazwaBR = Rec.Fields("Nazwa").Value
            TypBR = Rec.Fields("Typ").Value
            Rec.Close()
            Rec = Nothing
            txt_Nazwa_urzadzenia.Text = NazwaBR
            txt_Nazwa_urzadzenia.Refresh()
            ' Od2A is preset so that the E3 branch further down runs only if the line test
            ' overwrites it with "E3".
            Od2A = "XX"

            txt_Adres_IP.Text = AdresBR
            txt_Port.Text = CStr(PortBR)
            Client.Close()
            ' The old client is closed and a new one is bound to the line's port before
            ' RCP_X_Test_linii runs.
            Client = New UdpClient(PortBR)
            RCP_X_Test_linii()
            ' "EB" in Od1A counts as a valid reply. The date cell is built as day-month-year from
            ' Od8A, Od7A and Od6A, with "20" put before the two-digit year.
            If Od1A = "EB" Then
                Tabela_Kontrolery.CurrentRow.Cells("Status").Value = "OK"
                Tabela_Kontrolery.CurrentRow.Cells("Data").Value = Od8A + "-" + Od7A + "-20" + Od6A
                Tabela_Kontrolery.CurrentRow.Cells("Godzina").Value = Od9A + ":" + Od10A
                'zapis informacji do tabeli  gate
                Dim Polozenie2 As String
                Polozenie2 = "SELECT * FROM gate WHERE [Num] LIKE '" & Ktora & "%' "
                Dim Rec2 As ADODB.Recordset
                Rec2 = New ADODB.Recordset
                Rec2.ActiveConnection = Polaczenie
                ' The same prefix query finds the record again, and the reply's device type from
                ' Od2A is stored in Typ with Status cleared.
                Rec2.Open(Polozenie, Polaczenie, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Rec2.Fields("Status").Value = ""
                Rec2.Fields("Typ").Value = Od2A
                Rec2.Update()
                Rec2.Close()
            Else
                Tabela_Kontrolery.CurrentRow.Cells("Status").Value = ""
                Tabela_Kontrolery.CurrentRow.Cells("Data").Value = ""
                Tabela_Kontrolery.CurrentRow.Cells("Godzina").Value = ""
                Tabela_Kontrolery.CurrentRow.Cells("Urzadzenie").Value = ""
            End If
            Polaczenie.Close()
            txt_Nazwa_urzadzenia.Text = NazwaBR
            txt_Nazwa_urzadzenia.Refresh()
            ' TypBR falls back to "XX", so Save and Set time treat the line as a plain line unless
            ' the E3 branch below sets it again.
            TypBR = "XX"
            Me.Refresh()
            If Od2A = "E3" Then
                TypBR = "E3"
                ' Save later reads characters 3-4, 5-6 and 7-8 of this caption back as Par1 to
                ' Par3, so the first four reply fields must stay in this order.
                Frame2430.Text = Od2A + Od3A + Od4A + Od5A + "-" + Od15A + Od16A + Od17A + Od18A + Od19A + Od20A

                RCP_X_Sprawdz_parametry_uzytkownika()
                Frame2430.Visible = True
                Tabela_Kontrolery.CurrentRow.Cells("Urzadzenie").Value = "DS-2430"
                ramka_Par2_2430.Visible = True
                DS2430_czas_przek.Items.Clear()
                For X As Integer = 1 To 5
                    DS2430_czas_przek.Items.Add(X)
                Next
                ' The drop-down offers 1 to 5. Its text is set from the current Par2, converted
                ' from hex.
                DS2430_czas_przek.Text = Hex_Dec(Par2)
                If Par4 = "AA" Then DS2430_przekazniki.Checked = True Else DS2430_przekazniki.Checked = False
                If Par5 = "AA" Then DS2430_autoryz.Checked = True Else DS2430_autoryz.Checked = False
            Else
                Tabela_Kontrolery.CurrentRow.Cells("Status").Value = ""
                Tabela_Kontrolery.CurrentRow.Cells("Data").Value = ""
                Tabela_Kontrolery.CurrentRow.Cells("Godzina").Value = ""
                Tabela_Kontrolery.CurrentRow.Cells("Urzadzenie").Value = ""
            End If


        End If
        ' Sleep blocks the UI thread for one second before the grid accepts clicks again.
        Tasma.Value = 0 : Me.Refresh() : Sleep(1000)
        Tabela_Kontrolery.Enabled = True
    End Sub

    ''' <summary>
    ''' Save inserts a new gate record when Polecenie is "dodaj linie". Otherwise it updates the
    ''' record of the selected line, and for E3 devices it also builds the Par values and passes
    ''' them on.
    ''' </summary>
    Private Sub Klawisz_Zapisz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Zapisz.Click
        On Error Resume Next
        txt_Adres_IP.BackColor = Color.White
        txt_Nazwa_urzadzenia.BackColor = Color.White
        Informacja.Visible = False
        If Polecenie = "dodaj linie" Then
            If Len(txt_Nazwa_urzadzenia.Text) = 0 Then MsgBox("Proszę wpisać nazwę linii.", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub
            If Len(txt_Adres_IP.Text) = 0 Then MsgBox("Proszę wpisać Adres IP", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub

            Dim Dzialanie1 As String
            Dim Polaczenie As New ADODB.Connection
            Dim Rec As ADODB.Recordset
            ' The new Num is the Num of the last record in Lp order plus one, so a last Num of 7
            ' gives 8. An empty table gives "0".
            Dzialanie1 = "SELECT * FROM gate ORDER By Lp"
            Polaczenie.Open(string_bazy)
            Rec = New ADODB.Recordset
            Rec.ActiveConnection = Polaczenie
            Rec.Open(Dzialanie1, Polaczenie, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim nr As String
            nr = "0"
            If Rec.RecordCount = 0 Then
                nr = "0"
            Else
                Rec.MoveLast()
                nr = Rec.Fields("Num").Value + 1
            End If

            Rec.AddNew()
            Rec.Fields("Nazwa").Value = txt_Nazwa_urzadzenia.Text
            Rec.Fields("Num").Value = nr
            Rec.Fields("Adres").Value = txt_Adres_IP.Text
            Rec.Fields("Port").Value = txt_Port.Text
            Rec.Update()
            Rec.Close()
            Polaczenie.Close()

            txt_Nazwa_urzadzenia.Text = ""
            txt_Nazwa_urzadzenia.Refresh()
            Wpisz_nazwy_Kontrolerow()
        Else
            'zapis zmian
            'zapis informacji do tabeli  gate
            If Not (Ktora < 0 Or Ktora > 250) Then Else MsgBox("Proszę wskazać linie", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub
            Tasma.Maximum = 10 : Tasma.Value = 0
            If TypBR = "E3" Then
                Dim Polozenie As String
                Polozenie = "SELECT * FROM gate WHERE [Num] LIKE '" & Ktora & "%' "
                Dim Polaczenie As New ADODB.Connection
                Polaczenie.Open(string_bazy)
                Dim Rec As ADODB.Recordset
                Rec = New ADODB.Recordset
                Rec.ActiveConnection = Polaczenie
                Rec.Open(Polozenie, Polaczenie, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Rec.Fields("Adres").Value = txt_Adres_IP.Text
                Rec.Fields("Port").Value = txt_Port.Text
                Rec.Fields("Nazwa").Value = txt_Nazwa_urzadzenia.Text
                Rec.Fields("Typ").Value = "E3"
                ' Par1 to Par3 in the table come from the frame caption. For example, if the
                ' caption begins "E3AB01C2", the fields get "AB", "01" and "C2".
                Rec.Fields("Par1").Value = Mid(Frame2430.Text, 3, 2)
                Rec.Fields("Par2").Value = Mid(Frame2430.Text, 5, 2)
                Rec.Fields("Par3").Value = Mid(Frame2430.Text, 7, 2)


                Par1 = Dec_Hex(Ktora)
                Par2 = "00"
                If Len(DS2430_czas_przek.Text) > 0 Then
                    ' The relay time becomes two digits. For example, 3 gives 103 as text, and
                    ' characters 2-3 of that are "03".
                    Par2 = Mid(CStr(100 + CDec(DS2430_czas_przek.Text)), 2, 2)
                End If
                Par3 = "00"
                Par4 = "00"
                If DS2430_przekazniki.Checked Then Par4 = "AA" Else Par4 = "00"
                Par5 = "00"
                If DS2430_autoryz.Checked Then Par5 = "AA" Else Par5 = "00"
                Par6 = "00" : Par7 = "00" : Par8 = "00" : Par9 = "00" : Par10 = "00"
                Par11 = "00" : Par12 = "00" : Par13 = "00" : Par14 = "00" : Par15 = "00"
                Par16 = "00" : Par17 = "00" : Par18 = "00" : Par19 = "00" : Par20 = "00"
                Rec.Update()
                Rec.Close()
                Polaczenie.Close()
                ' Par1 to Par20 are all set before this call. Par1 holds the line number through
                ' Dec_Hex, and Par4 and Par5 hold "AA" for a ticked box or "00" otherwise.
                RCP_X_Wpisz_parametry_uzytkownika()
                Frame2430.Visible = False
            Else

                Dim Polozenie As String
                Polozenie = "SELECT * FROM gate WHERE [Num] LIKE '" & Ktora & "%' "
                Dim Polaczenie As New ADODB.Connection
                Polaczenie.Open(string_bazy)
                Dim Rec As ADODB.Recordset
                Rec = New ADODB.Recordset
                Rec.ActiveConnection = Polaczenie
                Rec.Open(Polozenie, Polaczenie, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Rec.Fields("Nazwa").Value = txt_Nazwa_urzadzenia.Text
                Rec.Fields("Adres").Value = txt_Adres_IP.Text
                Rec.Fields("Port").Value = txt_Port.Text
                Rec.Update()
                Rec.Close()
                Polaczenie.Close()
            End If
        End If
        ' The grid is reloaded after both an insert and an update, and the add mode is left.
        Wpisz_nazwy_Kontrolerow()

        Polecenie = "nic"
        Frame2430.Visible = False
        Tabela_Kontrolery.RowsDefaultCellStyle.SelectionBackColor = Color.White

    End Sub

    ''' <summary>
    ''' The fields are highlighted and the instruction panel is shown. Polecenie is set to "dodaj
    ''' linie" only at the end, and only this value makes Save insert instead of update.
    ''' </summary>
    Private Sub Klawisz_Dodaj_linie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Dodaj_linie.Click
        On Error Resume Next
        txt_Adres_IP.BackColor = Color.Yellow
        txt_Nazwa_urzadzenia.BackColor = Color.Yellow
        Polecenie = "nic"
        txt_Adres_IP.Text = ""
        Frame2430.Visible = False
        txt_Nazwa_urzadzenia.Text = ""
        Me.Refresh()
        Me.Refresh()
        Informacja.Visible = True
        Informacja.Size = New Point(304, 524)
        Informacja.Location = New Point(528, 155)
        boxInformacja.Text = "Proszę:" & vbCrLf & vbCrLf & _
        "  - wpisać nazwę " & vbCrLf & vbCrLf & _
        "  - wpisać adres IP" & vbCrLf & vbCrLf & _
        "  - nacisnąć klawisz Zapisz"
        Polecenie = "dodaj linie"
    End Sub

    ''' <summary>
    ''' After confirmation, the record that comes last in Lp order is deleted. On an empty table
    ''' MoveLast fails, On Error Resume Next carries on, and the grid is simply reloaded.
    ''' </summary>
    Private Sub Klawisz_usun_linie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_usun_linie.Click
        On Error Resume Next
        Frame2430.Visible = False

        Dim Odp As Integer : Odp = 0
        Odp = MsgBox("Czy chcesz usunąc ostatnią linię", MsgBoxStyle.OkCancel, "Zalvanix")
        If Odp = MsgBoxResult.Ok Then
            Dim Dzialanie As String : Dim Rec As ADODB.Recordset
            Dzialanie = "SELECT * FROM gate ORDER By Lp"
            Dim Polaczenie As New ADODB.Connection : Polaczenie.Open(string_bazy)
            Rec = New ADODB.Recordset
            Rec.ActiveConnection = Polaczenie
            Rec.Open(Dzialanie, Polaczenie, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Rec.MoveLast()
            Rec.Delete()
            Rec.Close()
            Polaczenie.Close()
            Wpisz_nazwy_Kontrolerow()
        End If
    End Sub

    ''' <summary>
    ''' Setting the time is allowed only for a selected line of type E3. After a 300 ms pause the
    ''' line is tested again, so the row shows the clock the device now reports.
    ''' </summary>
    Private Sub Klawisz_Ustaw_czas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Ustaw_czas.Click
        On Error Resume Next
        If Not (Ktora < 0 Or Ktora > 250) Then Else MsgBox("Proszę wskazać linie", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub
        If TypBR = "E3" Then
            RCP_X_Ustaw_Czas()
            Sleep(300)
            RCP_X_Test_linii()
            Tasma.Value = 0
        Else
            MsgBox("program nie obsługuje tego urządzenia", MsgBoxStyle.Critical, "Zalvanix")
        End If

        ' For a non-E3 line no test runs here, so Od1A still holds the result of the last
        ' row-click test.
        If Od1A = "EB" Then
            Tabela_Kontrolery.CurrentRow.Cells("Status").Value = "OK"
            Tabela_Kontrolery.CurrentRow.Cells("Data").Value = Od8A + "-" + Od7A + "-20" + Od6A
            Tabela_Kontrolery.CurrentRow.Cells("Godzina").Value = Od9A + ":" + Od10A
        Else
            Tabela_Kontrolery.CurrentRow.Cells("Status").Value = ""
            Tabela_Kontrolery.CurrentRow.Cells("Data").Value = ""
            Tabela_Kontrolery.CurrentRow.Cells("Godzina").Value = ""
            Exit Sub
        End If
        Frame2430.Visible = False
        ' After a successful set, a row must be clicked again before the time can be set or the
        ' line saved once more. On the failure path above, Ktora is kept.
        Ktora = 999
    End Sub

    ''' <summary>
    ''' Cancel undoes what Add line set up: the highlights, the instruction panel, the entered text
    ''' and the add mode.
    ''' </summary>
    Private Sub Klawisz_Anuluj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Anuluj.Click
        On Error Resume Next
        txt_Adres_IP.BackColor = Color.White
        txt_Nazwa_urzadzenia.BackColor = Color.White
        Informacja.Visible = False
        Polecenie = "nic"
        txt_Nazwa_urzadzenia.Text = ""
        txt_Nazwa_urzadzenia.Refresh()
        txt_Adres_IP.Text = ""
        Frame2430.Visible = False
        Tabela_Kontrolery.RowsDefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub Klawisz_Koniec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Koniec.Click
        On Error Resume Next
        Close()

    End Sub

    ''' <summary>
    ''' Client.Receive blocks until a datagram arrives from any sender. The bytes are decoded with
    ''' the system default encoding into Przyszlo_LAN. If the receive fails, the exception is
    ''' swallowed and Przyszlo_LAN keeps its previous value.
    ''' </summary>
    Private Sub Receivedata()
        Try
            Dim RemoteIpEndPoint As System.Net.IPEndPoint = Nothing
            Dim ReceiveBytes As [Byte]() = Client.Receive(RemoteIpEndPoint)
            Przyszlo_LAN = System.Text.Encoding.Default.GetString(ReceiveBytes, 0, ReceiveBytes.Length)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Computes a 16-bit CRC over LiczbaCCITTdoPoliczenia, read as hex pairs, and leaves the result
    ''' in CRC_H (high byte) and CRC_L (low byte). The register starts at 255/255. An empty string
    ''' returns it unchanged.
    ''' </summary>
    Private Sub LICZENIE_CCITT_ZALVANIX()
        On Error Resume Next
        CRC_H = 255 : CRC_L = 255
        Dim LEN_Liczbyn_do_policzenia, LICZBY_Z_Liczby_do_policzenia As Integer
        Dim BIT_CCITT As Short
        Dim Liczba_DEC As String
        LEN_Liczbyn_do_policzenia = Len(LiczbaCCITTdoPoliczenia)
        For BYTE_CCITT = 1 To LEN_Liczbyn_do_policzenia Step 2
            Liczba_DEC = Mid(LiczbaCCITTdoPoliczenia, BYTE_CCITT, 2)
            Liczba_DEC = Hex_Dec(Liczba_DEC)
            ' Each data byte is fed in most significant bit first, eight steps per byte.
            For BIT_CCITT = 8 To 1 Step -1
                If CRC_H > 127 Then
                    ' When the top register bit is set, XOR with 136/16 (0x8810) before shifting
                    ' equals XOR with 0x1020 after it. Shifting in the inverted data bit supplies
                    ' the remaining 0x0001, so the step is a shift by one with polynomial 0x1021
                    ' applied.
                    CRC_H = CRC_H Xor 136
                    CRC_L = CRC_L Xor 16
                    If CRC_L > 127 Then
                        ' The high byte takes the bit carried out of CRC_L's top bit, and Mod 256
                        ' keeps each half to eight bits.
                        CRC_H = (CRC_H * 2) Mod 256
                        CRC_H = CRC_H + 1
                    Else
                        CRC_H = (CRC_H * 2) Mod 256
                    End If
                    If Liczba_DEC > 127 Then
                        CRC_L = (CRC_L * 2) Mod 256
                    Else
                        CRC_L = (CRC_L * 2) Mod 256 : CRC_L = CRC_L + 1
                    End If
                Else
                    CRC_H = CRC_H Xor 0
                    CRC_L = CRC_L Xor 0
                    If CRC_L > 127 Then
                        CRC_H = (CRC_H * 2) Mod 256
                        CRC_H = CRC_H + 1
                    Else
                        CRC_H = (CRC_H * 2) Mod 256
                    End If
                    ' Without the XOR, the data bit is shifted into CRC_L's bit 0 as it is.
                    If Liczba_DEC > 127 Then
                        CRC_L = (CRC_L * 2) Mod 256 : CRC_L = CRC_L + 1
                    Else
                        CRC_L = (CRC_L * 2) Mod 256
                    End If
                End If
                ' Shifting the byte left moves the next data bit into the 128 position tested
                ' above.
                Liczba_DEC = (Liczba_DEC * 2) Mod 256
            Next
        Next
    End Sub

    ''' <summary>
    ''' After confirmation the event memory is cleared through RCP_X_Kasowanie_Zdarzen_RAM. The
    ''' success message follows without checking any result of that call.
    ''' </summary>
    Private Sub DS2430_kasowanie_zdarzen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DS2430_kasowanie_zdarzen.Click
        On Error Resume Next
        Dim Odp As Integer : Odp = 0
        Odp = MsgBox("UWAGA:" & vbCrLf & "program skasuje wszystkie zdarzenia zapisane w pamięci rejestratora", MsgBoxStyle.OkCancel, "Zalvanix")
        If Odp = MsgBoxResult.Ok Then
            RCP_X_Kasowanie_Zdarzen_RAM()
            MsgBox("Pamięć zdarzeń została skasowana", MsgBoxStyle.Information, "Zalvanix")
        End If
    End Sub

    ''' <summary>
    ''' After confirmation RCP_X_Kasowanie_Kart is called, and no message follows.
    ''' </summary>
    Private Sub DS2430_kasowanie_kart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DS2430_kasowanie_kart.Click
        On Error Resume Next
        Dim Odp As Integer : Odp = 0
        Odp = MsgBox("UWAGA:" & vbCrLf & "program skasuje pamięć kart rejestratora" & vbCrLf & "konieczne będzie ponowne wpisanie kart", MsgBoxStyle.OkCancel, "Zalvanix")
        If Odp = MsgBoxResult.Ok Then
            RCP_X_Kasowanie_Kart()
        End If
    End Sub

#End Region
End Class
