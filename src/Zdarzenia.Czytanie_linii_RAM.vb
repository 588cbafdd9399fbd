' Reads a reader's memory over UDP in blocks of 16 addresses and appends each block's reply as one
' hex line to a text file. RCP_X_Czytanie_linii_RAM builds each 25-byte request with a checksum
' from LICZENIE_CCITT_ZALVANIX. It starts Receivedata on a background thread to catch one datagram
' into the shared Przyszlo_LAN, sends the request, then polls that string while pumping UI events.
' A reply counts only when its first byte is EC and its last two bytes match the checksum
' recomputed over the first 23; otherwise the same block is requested again. The result is left in
' Blad_Odczytu_Danych ("nie" or "tak"), and progress is shown in Tasma and Odczytanych.
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form


    ' Wysyła i odbiera końcówki kart z danej linni w jednym pakiecie. 
    Private Sub RCP_X_Czytanie_linii_RAM()
        ' Any failing statement, such as a Send that throws, is skipped, so a lost request only
        ' shows up as a wait that times out and is then retried.
        On Error Resume Next
        Client.Close()
        Client = New UdpClient(PortBR)
        Dim CiagDoWyslania() As Byte
        ' Maximum 21 with 20 retries means the bar shows failures: after the first failure
        ' Proby_odczytu is 19 and the bar shows 2, and the last retry fills it.
        Tasma.Maximum = 21
        Tasma.Value = 0
        ' Counts blocks written to the file; the stop test at OK2 compares it with the number
        ' typed in DoOdczytania.
        Dim LicznikA As Int16 = 0
        Dim t As System.Threading.Thread
        Blad_Odczytu_Danych = "nie"
        Dim Proby_odczytu As Integer
        Proby_odczytu = 20
ZAPYTAJ_PONOWNIE2:
        ' Wysyła i odbiera końcówki kart z danej linii
        Tasma.Value = 0
        ' Adres_HHI, Adres_HI and Adres_LO form a three-byte start address for the next block,
        ' sent as request bytes 5 to 7.
        Adres_HHI = 0
        Adres_HI = 0
        Adres_LO = 0
CAPTURE:
        ' Every request gets a new socket: receivers still waiting from an earlier request end
        ' with the old one, and a reply left over for them is not taken for this request's.
        Client.Close()
        Client = New UdpClient(PortBR)
        ' Clearing the reply fields means a wait that gets no reply leaves Od24A and Od25A empty
        ' for the checksum test.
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
        ' ***************************************************************************
        ' *******   T[BAKI DO LICZENIA SUMY KONTROLNEJ CCITT        *****
        ' ***************************************************************************
        Dim ep As System.Net.IPEndPoint
        Dim GL1 As String
        Dim GL2 As String
        Dim GL3 As String
        Dim GL4 As String
        Dim GL5 As String
        Dim GL6 As String
        Dim GL7 As String
        Dim GL8 As String
        Dim GL9 As String
        Dim GL10 As String
        Dim GL11 As String
        Dim GL12 As String
        Dim GL13 As String
        Dim GL14 As String
        Dim GL15 As String
        Dim GL16 As String
        Dim GL17 As String
        Dim GL18 As String
        Dim GL19 As String
        Dim GL20 As String
        Dim GL21 As String
        Dim GL22 As String
        Dim GL23 As String
        Dim GL24 As String
        Dim GL25 As String
        Dim wysylka_CCITT As String
        ' Request layout: EB BB 58, the value of Ktora, the three address bytes, then zeros; bytes
        ' 24 and 25 are zero while the checksum is computed and then replaced by it.
        GL1 = "EB"
        GL2 = "BB"
        GL3 = "58"
        GL4 = Dec_Hex(Ktora)
        GL5 = Dec_Hex(Adres_HHI)
        GL6 = Dec_Hex(Adres_HI)
        GL7 = Dec_Hex(Adres_LO)
        GL8 = "00"
        GL9 = "00"
        GL10 = "00"
        GL11 = "00"
        GL12 = "00"
        GL13 = "00"
        GL14 = "00"
        GL15 = "00"
        GL16 = "00"
        GL17 = "00"
        GL18 = "00"
        GL19 = "00"
        GL20 = "00"
        GL21 = "00"
        GL22 = "00"
        GL23 = "00"
        GL24 = "00"
        GL25 = "00"
        LiczbaCCITTdoPoliczenia = GL1 & GL2 & GL3 & GL4 & GL5 & GL6 & GL7 & GL8 & GL9 & GL10 & GL11 & GL12 & GL13 & GL14 & GL15 & GL16 & GL17 & GL18 & GL19 & GL20 & GL21 & GL22 & GL23 & GL24 & GL25
        ' Sets CRC_H and CRC_L from LiczbaCCITTdoPoliczenia.
        LICZENIE_CCITT_ZALVANIX()
        GL24 = Dec_Hex(CRC_H)
        GL25 = Dec_Hex(CRC_L)
        ' ***************************************************************************
        ' *******   Maj[ do wysy[ania                              ******************
        ' ***************************************************************************
        Me.Refresh()
        ' Each hex pair is turned back into one character so the whole request can be encoded to
        ' bytes in a single step.
        wysylka_CCITT = Chr(Hex_Dec(GL1)) & Chr(Hex_Dec(GL2)) & Chr(Hex_Dec(GL3)) & Chr(Hex_Dec(GL4)) & Chr(Hex_Dec(GL5)) & Chr(Hex_Dec(GL6)) & Chr(Hex_Dec(GL7)) & Chr(Hex_Dec(GL8)) & Chr(Hex_Dec(GL9)) & Chr(Hex_Dec(GL10)) & Chr(Hex_Dec(GL11)) & Chr(Hex_Dec(GL12)) & Chr(Hex_Dec(GL13)) & Chr(Hex_Dec(GL14)) & Chr(Hex_Dec(GL15)) & Chr(Hex_Dec(GL16)) & Chr(Hex_Dec(GL17)) & Chr(Hex_Dec(GL18)) & Chr(Hex_Dec(GL19)) & Chr(Hex_Dec(GL20)) & Chr(Hex_Dec(GL21)) & Chr(Hex_Dec(GL22)) & Chr(Hex_Dec(GL23)) & Chr(Hex_Dec(GL24)) & Chr(Hex_Dec(GL25))
        ep = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(AdresBR), PortBR)
        ' Cleared before the receiver starts, so the wait below cannot use a reply from an earlier
        ' block.
        Przyszlo_LAN = ""
        t = New System.Threading.Thread(AddressOf Receivedata)
        t.IsBackground = True
        t.Start()
        ' ***************************************************************************
        ' ******         Wys{anie danych                               ******************
        ' ***************************************************************************
        CiagDoWyslania = System.Text.Encoding.Default.GetBytes(wysylka_CCITT)
        Client.Send(CiagDoWyslania, CiagDoWyslania.Length, ep)
 
PONOWNIE:
        CzasStart = DateAndTime.Timer
        ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
        While CzasStart + 3 > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1
            Application.DoEvents()
            ' The wait ends early only when at least 25 characters have arrived and the first one
            ' has code EC; Asc reads only the first character of the two taken by Mid.
            If Len(Przyszlo_LAN) >= 25 Then
                If Hex(Asc(Mid(Przyszlo_LAN, 1, 2))) = "EC" Then
                    ' Each reply character becomes a hex pair in OdNA and a number in OdN,
                    ' numbered from 1.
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


                    ' The checksum covers received bytes 1 to 23 followed by two zero bytes, the
                    ' same shape used for the request, so it can be compared with bytes 24 and 25.
                    LiczbaCCITTdoPoliczenia = Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & Od21A & Od22A & Od23A & "0000"
                    LICZENIE_CCITT_ZALVANIX()
                    Exit While
                End If
            End If
        End While

        ' Matching checksums skip the retry code; on any mismatch or timeout the same address is
        ' requested again, because the address is advanced only after OK2.
        If Od24A & Od25A = Dec_Hex(CRC_H) & Dec_Hex(CRC_L) Then GoTo OK2
        ' Proby_odczytu is set only once per call, so the 20 retries are shared by all blocks of
        ' one read rather than given to each block.
        If Proby_odczytu <> 0 Then
            Proby_odczytu = Proby_odczytu - 1
            Tasma.Value = Tasma.Maximum - Proby_odczytu
            Call Sleep(1000)
            GoTo CAPTURE
        Else
            Blad_Odczytu_Danych = "tak"
            Exit Sub
        End If
OK2:
        ' Each accepted block resets the bar, so it shows retries for the block being read.
        Tasma.Value = 0
        ' Reading stops early when the second byte's first hex digit is E, bytes 7 to 13 are all
        ' zero, and at least the requested number of blocks have been written. The condition uses
        ' And, so all three tests are always evaluated.
        If Mid(Od2A, 1, 1) = "E" And Od7A & Od8A & Od9A & Od10A & Od11A & Od12A & Od13A = "00000000000000" And LicznikA >= CInt(DoOdczytania.Text) Then Exit Sub
        LicznikA = LicznikA + 1
 
        Odczytanych.Text = LicznikA
        Odczytanych.Refresh()
        ' The name is "20" plus the hex of reply bytes 14 and 15; for example, bytes 24 and 05
        ' give 202405.txt. Append creates the file if it is missing.
        ' A record that cannot be written fails the read, so the reader's memory is not cleared.
        Err.Clear()
        FileOpen(1, "C:\Zalvanix\RCP_X\" & "20" & Od14A & Od15A & ".txt", OpenMode.Append)
        PrintLine(1, Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & Od21A & Od22A & Od23A & Od24A & Od25A)
        FileClose(1)
        If Err.Number <> 0 Then Blad_Odczytu_Danych = "tak" : Exit Sub

        ' Each block covers 16 addresses. Example: LO 240 becomes 256, so HI goes up by one and LO
        ' returns to 0; HI at 256 carries into HHI the same way.
        Adres_LO = Adres_LO + 16

        If Adres_LO = 256 Then
            Adres_HI = Adres_HI + 1
            Adres_LO = 0
            If Adres_HI = 256 Then
                Adres_HHI = Adres_HHI + 1
                Adres_HI = 0

            End If

        End If

        ' Address 02 00 00 is 131072, which is 8192 blocks of 16 from zero; reaching it ends the
        ' read without an error.
        If Adres_HHI = 2 And Adres_HI = 0 And Adres_LO = 0 Then
            Exit Sub
        Else
            GoTo CAPTURE
        End If

    End Sub

    ''' <summary>
    ''' Waits on the current socket for one datagram and hands it to the polling loop as a string.
    ''' If the socket is closed by the next request, the exception is caught and nothing is stored.
    ''' </summary>
    Private Sub Receivedata()
        Try
            Dim receivebytearray() As Byte
            receivebytearray = Client.Receive(Nothing)
            Przyszlo_LAN = System.Text.Encoding.Default.GetString(receivebytearray, 0, receivebytearray.Length)
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs a 16-bit shift register (CRC_H high, CRC_L low) from FFFF over the hex pairs in
    ''' LiczbaCCITTdoPoliczenia, taking each byte's bits from the top down. Per bit, the register
    ''' shifts left, takes in the data bit, and is XORed with 1021 when the bit shifted out was 1.
    ''' XORing 8810 before the shift gives the same result. The two trailing zero bytes of each
    ''' input push the last data bits through. Example, first bit of EB: FFFF becomes EFDE.
    ''' </summary>
    Private Sub LICZENIE_CCITT_ZALVANIX()
        ' ***************************************************************************
        ' *******   Liczenie CCITT                                  *****
        ' ***************************************************************************
        On Error Resume Next
        Dim Dlugosc_CCITT As Integer
        Dim J As Int16
        Dim K As Int16

        CRC_H = 255
        CRC_L = 255

        Dlugosc_CCITT = Len(LiczbaCCITTdoPoliczenia)
        For J = 1 To Dlugosc_CCITT Step 2
            Dim CCITT_Bajt As String
            CCITT_Bajt = Mid(LiczbaCCITTdoPoliczenia, J, 2)
            CCITT_Bajt = Hex_Dec(CCITT_Bajt)
            For K = 1 To 8
                ' High bit set: the feedback is applied, and the bit shifted into L is the inverse
                ' of the data bit.
                If CRC_H > 127 Then
                    CRC_H = CRC_H Xor &H88
                    CRC_L = CRC_L Xor &H10
                    If CRC_L > 127 Then
                        ' Bit 7 of L carries into bit 0 of H, so H and L shift as one 16-bit
                        ' value.
                        CRC_H = CRC_H * 2 Mod 256
                        CRC_H = CRC_H + &H1
                    Else
                        CRC_H = CRC_H * 2 Mod 256
                    End If

                    If CCITT_Bajt > 127 Then
                        CRC_L = CRC_L * 2 Mod 256
                    Else
                        CRC_L = CRC_L * 2 Mod 256
                        CRC_L = CRC_L + &H1
                    End If
                Else
                    ' High bit clear: no feedback, and the data bit goes into L unchanged.
                    CRC_H = CRC_H Xor &H0
                    CRC_L = CRC_L Xor &H0
                    If CRC_L > 127 Then
                        CRC_H = CRC_H * 2 Mod 256
                        CRC_H = CRC_H + &H1
                    Else
                        CRC_H = CRC_H * 2 Mod 256
                    End If
                    If CCITT_Bajt > 127 Then
                        CRC_L = CRC_L * 2 Mod 256
                        CRC_L = CRC_L + &H1
                    Else
                        CRC_L = CRC_L * 2 Mod 256
                    End If
                End If
                ' Moves the byte's next bit into bit 7 for the next pass.
                CCITT_Bajt = CCITT_Bajt * 2 Mod 256
            Next
        Next
    End Sub

End Class
