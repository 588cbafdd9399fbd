' Sends one 25-byte request frame over UDP to AdresBR:PortBR and waits for a 25-byte reply whose
' last two bytes match a checksum recomputed over its first 23 bytes, retrying on failure. The
' request holds the header bytes EB BB 54, the hex of Ktora, zero padding and a checksum from
' LICZENIE_CCITT_ZALVANIX, which takes its input from LiczbaCCITTdoPoliczenia and leaves its
' result in CRC_H and CRC_L. Reply bytes are left in the shared Od*A hex strings and Od* numbers,
' and Blad_Odczytu_Danych ends as "tak" only after five failed attempts, while Tasma shows retry
' progress.
Option Strict Off
Option Explicit On
Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each pass of the outer loop is one attempt: build and send the frame, wait up to about two
    ''' seconds for a reply, then check its checksum.
    ''' </summary>
    Private Sub RCP_X_Kasowanie_Zdarzen_RAM()
        ' Any statement that raises an error is skipped and execution continues with the next one,
        ' so socket or conversion errors do not end the method early.
        On Error Resume Next
        Dim tab() As Byte
        ' The shared client is closed and recreated, bound to local port PortBR, before any
        ' attempt; sending goes through this new socket.
        Zmienne_publiczne.Client.Close()
        Zmienne_publiczne.Client = New System.Net.Sockets.UdpClient(PortBR)
        Blad_Odczytu_Danych = "nie"
        ' Licznik counts retries left; the error flag is set only when a check fails with Licznik
        ' already 0, so at most five requests are sent.
        Dim Licznik As Integer = 4
        ' A Maximum of 4 matches the four decrements of Licznik, so Value = Maximum - Licznik
        ' steps 1, 2, 3, 4 over the failed attempts.
        Tasma.Maximum = 4
        Tasma.Value = 0
        Do
            ' Reply fields are cleared at the start of every attempt so bytes from an earlier
            ' attempt cannot take part in this attempt's checksum comparison.
            Od1 = 0 : Od2 = 0 : Od3 = 0 : Od4 = 0 : Od5 = 0 : Od6 = 0 : Od7 = 0 : Od8 = 0 : Od9 = 0 : Od10 = 0 : Od11 = 0
            Od12 = 0 : Od13 = 0 : Od14 = 0 : Od15 = 0 : Od16 = 0 : Od17 = 0 : Od18 = 0
            Od1A = "" : Od2A = "" : Od3A = "" : Od4A = "" : Od5A = "" : Od6A = "" : Od7A = "" : Od8A = "" : Od9A = "" : Od10A = "" : Od11A = ""
            Od12A = "" : Od13A = "" : Od14A = "" : Od15A = "" : Od16A = "" : Od17A = "" : Od18A = ""
            Od19A = "" : Od20A = "" : Od21A = "" : Od22A = "" : Od23A = "" : Od24A = "" : Od25A = ""
            Przyszlo_LAN = ""
            ' Frame layout: bytes 1 to 3 fixed, byte 4 from Ktora, bytes 5 to 23 zero, bytes 24
            ' and 25 (Pomoc21A, Pomoc22A) the checksum.
            Dim Pomoc01 As String = "EB"
            Dim Pomoc02 As String = "BB"
            Dim Pomoc03 As String = "54"
            Dim Pomoc04 As String = Zmienne_publiczne.Dec_Hex(Ktora)
            Dim Pomoc05 As String = "00"
            Dim Pomoc06 As String = "00"
            Dim Pomoc07 As String = "00"
            Dim Pomoc08 As String = "00"
            Dim Pomoc09 As String = "00"
            Dim Pomoc10 As String = "00"
            Dim Pomoc11 As String = "00"
            Dim Pomoc12 As String = "00"
            Dim Pomoc13 As String = "00"
            Dim Pomoc14 As String = "00"
            Dim Pomoc15 As String = "00"
            Dim Pomoc16 As String = "00"
            Dim Pomoc17 As String = "00"
            Dim Pomoc18 As String = "00"
            Dim Pomoc19 As String = "00"
            Dim Pomoc20 As String = "00"
            Dim Pomoc21 As String = "00"
            Dim Pomoc22 As String = "00"
            Dim Pomoc23 As String = "00"
            Dim Pomoc21A As String = "00"
            Dim Pomoc22A As String = "00"
            ' The checksum is taken over all 25 bytes while the two checksum slots are still "00";
            ' the reply check below forms its input the same way with "0000".
            LiczbaCCITTdoPoliczenia = Pomoc01 & Pomoc02 & Pomoc03 & Pomoc04 & Pomoc05 & Pomoc06 & Pomoc07 & Pomoc08 & Pomoc09 & Pomoc10 & Pomoc11 & Pomoc12 & Pomoc13 & Pomoc14 & Pomoc15 & Pomoc16 & Pomoc17 & Pomoc18 & Pomoc19 & Pomoc20 & Pomoc21 & Pomoc22 & Pomoc23 & Pomoc21A & Pomoc22A
            LICZENIE_CCITT_ZALVANIX()
            ' The checksum bytes replace the "00" placeholders only after the calculation, so they
            ' are not part of their own input.
            Pomoc21A = Zmienne_publiczne.Dec_Hex(CRC_H)
            Pomoc22A = Zmienne_publiczne.Dec_Hex(CRC_L)
            Refresh()
            ' Each hex pair goes through Hex_Dec and Chr, giving a 25-character string with one
            ' character per frame byte.
            Dim tekst11 As String = Chr(Zmienne_publiczne.Hex_Dec(Pomoc01)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc02)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc03)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc04)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc05)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc06)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc07)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc08)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc09)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc10)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc11)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc12)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc13)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc14)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc15)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc16)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc17)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc18)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc19)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc20)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc21)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc22)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc23)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc21A)) & Chr(Zmienne_publiczne.Hex_Dec(Pomoc22A))
            Dim endPt As New System.Net.IPEndPoint(System.Net.IPAddress.Parse(Zmienne_publiczne.AdresBR), PortBR)
            Przyszlo_LAN = ""
            ' A new background thread running Receivedata starts on every attempt; IsBackground
            ' lets the process exit without waiting for it.
            Dim receiveThread As New System.Threading.Thread(AddressOf Receivedata)
            receiveThread.IsBackground = True : receiveThread.Start()
            ' Encoding.Default turns the characters back into bytes with the system code page, and
            ' tab.Length is the number of bytes actually sent.
            tab = System.Text.Encoding.Default.GetBytes(tekst11)
            Zmienne_publiczne.Client.Send(tab, tab.Length, endPt)
            CzasStart = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
            ' CInt rounds Timer to whole seconds, so each wait lasts about 1.5 to 2.5 seconds.
            ' Timer counts seconds since midnight.
            ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
            Do While (CzasStart + 2 > Microsoft.VisualBasic.DateAndTime.Timer AndAlso Microsoft.VisualBasic.DateAndTime.Timer > CzasStart - 1)
                Application.DoEvents()
                ' At least 25 characters are needed; a shorter reply keeps the loop waiting until
                ' the time limit.
                If Len(Przyszlo_LAN) > 24 Then
                    ' Asc reads only the first character of the two-character Mid, so this tests
                    ' that the reply starts with byte EB, like the request.
                    If Hex(Asc(Mid(Przyszlo_LAN, 1, 2))) = "EB" Then
                        ' Each of the 25 reply characters is turned into its character code and
                        ' then into a hex string.
                        Od1A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 1, 1)))
                        Od2A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 2, 1)))
                        Od3A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 3, 1)))
                        Od4A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 4, 1)))
                        Od5A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 5, 1)))
                        Od6A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 6, 1)))
                        Od7A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 7, 1)))
                        Od8A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 8, 1)))
                        Od9A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 9, 1)))
                        Od10A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 10, 1)))
                        Od11A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 11, 1)))
                        Od12A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 12, 1)))
                        Od13A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 13, 1)))
                        Od14A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 14, 1)))
                        Od15A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 15, 1)))
                        Od16A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 16, 1)))
                        Od17A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 17, 1)))
                        Od18A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 18, 1)))
                        Od19A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 19, 1)))
                        Od20A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 20, 1)))
                        Od21A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 21, 1)))
                        Od22A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 22, 1)))
                        Od23A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 23, 1)))
                        Od24A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 24, 1)))
                        Od25A = Zmienne_publiczne.Dec_Hex(Asc(Mid(Przyszlo_LAN, 25, 1)))
                        ' The same 25 bytes are also stored as numbers through Hex_Dec.
                        Od1 = Zmienne_publiczne.Hex_Dec(Od1A)
                        Od2 = Zmienne_publiczne.Hex_Dec(Od2A)
                        Od3 = Zmienne_publiczne.Hex_Dec(Od3A)
                        Od4 = Zmienne_publiczne.Hex_Dec(Od4A)
                        Od5 = Zmienne_publiczne.Hex_Dec(Od5A)
                        Od6 = Zmienne_publiczne.Hex_Dec(Od6A)
                        Od7 = Zmienne_publiczne.Hex_Dec(Od7A)
                        Od8 = Zmienne_publiczne.Hex_Dec(Od8A)
                        Od9 = Zmienne_publiczne.Hex_Dec(Od9A)
                        Od10 = Zmienne_publiczne.Hex_Dec(Od10A)
                        Od11 = Zmienne_publiczne.Hex_Dec(Od11A)
                        Od12 = Zmienne_publiczne.Hex_Dec(Od12A)
                        Od13 = Zmienne_publiczne.Hex_Dec(Od13A)
                        Od14 = Zmienne_publiczne.Hex_Dec(Od14A)
                        Od15 = Zmienne_publiczne.Hex_Dec(Od15A)
                        Od16 = Zmienne_publiczne.Hex_Dec(Od16A)
                        Od17 = Zmienne_publiczne.Hex_Dec(Od17A)
                        Od18 = Zmienne_publiczne.Hex_Dec(Od18A)
                        Od19 = Zmienne_publiczne.Hex_Dec(Od19A)
                        Od20 = Zmienne_publiczne.Hex_Dec(Od20A)
                        Od21 = Zmienne_publiczne.Hex_Dec(Od21A)
                        Od22 = Zmienne_publiczne.Hex_Dec(Od22A)
                        Od23 = Zmienne_publiczne.Hex_Dec(Od23A)
                        Od24 = Zmienne_publiczne.Hex_Dec(Od24A)
                        Od25 = Zmienne_publiczne.Hex_Dec(Od25A)
                        ' The checksum is recomputed over received bytes 1 to 23 with "0000" in
                        ' place of the received checksum, mirroring how the request's checksum was
                        ' built.
                        LiczbaCCITTdoPoliczenia = Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & Od21A & Od22A & Od23A & "0000"
                        LICZENIE_CCITT_ZALVANIX()
                        ' This leaves only the wait loop; the checksum comparison below still
                        ' runs.
                        Exit Do
                    End If
                End If
            Loop
            ' A match of received bytes 24 and 25 with the recomputed CRC_H and CRC_L ends the
            ' retry loop with Blad_Odczytu_Danych still "nie".
            If Od24A & Od25A = Zmienne_publiczne.Dec_Hex(CRC_H) & Zmienne_publiczne.Dec_Hex(CRC_L) Then
                Exit Do
            Else
                ' Licznik is tested before it is decremented: from 4, failures leave it at 3, 2, 1
                ' and 0, and the fifth failure sets the error flag.
                If Licznik = 0 Then
                    Blad_Odczytu_Danych = "tak"
                    Exit Do
                End If
                Licznik = Licznik - 1
                ' For example, after the second failure Licznik is 2, so Value is 4 - 2 = 2.
                Tasma.Value = Tasma.Maximum - Licznik
                ' The pause comes before the next attempt, and that attempt clears the reply
                ' fields and sends a new frame.
                Sleep(500)
            End If
        Loop
        ' The progress bar is reset after both success and final failure.
        Tasma.Value = 0
    End Sub
End Class
