' Sends one fixed-format 25-byte UDP command frame to the device at AdresBR and PortBR, then waits
' for a 25-byte reply and checks its CRC, retrying until it matches or the tries run out. The
' frame is built as hex text, checksummed by LICZENIE_CCITT_ZALVANIX through the shared
' LiczbaCCITTdoPoliczenia, CRC_H and CRC_L fields, and then turned into characters for sending. A
' background thread running Receivedata fills Przyszlo_LAN while the UI thread polls it. Results
' are left in the shared Od and OdA fields, Blad_Odczytu_Danych reports failure, and the Tasma bar
' shows retry progress.
Imports System.Net
Imports System.Net.Sockets

Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread, and the wait below calls Application.DoEvents, so other form events
    ''' can run while a reply is awaited.
    ''' </summary>
    Private Sub RCP_X_Kasowanie_Zdarzen_RAM()
        ' With On Error Resume Next, a runtime error in a close, parse or send moves on to the
        ' next statement instead of stopping the routine, so callers learn of failure only through
        ' Blad_Odczytu_Danych.
        On Error Resume Next
        Client.Close()
        ' The socket is bound to PortBR locally and the frame is also sent to PortBR, so replies
        ' arrive on the same port the socket listens on.
        Client = New UdpClient(PortBR)
        ' Set to "nie" here and changed to "tak" only after every try has failed.
        Blad_Odczytu_Danych = "nie"
        Dim BytesToSend As Byte()

        ' Counts retries left, so at most five frames are sent: each failed try drops the count 4,
        ' 3, 2, 1, 0, and the routine gives up only when a try fails with the count already at 0.
        Dim N_Proby As Integer = 4
        ' The maximum matches the four retries, so the bar is full when the fifth try runs.
        Tasma.Maximum = 4
        Tasma.Value = 0

        Do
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

            ' The hex reply fields are cleared at the start of each try, so a try that gets no
            ' reply leaves them empty rather than holding an earlier reply.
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

            '****************************************************************************************
            Przyszlo_LAN = ""
            '****************************************************************************************

            Dim Bajt1 As String : Dim Bajt2 As String : Dim Bajt3 As String : Dim Bajt4 As String : Dim Bajt5 As String : Dim Bajt6 As String : Dim Bajt7 As String : Dim Bajt8 As String : Dim Bajt9 As String : Dim Bajt10 As String : Dim Bajt11 As String : Dim Bajt12 As String : Dim Bajt13 As String : Dim Bajt14 As String : Dim Bajt15 As String : Dim Bajt16 As String : Dim Bajt17 As String : Dim Bajt18 As String : Dim Bajt19 As String : Dim Bajt20 As String : Dim Bajt21 As String
            ' Each frame field is two hex characters: sender, receiver, command, Ktora as one
            ' byte, then 21 data bytes, 25 bytes in all.
            Dim Nadawca As String = "EB"
            Dim Odbiorca As String = "BB"
            Dim Rozkaz As String = "54"
            Dim Dana As String = Zmienne_publiczne.Dec_Hex(Ktora)
            ' All data bytes are zero. Bajt20 and Bajt21 stay zero while the CRC is computed and
            ' are then replaced by its high and low bytes.
            Bajt1 = "00" : Bajt2 = "00" : Bajt3 = "00" : Bajt4 = "00" : Bajt5 = "00" : Bajt6 = "00" : Bajt7 = "00" : Bajt8 = "00" : Bajt9 = "00" : Bajt10 = "00" : Bajt11 = "00" : Bajt12 = "00" : Bajt13 = "00" : Bajt14 = "00" : Bajt15 = "00" : Bajt16 = "00" : Bajt17 = "00" : Bajt18 = "00" : Bajt19 = "00" : Bajt20 = "00" : Bajt21 = "00"

            ' The CRC input is the hex text of all 25 bytes with the last two still "00":
            ' "EBBB54", then Dana, then 42 zeros. The reply check below mirrors this by appending
            ' "0000".
            LiczbaCCITTdoPoliczenia = (Nadawca + Odbiorca + Rozkaz + Dana + Bajt1 + Bajt2 + Bajt3 + Bajt4 + Bajt5 + Bajt6 + Bajt7 + Bajt8 + Bajt9 + Bajt10 + Bajt11 + Bajt12 + Bajt13 + Bajt14 + Bajt15 + Bajt16 + Bajt17 + Bajt18 + Bajt19 + Bajt20 + Bajt21)
            ' LICZENIE_CCITT_ZALVANIX takes its input from LiczbaCCITTdoPoliczenia, and the code
            ' reads its result from CRC_H and CRC_L, so these shared fields must be set before
            ' each call and read after it.
            Call LICZENIE_CCITT_ZALVANIX()
            Bajt20 = Zmienne_publiczne.Dec_Hex(CRC_H)
            Bajt21 = Zmienne_publiczne.Dec_Hex(CRC_L)
            '******************************************************************************************************************************

            Refresh()
            '******************************************************************************************************************************

            Dim ramka As String = Chr(Zmienne_publiczne.Hex_Dec(Nadawca)) + Chr(Zmienne_publiczne.Hex_Dec(Odbiorca)) + Chr(Zmienne_publiczne.Hex_Dec(Rozkaz)) + Chr(Zmienne_publiczne.Hex_Dec(Dana)) +
                 Chr(Zmienne_publiczne.Hex_Dec(Bajt1)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt2)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt3)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt4)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt5)) +
                 Chr(Zmienne_publiczne.Hex_Dec(Bajt6)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt7)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt8)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt9)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt10)) +
                 Chr(Zmienne_publiczne.Hex_Dec(Bajt11)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt12)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt13)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt14)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt15)) +
                 Chr(Zmienne_publiczne.Hex_Dec(Bajt16)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt17)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt18)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt19)) + Chr(Zmienne_publiczne.Hex_Dec(Bajt20)) +
                 Chr(Zmienne_publiczne.Hex_Dec(Bajt21))
            '******************************************************************************************************************************
            Dim ClientEP As New IPEndPoint(IPAddress.Parse(AdresBR), PortBR)
            '******************************************************************************************************************************
            ' Cleared before the receiver starts, so the wait loop sees only this attempt's reply.
            Przyszlo_LAN = ""
            ' The receiver is started before the send so a quick reply is not missed. IsBackground
            ' keeps the thread from holding the process open on exit.
            Dim Receive As New System.Threading.Thread(AddressOf Receivedata)
            Receive.IsBackground = True
            Receive.Start()
            '******************************************************************************************************************************
            BytesToSend = System.Text.Encoding.Default.GetBytes(ramka)
            '******************************************************************************************************************************
            Client.Send(BytesToSend, BytesToSend.Length, ClientEP)
            ' CzasStart marks the send, and the loop below waits about two seconds of Timer time
            ' for a reply.
            CzasStart = DateAndTime.Timer
            ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
            Do While CzasStart + 2 > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1
                ' Keeps the form responsive and repainting while Przyszlo_LAN is polled.
                Application.DoEvents()
                ' More than 24 characters means a full 25-byte reply has arrived. Asc reads only
                ' the first of the two characters Mid returns, so only the first byte is tested
                ' for hex EB.
                If Len(Przyszlo_LAN) > 24 Then
                    If Hex(Asc(Mid(Przyszlo_LAN, 1, 2))) = "EB" Then
                        ' Each of the 25 reply characters is stored by position, as hex text in
                        ' OdA and as its number in Od.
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

                        '******************************************************************************************************************************
                        LiczbaCCITTdoPoliczenia = (Od1A + Od2A + Od3A + Od4A + Od5A + Od6A + Od7A + Od8A + Od9A + Od10A + Od11A + Od12A + Od13A + Od14A + Od15A + Od16A + Od17A + Od18A + Od19A + Od20A + Od21A + Od22A + Od23A + "0000")

                        ' The CRC is recomputed over the first 23 reply bytes with "0000" in place
                        ' of the last two, the same way the sent frame's CRC was made. Exit Do
                        ' below leaves only the wait loop, not the retry loop.
                        Call LICZENIE_CCITT_ZALVANIX()
                        '******************************************************************************************************************************


                        Exit Do
                    End If
                End If
            Loop


            ' A try succeeds when the reply's last two bytes, as hex text, equal the recomputed
            ' CRC. A reply with a wrong CRC, or one whose first byte is not EB, counts as a failed
            ' try.
            If Od24A + Od25A = Zmienne_publiczne.Dec_Hex(CRC_H) & Zmienne_publiczne.Dec_Hex(CRC_L) Then Exit Do
            ' This is checked before decrementing, so the last try runs with the count at 0.
            If N_Proby = 0 Then
                Blad_Odczytu_Danych = "tak"
                Exit Do
            End If
            N_Proby = N_Proby - 1
            ' Shows tries used so far; for example, with N_Proby at 3 the bar is at 1 of 4.
            Tasma.Value = Tasma.Maximum - N_Proby
            ' A pause follows each failed try before the frame is rebuilt and sent again.
            Sleep(500)
        Loop
        ' The bar is reset after both success and failure.
        Tasma.Value = 0
    End Sub
End Class
