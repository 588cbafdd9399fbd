' Sets the clock of a controller over UDP and checks its reply, retrying when the check fails.
' Each attempt builds a 25-byte frame: a fixed header, the address from Ktora, and the current
' time as BCD, with a CRC in the last two bytes. It sends the frame to AdresBR:PortBR and polls
' Przyszlo_LAN for a reply for up to about two seconds. The CRC is recomputed over the reply's
' first 23 bytes and compared with its last two. A failed check retries after 500 ms, up to five
' sends, driving the Tasma progress bar; Blad_Odczytu_Danych ends as "tak" only if every send
' fails.
Imports System.Data.SqlClient
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.IO.Ports
Imports ADODB
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form


    Private Sub RCP_X_Ustaw_Czas()
        ' Any runtime error is skipped and execution goes on at the next statement, so a failed
        ' Close, Parse or Send does not leave the method early.
        On Error Resume Next
        Client.Close()
        ' The socket is bound again to PortBR, the same port the frame is sent to, so the reply is
        ' read through this Client.
        Client = New System.Net.Sockets.UdpClient(PortBR)
        Dim e As System.Net.IPEndPoint
        Blad_Odczytu_Danych = "nie"
        Dim SendBytes() As Byte
        Dim ile_razy_push As Integer = 4
        ' The bar's maximum matches ile_razy_push: each failed attempt after the first moves it
        ' one step, from 1 up to 4.
        Tasma.Maximum = 4
        Tasma.Value = 0

        Do While True
            ' All reply fields are cleared on every attempt, so a reply from an earlier attempt
            ' cannot pass this attempt's CRC check.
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

            Dim WysylanyCiag As String
            Dim Czas_Teraz As DateTime = DateTime.Now()
            Dim ReceiveThread As System.Threading.Thread
            Dim Bajt1 As String = "EB"
            Dim Bajt2 As String = "BB"
            Dim Bajt3 As String = "51" ' zapytanie o 25 bajtow 
            Dim adres_kontrolera As String = Dec_Hex(Ktora)
            ' Adding 100 and taking two characters pads to two digits, for example 7 seconds gives
            ' "107" and then "07". Hex_Dec later reads this text as hex, so 37 seconds goes out as
            ' byte 0x37 (BCD).
            Dim Bajt5s As String = Mid(CStr(Czas_Teraz.Second + 100), 2, 2)
            Dim Bajt6m As String = Mid(CStr(Czas_Teraz.Minute + 100), 2, 2)
            Dim Bajt7h As String = Mid(CStr(Czas_Teraz.Hour + 100), 2, 2)
            Dim Bajt8dn As String = Mid(CStr(Czas_Teraz.DayOfWeek + 100), 2, 2)
            Dim Bajt9d As String = Mid(CStr(Czas_Teraz.Day + 100), 2, 2)
            Dim Bajt10mo As String = Mid(CStr(Czas_Teraz.Month + 100), 2, 2)
            ' Only the last two digits of the four-digit year are sent.
            Dim Bajt11y As String = Mid(CStr(Czas_Teraz.Year), 3, 2)
            Dim Bajt12 As String = "00"
            Dim Bajt13 As String = "00"
            Dim Bajt14 As String = "00"
            Dim Bajt15 As String = "00"
            Dim Bajt16 As String = "00"
            Dim Bajt17 As String = "00"
            Dim Bajt18 As String = "00"
            Dim Bajt19 As String = "00"
            Dim Bajt20 As String = "00"
            Dim Bajt21 As String = "00"
            Dim Bajt22 As String = "00"
            Dim Bajt23 As String = "00"
            ' The two CRC bytes are "00" while the CRC is computed, the same way the reply's CRC
            ' is computed with "0000" in their place.
            Dim Bajt24_r As String = "00"
            Dim Bajt25_r As String = "00"

            ' LiczbaCCITTdoPoliczenia must hold the full frame text before LICZENIE_CCITT_ZALVANIX is
            ' called, because CRC_H and CRC_L are read right after it.
            LiczbaCCITTdoPoliczenia = Bajt1 + Bajt2 + Bajt3 + adres_kontrolera + Bajt5s + Bajt6m + Bajt7h + Bajt8dn + Bajt9d + Bajt10mo + Bajt11y + Bajt12 + Bajt13 + Bajt14 + Bajt15 + Bajt16 + Bajt17 + Bajt18 + Bajt19 + Bajt20 + Bajt21 + Bajt22 + Bajt23 + Bajt24_r + Bajt25_r
            LICZENIE_CCITT_ZALVANIX()
            ' CRC_H and CRC_L are set by LICZENIE_CCITT_ZALVANIX and now fill the last two bytes
            ' of the frame.
            Bajt24_r = Dec_Hex(CRC_H)
            Bajt25_r = Dec_Hex(CRC_L)
            Me.Refresh()

            ' Each two-character hex string becomes one character, giving a 25-character frame in
            ' the order of the CRC text.
            WysylanyCiag = Chr(Hex_Dec(Bajt1)) + Chr(Hex_Dec(Bajt2)) + Chr(Hex_Dec(Bajt3)) + Chr(Hex_Dec(adres_kontrolera)) + Chr(Hex_Dec(Bajt5s)) + Chr(Hex_Dec(Bajt6m)) + Chr(Hex_Dec(Bajt7h)) + Chr(Hex_Dec(Bajt8dn)) + Chr(Hex_Dec(Bajt9d)) + Chr(Hex_Dec(Bajt10mo)) + Chr(Hex_Dec(Bajt11y)) + Chr(Hex_Dec(Bajt12)) + Chr(Hex_Dec(Bajt13)) + Chr(Hex_Dec(Bajt14)) + Chr(Hex_Dec(Bajt15)) + Chr(Hex_Dec(Bajt16)) + Chr(Hex_Dec(Bajt17)) + Chr(Hex_Dec(Bajt18)) + Chr(Hex_Dec(Bajt19)) + Chr(Hex_Dec(Bajt20)) + Chr(Hex_Dec(Bajt21)) + Chr(Hex_Dec(Bajt22)) + Chr(Hex_Dec(Bajt23)) + Chr(Hex_Dec(Bajt24_r)) + Chr(Hex_Dec(Bajt25_r))

            Przyszlo_LAN = ""
            e = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(AdresBR), PortBR)
            ' The background thread starts before Send, so it is already running when a reply can
            ' arrive. It is marked as background so it cannot keep the process alive.
            ReceiveThread = New System.Threading.Thread(AddressOf Receivedata)
            ReceiveThread.IsBackground = True
            ReceiveThread.Start()
            ' Encoding.Default turns each character into one byte in the system code page.
            SendBytes = System.Text.Encoding.Default.GetBytes(WysylanyCiag)
            Client.Send(SendBytes, SendBytes.Length, e)
            CzasStart = DateAndTime.Timer

            ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
            Do While CzasStart + 2 > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1
                Application.DoEvents()
                ' A reply counts only once it has at least 25 characters and starts with 0xEB.
                ' Anything shorter keeps the loop waiting until the time runs out.
                If Len(Przyszlo_LAN) > 24 Then
                    If Hex$(Asc(Mid(Przyszlo_LAN, 1, 1))) = "EB" Then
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
                        ' The CRC is computed over bytes 1 to 23 plus "0000", which sets CRC_H and
                        ' CRC_L to the value the reply should carry in bytes 24 and 25.
                        LiczbaCCITTdoPoliczenia = Od1A + Od2A + Od3A + Od4A + Od5A + Od6A + Od7A + Od8A + Od9A + Od10A + Od11A + Od12A + Od13A + Od14A + Od15A + Od16A + Od17A + Od18A + Od19A + Od20A + Od21A + Od22A + Od23A + "0000"

                        LICZENIE_CCITT_ZALVANIX()
                        Exit Do
                    End If
                End If
            Loop

            ' sprawdzanie CRC
            If Od24A + Od25A <> (Dec_Hex(CRC_H) & Dec_Hex(CRC_L)) Then 'bad crc
                ' On a mismatch with no retries left, the error flag is set and the method ends.
                ' With no reply at all, Od24A and Od25A are still empty and are compared with the
                ' CRC of the outgoing frame.
                If ile_razy_push = 0 Then
                    Blad_Odczytu_Danych = "tak"
                    GoTo Koniec
                End If
            ElseIf Od24A + Od25A = Dec_Hex(CRC_H) & Dec_Hex(CRC_L) Then
                GoTo Koniec
            End If
            ' Starting from 4, the counter reaches 0 after four failures, so the fifth failed
            ' attempt sets the error.
            ile_razy_push = ile_razy_push - 1
            Tasma.Value = Tasma.Maximum - ile_razy_push
            ' A 500 ms pause separates one attempt from the next send.
            Sleep(500)
        Loop
Koniec:
        ' Both the success path and the failure path come here, so the bar is always reset.
        Tasma.Value = 0
    End Sub
End Class
