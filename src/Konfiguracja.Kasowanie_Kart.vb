' Sends a 25-byte command frame over UDP to AdresBR:PortBR and waits for a 25-byte reply, retrying
' until the reply's checksum matches. Each attempt reopens the UdpClient, clears the shared Od*
' reply fields, builds the frame with a CCITT checksum from LICZENIE_CCITT_ZALVANIX, starts
' Receivedata on a background thread and polls Przyszlo_LAN for about two seconds. A reply
' starting with EB is split into hex strings Od1A–Od25A and numbers Od1–Od25, and its checksum is
' recomputed the same way as for sending. Success shows a message; after the last failed attempt
' Blad_Odczytu_Danych becomes "tak", and Tasma shows retry progress.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports ADODB

Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form

    Private Sub RCP_X_Kasowanie_Kart()
        ' Any runtime error, such as an address that cannot be parsed or a failed send, is
        ' skipped, and execution goes on with the next statement.
        On Error Resume Next
        Client.Close()                                  'zapewnienie braku odpowiedzi ze starej operacji
        ' The local socket is bound to PortBR, the same port number used as the destination below.
        Client = New UdpClient(PortBR)
        Blad_Odczytu_Danych = "nie"
        Dim BytesToSend() As Byte
        ' N_Proby counts 4, 3, 2, 1, 0 on failed attempts, so there are at most five sends, and
        ' the fifth failure is the one seen with N_Proby at 0.
        Dim N_Proby As Integer = 4
        Tasma.Maximum = 4
        Tasma.Value = 0
        Do
            ' Clearing the reply fields on each pass keeps bytes from an earlier attempt from
            ' being checked against this attempt's checksum.
            Od1 = 0 : Od2 = 0 : Od3 = 0 : Od4 = 0 : Od5 = 0 : Od6 = 0 : Od7 = 0 : Od8 = 0 : Od9 = 0 : Od10 = 0
            Od11 = 0 : Od12 = 0 : Od13 = 0 : Od14 = 0 : Od15 = 0 : Od16 = 0 : Od17 = 0 : Od18 = 0
            Od1A = "" : Od2A = "" : Od3A = "" : Od4A = "" : Od5A = "" : Od6A = "" : Od7A = "" : Od8A = ""
            Od9A = "" : Od10A = "" : Od11A = "" : Od12A = "" : Od13A = "" : Od14A = "" : Od15A = ""
            Od16A = "" : Od17A = "" : Od18A = "" : Przyszlo_LAN = ""
            Od19A = "" : Od20A = "" : Od21A = "" : Od22A = "" : Od23A = "" : Od24A = "" : Od25A = ""
            Dim PPV0, PPV1, PPV2, PPV3, PPV4, PPV5, PPV6, PPV7, PPV8, PPV9 As String
            Dim LGC, LN1, LN2, LN3, LN4, LN5, LN6, LN7, LN8, LN9, LN10, LN11, LN12, CRCH, CRCL, ramka As String
            Dim ThreadReadData As Threading.Thread                            'czytanie danych odebranych
            'tu jest uwspolnieniowanie programu
            Dim iAddress As IPAddress
            Dim myEndPoint As IPEndPoint
            LGC = "EB"             'układ Logic
            ' Only PPV2, built from Ktora, changes between calls. Every other byte of the frame is
            ' a constant.
            PPV0 = "BB" : PPV1 = "55" : PPV2 = Dec_Hex(Ktora)
            PPV3 = "00" : PPV4 = "00" : PPV5 = "00" : PPV6 = "00" : PPV7 = "00" : PPV8 = "00" : PPV9 = "00"
            LN1 = "00" : LN2 = "00" : LN3 = "00" : LN4 = "00" : LN5 = "00" : LN6 = "00" : LN7 = "00" : LN8 = "00"
            LN9 = "00" : LN10 = "00" : LN11 = "00" : LN12 = "00"
            CRCH = "00" : CRCL = "00"
            ' The checksum covers all 25 bytes with CRCH and CRCL still "00". They are filled in
            ' only after LICZENIE_CCITT_ZALVANIX sets CRC_H and CRC_L.
            LiczbaCCITTdoPoliczenia = LGC & PPV0 & PPV1 & PPV2 & PPV3 & PPV4 & PPV5 & PPV6 & PPV7 &
                PPV8 & PPV9 & LN1 & LN2 & LN3 & LN4 & LN5 & LN6 & LN7 & LN8 & LN9 & LN10 & LN11 & LN12 & CRCH & CRCL
            LICZENIE_CCITT_ZALVANIX()
            CRCH = Dec_Hex(CRC_H) : CRCL = Dec_Hex(CRC_L)
            ' Repaints the form so the progress bar shows the current attempt before the blocking
            ' steps below.
            Me.Refresh()
            ' Each two-digit hex string becomes one character whose code is that byte value,
            ' giving a 25-character frame in fixed order.
            ramka = Chr(Hex_Dec(LGC)) & Chr(Hex_Dec(PPV0)) & Chr(Hex_Dec(PPV1)) & Chr(Hex_Dec(PPV2)) & Chr(Hex_Dec(PPV3)) & Chr(Hex_Dec(PPV4)) & Chr(Hex_Dec(PPV5)) & Chr(Hex_Dec(PPV6)) & Chr(Hex_Dec(PPV7)) & Chr(Hex_Dec(PPV8)) & Chr(Hex_Dec(PPV9)) & Chr(Hex_Dec(LN1)) & Chr(Hex_Dec(LN2)) & Chr(Hex_Dec(LN3)) & Chr(Hex_Dec(LN4)) & Chr(Hex_Dec(LN5)) & Chr(Hex_Dec(LN6)) & Chr(Hex_Dec(LN7)) & Chr(Hex_Dec(LN8)) & Chr(Hex_Dec(LN9)) & Chr(Hex_Dec(LN10)) & Chr(Hex_Dec(LN11)) & Chr(Hex_Dec(LN12)) & Chr(Hex_Dec(CRCH)) & Chr(Hex_Dec(CRCL))
            iAddress = IPAddress.Parse(AdresBR)
            myEndPoint = New System.Net.IPEndPoint(iAddress, PortBR)

            Przyszlo_LAN = ""
            ' A new reader thread is started on each attempt. The wait loop below only reads
            ' Przyszlo_LAN, which it was cleared just before.
            ThreadReadData = New Threading.Thread(AddressOf Receivedata)    'uruchamia rownolegly model obslugi receive LAN
            ThreadReadData.IsBackground = True                                       'nie konczy pracy w tle
            ThreadReadData.Start()
            ' The characters are turned back into bytes with the default encoding before sending.
            BytesToSend = System.Text.Encoding.Default.GetBytes(ramka)
            Client.Send(BytesToSend, BytesToSend.Length, myEndPoint)
            'po wyslaniu czeka na odebranie danych z odpytywanej przez LAN elektroniki
            CzasStart = DateAndTime.Timer
            ' CzasStart is an Integer, so Timer is rounded to whole seconds when stored and the
            ' real wait is roughly 1.5 to 2.5 seconds.
            ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
            While (CzasStart + 2) > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1 '2 sekundy czekania na odpowiedz LAN razem z wykonaniem program i protokole nadawczym
                Application.DoEvents()                                      'zeby dzialal ThreadReadData 
                ' A reply is handled only once at least 25 characters have arrived. Shorter data
                ' keeps the loop waiting.
                If Len(Przyszlo_LAN) > 24 Then
                    ' Asc looks only at the first character of the two taken, so this tests
                    ' whether the first byte of the reply is EB.
                    If Hex(Asc(Mid(Przyszlo_LAN, 1, 2))) = "EB" Then                          'j.w.
                        Od1A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 1, 1))) : Od2A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 2, 1))) : Od3A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 3, 1)))
                        Od4A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 4, 1))) : Od5A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 5, 1))) : Od6A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 6, 1)))
                        Od7A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 7, 1))) : Od8A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 8, 1))) : Od9A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 9, 1)))
                        Od10A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 10, 1))) : Od11A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 11, 1))) : Od12A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 12, 1)))
                        Od13A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 13, 1))) : Od14A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 14, 1))) : Od15A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 15, 1)))
                        Od16A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 16, 1))) : Od17A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 17, 1))) : Od18A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 18, 1)))
                        Od19A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 19, 1))) : Od20A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 20, 1))) : Od21A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 21, 1)))
                        Od22A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 22, 1))) : Od23A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 23, 1))) : Od24A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 24, 1)))
                        Od25A = Dec_Hex(Asc(Mid(Przyszlo_LAN, 25, 1)))
                        Od1 = Hex_Dec(Od1A) : Od2 = Hex_Dec(Od2A) : Od3 = Hex_Dec(Od3A) : Od4 = Hex_Dec(Od4A) : Od5 = Hex_Dec(Od5A) : Od6 = Hex_Dec(Od6A) : Od7 = Hex_Dec(Od7A) : Od8 = Hex_Dec(Od8A)
                        Od9 = Hex_Dec(Od9A) : Od10 = Hex_Dec(Od10A) : Od11 = Hex_Dec(Od11A) : Od12 = Hex_Dec(Od12A) : Od13 = Hex_Dec(Od13A) : Od14 = Hex_Dec(Od14A) : Od15 = Hex_Dec(Od15A) : Od16 = Hex_Dec(Od16A)
                        Od17 = Hex_Dec(Od17A) : Od18 = Hex_Dec(Od18A) : Od19 = Hex_Dec(Od19A) : Od20 = Hex_Dec(Od20A) : Od21 = Hex_Dec(Od21A) : Od22 = Hex_Dec(Od22A) : Od23 = Hex_Dec(Od23A) : Od24 = Hex_Dec(Od24A)
                        Od25 = Hex_Dec(Od25A)
                        ' Bytes 24 and 25 are replaced by 00 00 before computing the checksum, the
                        ' same layout used for the outgoing frame.
                        LiczbaCCITTdoPoliczenia = Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & Od21A & Od22A & Od23A & "0000" 'stała tu powinno byc 25 bajtow
                        LICZENIE_CCITT_ZALVANIX()                                                                      'stala tu powinno byc 0000 na koncu
                        Exit While
                    End If
                End If
            End While
            ' The received checksum bytes must equal the recomputed CRC_H and CRC_L as hex
            ' strings. A timeout leaves Od24A and Od25A empty from the reset.
            If (Od24A & Od25A) = Dec_Hex(CRC_H) & Dec_Hex(CRC_L) Then
                MsgBox("Polecenie wykonane", vbInformation, "Zalvanix")
                Exit Do
            Else
                If N_Proby = 0 Then 'tu jest przejscie na komunikat o braku komunikacji
                    Blad_Odczytu_Danych = "tak"
                    Exit Do
                End If
            End If
            N_Proby = N_Proby - 1
            ' Progress equals the number of failed attempts so far. For example, after the second
            ' failure N_Proby is 2, so the value is 4 − 2 = 2.
            Tasma.Value = Tasma.Maximum - N_Proby
            ' Waits half a second between attempts before the socket is reopened.
            Sleep(500)
        Loop
        ' The bar is reset whether the command succeeded or all attempts failed.
        Tasma.Value = 0

    End Sub

End Class
