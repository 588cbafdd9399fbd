' Asks a device over UDP for its parameters and leaves the answer in the form's shared fields. A
' 25-byte request is sent to AdresBR:PortBR while a background Receivedata thread runs. The
' request is EB BB 53, then the Ktora number, then zero padding, then a two-byte checksum from
' LICZENIE_CCITT_ZALVANIX. The method then polls the shared Przyszlo_LAN string for up to two
' seconds. A reply that starts EB AB CD and carries a matching checksum in its last two bytes
' fills Par1–Par20; otherwise the request is retried after half a second, and after the fifth
' failed round Blad_Odczytu_Danych becomes "tak".
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class Konfiguracja
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on the UI thread, updating the progress bar Tasma directly; its only outputs are
    ''' Par1–Par20, Blad_Odczytu_Danych and the Od fields.
    ''' </summary>
    Private Sub RCP_X_Sprawdz_parametry_uzytkownika()

        Dim Blok_do_wyslania As Byte()
        Dim Proba As Integer
        Dim tt As System.Threading.Thread
        Dim remoteEP As System.Net.IPEndPoint
        Dim Sprawdzane_parametry As String
        ' From here any runtime error skips to the next statement, so, for example, Client.Close
        ' when Client is Nothing does not stop the method.
        On Error Resume Next
        Client.Close()
        ' A new UdpClient bound locally to PortBR is made on each call; the same port number is
        ' used as the remote port below.
        Client = New Net.Sockets.UdpClient(PortBR)
        ' Starts as "nie" and is set to "tak" only when the last round also fails.
        Blad_Odczytu_Danych = "nie"
        ' Proba counts down 4, 3, 2, 1, 0, and the error is raised only on a failed round with
        ' Proba already 0, so there are five rounds in all.
        Proba = 4
        Tasma.Maximum = 4
        Tasma.Value = 0
        Do
            ' Reply fields are cleared at the start of each round: Od1A–Od25A all go back to
            ' empty, while among the numeric fields only Od1–Od18 are reset.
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
            Od19A = "" : Od20A = "" : Od21A = "" : Od22A = "" : Od23A = "" : Od24A = "" : Od25A = ""

            Przyszlo_LAN = ""

            Dim Bajt1 As String = "EB"
            Dim Bajt2 As String = "BB"
            Dim Bajt3 As String = "53"
            ' Byte 4 carries Ktora as a hex pair; bytes 5–23 are always zero.
            Dim Bajt4 As String = Dec_Hex(Ktora)
            Dim Bajt5 As String = "00"
            Dim Bajt6 As String = "00"
            Dim Bajt7 As String = "00"
            Dim Bajt8 As String = "00"
            Dim Bajt9 As String = "00"
            Dim Bajt10, Bajt11, Bajt12, Bajt13, Bajt14, Bajt15, Bajt16, Bajt17, Bajt18, Bajt19 As String
            Dim Bajt20, Bajt21, Bajt22, Bajt23, Bajt24, Bajt25 As String
            Bajt10 = "00"
            Bajt11 = "00"
            Bajt12 = "00"
            Bajt13 = "00"
            Bajt14 = "00"
            Bajt15 = "00"
            Bajt16 = "00"
            Bajt17 = "00"
            Bajt18 = "00"
            Bajt19 = "00"
            Bajt20 = "00"
            Bajt21 = "00"
            Bajt22 = "00"
            Bajt23 = "00"
            Bajt24 = "00"
            Bajt25 = "00"

            ' The checksum is computed over all 25 hex pairs while Bajt24 and Bajt25 are still
            ' "00", and those two are then replaced by CRC_H and CRC_L; the reply check below
            ' follows the same scheme with "0000".
            LiczbaCCITTdoPoliczenia = Bajt1 & Bajt2 & Bajt3 & Bajt4 & Bajt5 & Bajt6 & Bajt7 & Bajt8 & Bajt9 & Bajt10 & Bajt11 & Bajt12 & Bajt13 & Bajt14 & Bajt15 & Bajt16 & Bajt17 & Bajt18 & Bajt19 & Bajt20 & Bajt21 & Bajt22 & Bajt23 & Bajt24 & Bajt25

            LICZENIE_CCITT_ZALVANIX()
            Bajt24 = Dec_Hex(CRC_H)
            Bajt25 = Dec_Hex(CRC_L)
            Me.Refresh()
            ' Each hex pair becomes one character, giving a 25-character frame, e.g. "EB" gives
            ' Chr(235).
            Sprawdzane_parametry = Chr(Hex_Dec(Bajt1)) & Chr(Hex_Dec(Bajt2)) & Chr(Hex_Dec(Bajt3)) & Chr(Hex_Dec(Bajt4)) & Chr(Hex_Dec(Bajt5)) & Chr(Hex_Dec(Bajt6)) & Chr(Hex_Dec(Bajt7)) & Chr(Hex_Dec(Bajt8)) & Chr(Hex_Dec(Bajt9)) & Chr(Hex_Dec(Bajt10)) & Chr(Hex_Dec(Bajt11)) & Chr(Hex_Dec(Bajt12)) & Chr(Hex_Dec(Bajt13)) & Chr(Hex_Dec(Bajt14)) & Chr(Hex_Dec(Bajt15)) & Chr(Hex_Dec(Bajt16)) & Chr(Hex_Dec(Bajt17)) & Chr(Hex_Dec(Bajt18)) & Chr(Hex_Dec(Bajt19)) & Chr(Hex_Dec(Bajt20)) & Chr(Hex_Dec(Bajt21)) & Chr(Hex_Dec(Bajt22)) & Chr(Hex_Dec(Bajt23)) & Chr(Hex_Dec(Bajt24)) & Chr(Hex_Dec(Bajt25))

            remoteEP = New Net.IPEndPoint(Net.IPAddress.Parse(AdresBR), PortBR)
            ' Cleared before the receiver starts, so a reply that comes at once is kept.
            Przyszlo_LAN = ""
            ' A new background thread is started each round, so it does not keep the process alive
            ' on exit.
            tt = New System.Threading.Thread(AddressOf Receivedata)
            tt.IsBackground = True
            tt.Start()
            ' The characters are turned into bytes with the system default code page.
            Blok_do_wyslania = System.Text.Encoding.Default.GetBytes(Sprawdzane_parametry) 'Blok do wysłania
            Client.Send(Blok_do_wyslania, Blok_do_wyslania.Length, remoteEP) 'Wysyła zapytanie po LAN
            CzasStart = DateAndTime.Timer
            ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
            Do While CzasStart + 2 > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1
                ' Keeps the form responsive while the reply is polled.
                System.Windows.Forms.Application.DoEvents()
                ' A frame is taken only once at least 25 characters have arrived and the first
                ' three are EB AB CD; otherwise polling goes on until the two seconds pass.
                If Len(Przyszlo_LAN) > 24 Then
                    If Hex(Asc(Mid(Przyszlo_LAN, 1, 1))) = "EB" And Hex(Asc(Mid(Przyszlo_LAN, 2, 1))) = "AB" And Hex(Asc(Mid(Przyszlo_LAN, 3, 1))) = "CD" Then
                        ' Each reply character is kept both as a hex pair in an OdNA field and,
                        ' below, as its numeric value in OdN.
                        Od1A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 1, 1))) ' &HEB
                        Od2A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 2, 1))) '&HAB
                        Od3A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 3, 1))) ' &HCD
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

                        ' Checksums the reply's first 23 bytes with 0000 in place of the checksum
                        ' bytes, leaving CRC_H and CRC_L for the comparison below.
                        LiczbaCCITTdoPoliczenia = Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & Od21A & Od22A & Od23A & "0000"

                        LICZENIE_CCITT_ZALVANIX()
                        Exit Do
                    End If
                End If
            Loop

            ' If no valid frame came, Od24A and Od25A are still empty and CRC_H and CRC_L still
            ' hold the request's checksum, so this test alone decides whether the round succeeded.
            If Od24A & Od25A = Dec_Hex(CRC_H) & Dec_Hex(CRC_L) Then

                ' Par1–Par20 take reply bytes 4–23 as hex strings, the 20 bytes between the
                ' three-byte header and the checksum.
                Par1 = Od4A 'funkcje
                Par2 = Od5A
                Par3 = Od6A
                Par4 = Od7A
                Par5 = Od8A
                Par6 = Od9A
                Par7 = Od10A
                Par8 = Od11A
                Par9 = Od12A
                Par10 = Od13A
                Par11 = Od14A
                Par12 = Od15A
                Par13 = Od16A
                Par14 = Od17A
                Par15 = Od18A
                Par16 = Od19A
                Par17 = Od20A
                Par18 = Od21A
                Par19 = Od22A
                Par20 = Od23A
                Exit Do
            Else
                If Proba = 0 Then Blad_Odczytu_Danych = "tak" : Exit Do
            End If
            ' The bar shows failed rounds: after the first failure Proba is 3 and Tasma shows 1,
            ' rising to 4 after the fourth.
            Proba = Proba - 1
            Tasma.Value = Tasma.Maximum - Proba
            ' Half a second pause before the request is sent again.
            Sleep(500)
        Loop
        ' The bar is cleared whether the read succeeded or failed.
        Tasma.Value = 0
    End Sub
End Class
