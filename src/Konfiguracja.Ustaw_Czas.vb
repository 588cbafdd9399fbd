' Sends the computer's current date and time to a device over UDP as a 25-byte frame ending in a
' checksum, then waits for a 25-byte reply and checks that reply's checksum, retrying on failure.
' The send and the check both fill LiczbaCCITTdoPoliczenia first and then call
' LICZENIE_CCITT_ZALVANIX, and read the result from CRC_H and CRC_L. The reply is polled from
' Przyszlo_LAN, which is cleared before the background Receivedata thread starts. The outcome is
' left in Blad_Odczytu_Danych and the Od fields, and the Tasma bar shows progress through the
' retries.
Imports System.Text
Imports System.Math
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form
#Region "Konfiguracja"

    ''' <summary>
    ''' Makes at most five attempts: the counter starts at 4 and a failed check only ends the method
    ''' once it has reached 0, so failures at 4, 3, 2, 1 and 0 give five sends. Every attempt jumps
    ''' back above the Date.Now read, so each resend carries a fresh time.
    ''' </summary>
    Private Sub RCP_X_Ustaw_Czas()
        ' Any statement that raises an error is skipped and execution goes on with the next one.
        On Error Resume Next
        Dim tab As Byte()

        ' The old client is closed and a new one bound to local port PortBR, the same number used
        ' as the device's port when sending.
        Client.Close()
        Client = New UdpClient(PortBR)

        ' Reset to "nie" on entry and set to "tak" only when the last attempt fails.
        Blad_Odczytu_Danych = "nie"
        Dim ProbyOdczytuRCP As Integer = 4
        ' The bar's 0..4 range matches the four retries.
        Tasma.Maximum = 4
        Tasma.Value = 0
Czytaj_Jeszcze_Raz_RCP:
        ' Clearing the previous reply on every attempt means the final check only compares bytes
        ' parsed in this attempt.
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


        ' Wysyłanie zapytania od klienta do serwera:
        Dim DataTime As DateTime
        DataTime = Date.Now
        Dim Nadawca As String
        Dim Odbiorca As String
        Dim X1 As String
        Dim X2 As String
        Dim X3 As String
        Dim X4 As String
        Dim X5 As String
        Dim X6 As String
        Dim X7 As String
        Dim X8 As String
        Dim X9 As String
        Dim X10 As String
        Dim X11 As String
        Dim X12 As String
        Dim X13 As String
        Dim X14 As String
        Dim X15 As String
        Dim X16 As String
        Dim X17 As String
        Dim X18 As String
        Dim X19 As String
        Dim X20 As String
        Dim X21 As String
        Dim X22 As String
        Dim X23 As String

        Dim t As System.Threading.Thread
        Dim remoteIPEndPoint As IPEndPoint
        Nadawca = "EB"
        Odbiorca = "BB"
        X1 = "51"
        X2 = Dec_Hex(Ktora)
        ' Adding 100 and taking two characters gives a zero-padded pair of decimal digits, e.g.
        ' second 7 gives 107, then "07".
        X3 = Mid(DataTime.Second + 100, 2, 2)
        X4 = Mid(DataTime.Minute + 100, 2, 2)
        X5 = Mid(DataTime.Hour + 100, 2, 2)
        ' DayOfWeek counts Sunday as 0, so Sunday is sent as "00".
        X6 = Mid(CInt(DataTime.DayOfWeek) + 100, 2, 2)
        X7 = Mid(DataTime.Day + 100, 2, 2)
        X8 = Mid(DataTime.Month + 100, 2, 2)
        ' The four-digit year is converted to text and its last two digits are kept.
        X9 = Mid(DataTime.Year, 3, 2)
        X10 = "00"
        X11 = "00"
        X12 = "00"
        X13 = "00"
        X14 = "00"
        X15 = "00"
        X16 = "00"
        X17 = "00"
        X18 = "00"
        X19 = "00"
        X20 = "00"
        X21 = "00"
        X22 = "00"
        X23 = "00"
        ' Fields X22 and X23 are still "00" here, so the checksum is taken over the frame with
        ' zero placeholders where it will go.
        LiczbaCCITTdoPoliczenia = Nadawca & Odbiorca & X1 & X2 & X3 & X4 & X5 & X6 & X7 & X8 & X9 & X10 & X11 & X12 & X13 & X14 & X15 & X16 & X17 & X18 & X19 & X20 & X21 & X22 & X23

        'Liczenie CCITT
        LICZENIE_CCITT_ZALVANIX()
        ' The placeholders are replaced by the high and low checksum bytes.
        X22 = Dec_Hex(CRC_H)
        X23 = Dec_Hex(CRC_L)
        Me.Refresh()
        Dim DoWyslania As String
        ' Each two-character field is turned into a single character, giving a 25-character frame
        ' in field order.
        DoWyslania = (Chr(Hex_Dec(Nadawca))) & _
                     (Chr(Hex_Dec(Odbiorca))) & _
                     (Chr(Hex_Dec(X1))) & _
                     (Chr(Hex_Dec(X2))) & _
                     (Chr(Hex_Dec(X3))) & _
                     (Chr(Hex_Dec(X4))) & _
                     (Chr(Hex_Dec(X5))) & _
                     (Chr(Hex_Dec(X6))) & _
                     (Chr(Hex_Dec(X7))) & _
                     (Chr(Hex_Dec(X8))) & _
                     (Chr(Hex_Dec(X9))) & _
                     (Chr(Hex_Dec(X10))) & _
                     (Chr(Hex_Dec(X11))) & _
                     (Chr(Hex_Dec(X12))) & _
                     (Chr(Hex_Dec(X13))) & _
                     (Chr(Hex_Dec(X14))) & _
                     (Chr(Hex_Dec(X15))) & _
                     (Chr(Hex_Dec(X16))) & _
                     (Chr(Hex_Dec(X17))) & _
                     (Chr(Hex_Dec(X18))) & _
                     (Chr(Hex_Dec(X19))) & _
                     (Chr(Hex_Dec(X20))) & _
                     (Chr(Hex_Dec(X21))) & _
                     (Chr(Hex_Dec(X22))) & _
                     (Chr(Hex_Dec(X23)))
        Przyszlo_LAN = ""
        remoteIPEndPoint = New IPEndPoint(System.Net.IPAddress.Parse(AdresBR), PortBR)
        t = New System.Threading.Thread(AddressOf Receivedata)
        t.IsBackground = True
        t.Start()
        ' Encoding.Default maps characters to bytes through the system code page, which decides
        ' how values above 127 are sent.
        tab = System.Text.Encoding.Default.GetBytes(DoWyslania)
        Client.Send(tab, tab.Length, remoteIPEndPoint)
        ' Timer is seconds since midnight, so the loop waits up to two seconds for a reply.
        CzasStart = DateAndTime.Timer
        ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
        While (CzasStart + 2) > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1
            Application.DoEvents()
            ' A reply is only parsed once it holds at least 25 characters and starts with the same
            ' EB byte as the request; characters after the 25th are ignored.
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

                    ' Rebuilds the same layout as the request, with the received checksum bytes
                    ' replaced by "0000", so the recomputed CRC can be compared with what arrived
                    ' in Od24A and Od25A.
                    LiczbaCCITTdoPoliczenia = Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A & Od21A & Od22A & Od23A & "0000"
                    'Liczenie CCITT
                    LICZENIE_CCITT_ZALVANIX()
                    ' The first matching reply ends the wait; with no reply the loop ends on
                    ' timeout and Od24A and Od25A stay empty.
                    Exit While
                End If
            End If
        End While
        ' Success means the two received checksum bytes equal the recomputed pair.
        If Od24A & Od25A = Dec_Hex(CRC_H) & Dec_Hex(CRC_L) Then
            GoTo Koniec_Odczytu
        Else
            If ProbyOdczytuRCP = 0 Then
                Blad_Odczytu_Danych = "tak"
                GoTo Koniec_Odczytu
            Else
                ProbyOdczytuRCP = ProbyOdczytuRCP - 1
                ' Shows the number of retries used, 4 minus the counter, e.g. counter 3 shows 1.
                Tasma.Value = ((ProbyOdczytuRCP - Tasma.Maximum) * -1)
                ' Sleep blocks the calling thread for half a second before resending.
                Sleep(500)

                GoTo Czytaj_Jeszcze_Raz_RCP
            End If
        End If
Koniec_Odczytu:
        ' The bar is reset both after success and after the final failure.
        Tasma.Value = 0
    End Sub
#End Region
End Class
