' Sends a 25-byte query frame over UDP to the device at AdresBR:PortBR and waits for a 25-byte
' reply whose last two bytes must match a CCITT checksum of the reply's first 23 bytes. Data moves
' through shared form fields. LiczbaCCITTdoPoliczenia carries a hex string into
' LICZENIE_CCITT_ZALVANIX, which leaves its result in CRC_H and CRC_L. Przyszlo_LAN is polled for
' the reply while a background thread runs Receivedata. The decoded reply stays in Od1..Od25 and
' Od1A..Od25A, and Blad_Odczytu_Danych becomes "tak" only after every attempt fails.
Imports System.Net.Sockets
Imports System.Net
Imports System.IO.Ports
Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form




    Private Sub RCP_X_Test_linii()

        ' Any error from here on skips to the next line instead of leaving the method, so a failed
        ' close, send or parse does not stop the retry logic.
        On Error Resume Next
        ' The client is reopened on PortBR each time this runs, so replies to that local port
        ' reach the new socket.
        Client.Close()
        Client = New UdpClient(PortBR)

        Blad_Odczytu_Danych = "nie" 'Jesli odczyt jest zly to ustawiam na tak


        Dim ile As Integer
        ' One first attempt plus four retries gives five sends at most before the read is marked
        ' as failed.
        ile = 4


        ' The maximum matches the retry count, so each failed attempt moves the bar one step and
        ' the fourth retry fills it.
        Tasma.Maximum = 4
        Tasma.Value = 0


' Each retry comes back here, so reply fields from a failed attempt are cleared before the frame
' is sent again.
Ponow:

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

        Przyszlo_LAN = ""

        Dim Receivethread As System.Threading.Thread
        Dim receivePoint As IPEndPoint
        Dim sendData2 As Byte()

        Dim Komenda As String

        Dim C1 As String = "EB"
        Dim C2 As String = "BB"
        Dim C3 As String = "50"
        ' Byte 4 is the only variable request byte and is taken from Ktora. The bytes after it are
        ' zero until the checksum is filled in.
        Dim C4 As String = Dec_Hex(Ktora)
        Dim C5 As String = "00"
        Dim C6 As String = "00"
        Dim C7 As String = "00"
        Dim C8 As String = "00"
        Dim C9 As String = "00"
        Dim C10 As String = "00"
        Dim C11 As String = "00"
        Dim C12 As String = "00"
        Dim C13 As String = "00"
        Dim C14 As String = "00"
        Dim C15 As String = "00"
        Dim C16 As String = "00"
        Dim C17 As String = "00"
        Dim C18 As String = "00"
        Dim C19 As String = "00"
        Dim C20 As String = "00"
        Dim C21 As String = "00"
        Dim C22 As String = "00"
        Dim C23 As String = "00"
        Dim C24 As String = "00"
        Dim C25 As String = "00"

        ' The checksum is computed with bytes 24 and 25 still at "00", and the result is then
        ' written into those two bytes.
        LiczbaCCITTdoPoliczenia = C1 + C2 + C3 + C4 + C5 + C6 + C7 + C8 + C9 + C10 + C11 + C12 + C13 + C14 + C15 + C16 + C17 + C18 + C19 + C20 + C21 + C22 + C23 + C24 + C25
        Call LICZENIE_CCITT_ZALVANIX()

        C24 = Dec_Hex(CRC_H)
        C25 = Dec_Hex(CRC_L)

        Me.Refresh()

        ' Each hex pair becomes one character code. Chr and Encoding.Default are used as a pair to
        ' turn the frame into datagram bytes.
        Komenda = Chr(Hex_Dec(C1)) & Chr(Hex_Dec(C2)) & Chr(Hex_Dec(C3)) & Chr(Hex_Dec(C4)) & Chr(Hex_Dec(C5)) & Chr(Hex_Dec(C6)) & Chr(Hex_Dec(C7)) & Chr(Hex_Dec(C8)) & Chr(Hex_Dec(C9)) & Chr(Hex_Dec(C10)) & Chr(Hex_Dec(C11)) & Chr(Hex_Dec(C12)) & Chr(Hex_Dec(C13)) & Chr(Hex_Dec(C14)) & Chr(Hex_Dec(C15)) & Chr(Hex_Dec(C16)) & Chr(Hex_Dec(C17)) & Chr(Hex_Dec(C18)) & Chr(Hex_Dec(C19)) & Chr(Hex_Dec(C20)) & Chr(Hex_Dec(C21)) & Chr(Hex_Dec(C22)) & Chr(Hex_Dec(C23)) & Chr(Hex_Dec(C24)) & Chr(Hex_Dec(C25))


        receivePoint = New IPEndPoint(IPAddress.Parse(AdresBR), PortBR)
        ' Cleared before the receiver starts, so a reply that comes at once is kept.
        Przyszlo_LAN = ""
        ' Receivedata runs on a background thread so the wait loop below can keep the form
        ' responsive with DoEvents.
        Receivethread = New System.Threading.Thread(AddressOf Receivedata)
        Receivethread.IsBackground = True
        Receivethread.Start()
        sendData2 = System.Text.Encoding.Default.GetBytes(Komenda)
        Client.Send(sendData2, sendData2.Length, receivePoint)

        ' CInt rounds Timer, so the wait varies. At Timer 100.4 the start is 100 and the wait
        ' lasts until 102 (about 1.6 s). At 100.6 the start is 101 and the wait lasts until 103
        ' (about 2.4 s).
        CzasStart = CInt(DateAndTime.Timer)


        ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
        Do While CzasStart + 2 > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1
            Application.DoEvents()
            ' More than 24 characters means at least a whole 25-byte reply is present. Shorter
            ' input keeps the loop waiting.
            If Len(Przyszlo_LAN) > 24 Then

                ' Asc reads only the first character, so the reply is accepted only when it starts
                ' with the same EB header byte the request used.
                If Hex(Asc(Mid(Przyszlo_LAN, 1, 2))) = "EB" Then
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

                    ' This mirrors the request: the checksum covers bytes 1 to 23 with the two CRC
                    ' bytes replaced by "0000".
                    LiczbaCCITTdoPoliczenia = Od1A + Od2A + Od3A + Od4A + Od5A + Od6A + Od7A + Od8A + Od9A + Od10A + Od11A + Od12A + Od13A + Od14A + Od15A + Od16A + Od17A + Od18A + Od19A + Od20A + Od21A + Od22A + Od23A + "0000"

                    Call LICZENIE_CCITT_ZALVANIX()

                    Exit Do


                End If

            End If
        Loop

        ' The reply's own CRC bytes are compared, as joined hex text, with the CRC just computed.
        If (Od24A + Od25A) <> (Dec_Hex(CRC_H) & Dec_Hex(CRC_L)) Then
            If ile = 0 Then
                Blad_Odczytu_Danych = "tak"
                Tasma.Value = 0
                Exit Sub
            End If
            ' Example: after the first mismatch ile goes from 4 to 3 and the bar goes to 1. After
            ' the fourth mismatch ile is 0, so the fifth mismatch ends the method.
            ile = ile - 1
            Tasma.Value = Tasma.Maximum - ile

            ' The pause gives the device time before the frame is rebuilt and sent again.
            Sleep(500)
            GoTo Ponow
        End If

        ' On a matching CRC the bar is reset and Blad_Odczytu_Danych stays "nie".
        Tasma.Value = 0

    End Sub


End Class
