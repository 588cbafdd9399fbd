' Sends a 25-byte parameter frame to a controller over UDP and reads back its 25-byte reply, and
' separately saves three gate entries from the form into the database. The send routine builds the
' frame as hex text from Par1..Par20 behind a fixed header, gets its CRC by putting that text in
' LiczbaCCITTdoPoliczenia and calling LICZENIE_CCITT_ZALVANIX, then turns each hex pair into a
' byte. A Receivedata thread is started before each send, and the routine polls the shared
' Przyszlo_LAN string, retrying until a reply's last two bytes equal a CRC computed over its first
' 23. The result is left in Blad_Odczytu_Danych and the Od fields.
Imports System.Net.Sockets
Imports System.Text

Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form


#Region "RCP_X Wczytanie Nazw Kontrolerów"


    ''' <summary>
    ''' Every error is skipped because of On Error Resume Next, so failures show up only as a
    ''' missing or bad reply, which ends with Blad_Odczytu_Danych set to "tak".
    ''' </summary>
    Private Sub RCP_X_Wpisz_parametry_uzytkownika()
        On Error Resume Next
        Dim sSend As String

        ' Closing and recreating the client binds a fresh socket to PortBR for each call.
        Client.Close()
        Client = New UdpClient(PortBR)

        ' "nie" is the success state; only the retry branch below changes it to "tak".
        Blad_Odczytu_Danych = "nie"

        Dim i2 As Integer
        ' The outer loop sends with i2 at 4, 3, 2, 1 and 0, so there are at most five attempts,
        ' and the four retries move Tasma from 0 up to its maximum of 4.
        i2 = 4
        Tasma.Maximum = 4
        Tasma.Value = 0

        Do ' Pętla 1

            ' zerowanie 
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

            Dim Client_receive As Threading.Thread
            Dim remoteEP As System.Net.IPEndPoint
            Dim Blok_do_wyslania As Byte()

            ' Each part is a two-digit hex string, so each ParN must hold exactly one byte written
            ' as two hex digits.
            Dim start_zn As String = "EB"
            Dim ID As String = "BB"
            Dim Rozkaz As String = "52"
            Dim A1 As String = Par1
            Dim A2 As String = Par2
            Dim A3 As String = Par3
            Dim A4 As String = Par4
            Dim A5 As String = Par5
            Dim A6 As String = Par6

            Dim A7 As String = Par7
            Dim A8 As String = Par8
            Dim A9 As String = Par9
            Dim A10 As String = Par10
            Dim A11 As String = Par11
            Dim A12 As String = Par12
            Dim A13 As String = Par13
            Dim A14 As String = Par14
            Dim A15 As String = Par15
            Dim A16 As String = Par16
            Dim A17 As String = Par17
            Dim A18 As String = Par18
            Dim A19 As String = Par19
            Dim A20 As String = Par20

            ' The CRC bytes are fed into the calculation as "00" "00". The reply check below uses
            ' the same layout with "0000".
            Dim CRC_16_H As String = "00"
            Dim CRC_16_L As String = "00"

            ' 3 header pairs, 20 parameter pairs and 2 CRC pairs give 25 pairs, that is 50 hex
            ' characters.
            LiczbaCCITTdoPoliczenia = start_zn & ID & Rozkaz & A1 & A2 & A3 & A4 & A5 & A6 & A7 & A8 & A9 & A10 & A11 & A12 & A13 & A14 & A15 & A16 & A17 & A18 & A19 & A20 & CRC_16_H & CRC_16_L

            LICZENIE_CCITT_ZALVANIX()

            ' CRC_H and CRC_L are read after the call and overwrite the "00" placeholders for the
            ' real frame.
            CRC_16_H = Dec_Hex(CRC_H)
            CRC_16_L = Dec_Hex(CRC_L)


            Me.Refresh()

            ' Each hex pair becomes one character with the code Hex_Dec returns, and
            ' Encoding.Default turns the string into the bytes that are sent.
            sSend = Chr(Hex_Dec(start_zn)) & Chr(Hex_Dec(ID)) & Chr(Hex_Dec(Rozkaz)) & Chr(Hex_Dec(A1)) & Chr(Hex_Dec(A2)) & Chr(Hex_Dec(A3)) & Chr(Hex_Dec(A4)) & Chr(Hex_Dec(A5)) & Chr(Hex_Dec(A6)) & Chr(Hex_Dec(A7)) & Chr(Hex_Dec(A8)) & Chr(Hex_Dec(A9)) & Chr(Hex_Dec(A10)) & Chr(Hex_Dec(A11)) & Chr(Hex_Dec(A12)) & Chr(Hex_Dec(A13)) & Chr(Hex_Dec(A14)) & Chr(Hex_Dec(A15)) & Chr(Hex_Dec(A16)) & Chr(Hex_Dec(A17)) & Chr(Hex_Dec(A18)) & Chr(Hex_Dec(A19)) & Chr(Hex_Dec(A20)) & Chr(Hex_Dec(CRC_16_H)) & Chr(Hex_Dec(CRC_16_L))

            remoteEP = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(AdresBR), PortBR)

            Przyszlo_LAN = ""
            ' The receiver starts before the send so that a fast reply is not missed. Przyszlo_LAN
            ' was cleared first, so old data cannot count as the answer.
            Client_receive = New Threading.Thread(AddressOf Receivedata)
            Client_receive.IsBackground = True 'True = Osobny nieprzerywany wątek
            Client_receive.Start() ' Odczyt

            ' Send data
            Blok_do_wyslania = Encoding.Default.GetBytes(sSend)

            Client.Send(Blok_do_wyslania, Blok_do_wyslania.Length, remoteEP) 'wysyłamy dane

            ' Timer is seconds since midnight, and the loop below waits on it.
            CzasStart = Microsoft.VisualBasic.Timer


            ' 2 sekundy do stracenia. Jeżeli coś wróci to koniec.
            ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
            Do While CzasStart + 2 > Microsoft.VisualBasic.Timer AndAlso Microsoft.VisualBasic.Timer > CzasStart - 1
                ' DoEvents keeps the form responsive while this loop polls the shared reply
                ' string.
                Application.DoEvents()

                ' More than 24 characters means the full 25-byte reply has arrived.
                If Len(Przyszlo_LAN) > 24 Then
                    ' Asc reads only the first of the two characters Mid returns, so this checks
                    ' that the reply starts with byte EB, the same start byte as the request.
                    If Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 1, 2))) = "EB" Then

                        Od1A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 1, 1)))
                        Od2A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 2, 1)))
                        Od3A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 3, 1)))
                        Od4A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 4, 1)))
                        Od5A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 5, 1)))
                        Od6A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 6, 1)))
                        Od7A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 7, 1)))
                        Od8A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 8, 1)))
                        Od9A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 9, 1)))
                        Od10A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 10, 1)))
                        Od11A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 11, 1)))
                        Od12A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 12, 1)))
                        Od13A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 13, 1)))
                        Od14A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 14, 1)))
                        Od15A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 15, 1)))
                        Od16A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 16, 1)))
                        Od17A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 17, 1)))
                        Od18A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 18, 1)))
                        Od19A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 19, 1)))
                        Od20A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 20, 1)))
                        Od21A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 21, 1)))
                        Od22A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 22, 1)))
                        Od23A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 23, 1)))
                        Od24A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 24, 1)))
                        Od25A = Dec_Hex(Microsoft.VisualBasic.Asc(Mid(Przyszlo_LAN, 25, 1)))


                        ' The numeric Od fields hold the same 25 bytes as integers for other code.
                        ' Hex_Dec reverses Dec_Hex.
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

                        ' The CRC is recomputed over reply bytes 1 to 23 with "0000" in the CRC
                        ' place, the same way the request CRC was made.
                        LiczbaCCITTdoPoliczenia = Od1A & Od2A & Od3A & Od4A & Od5A & Od6A _
                        & Od7A & Od8A & Od9A & Od10A & Od11A & Od12A _
                        & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A _
                        & Od19A & Od20A & Od21A & Od22A & Od23A & "0000"

                        LICZENIE_CCITT_ZALVANIX()

                        ' This leaves only the two-second wait loop. The CRC comparison just below
                        ' decides whether the outer retry loop ends.
                        Exit Do

                    End If
                End If

            Loop

            ' A match means bytes 24 and 25 of the reply carry the CRC just computed. With no
            ' valid reply, Od24A and Od25A stay empty from the reset at the top of the loop.
            If (Od24A & Od25A = Dec_Hex(CRC_H) & Dec_Hex(CRC_L)) Then Exit Do

            ' The attempt made with i2 at 0 is the fifth, and a failure here ends with the error
            ' flag set.
            If i2 = 0 Then
                Blad_Odczytu_Danych = "tak"
                Exit Do
            Else

                i2 = i2 - 1
                ' For example, after the first failure i2 becomes 3, so Tasma shows 4 - 3 = 1.
                Tasma.Value = Tasma.Maximum - i2
                ' A half-second pause comes before the next send.
                Sleep(500)
            End If
        Loop
        ' The progress bar is reset whether the read succeeded or failed.
        Tasma.Value = 0
    End Sub


#End Region


#Region "Wpis Rejestratora RCP_X  do tabeli Gate"

    ''' <summary>
    ''' Adds three rows to the gate table, one for each name, IP and port group of text boxes, then
    ''' reloads the controller names.
    ''' </summary>
    Private Sub Klawisz_Wpisz_rejestratory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Wpisz_rejestratory.Click

        ' Errors do not stop the handler. Err.Number is checked once all three rows and both
        ' closes have run, so one message covers any failure.
        On Error Resume Next


        Dim Przypisz As New ADODB.Connection
        Dim datagate As New ADODB.Recordset
        Przypisz.Open(string_bazy)
        datagate.ActiveConnection = Przypisz
        ' A static cursor with optimistic locking allows AddNew and Update on the open recordset.
        datagate.Open("gate", Przypisz, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        datagate.AddNew()

        datagate.Fields("Nazwa").Value = test_Nazwa1.Text
        ' Num runs 0, 1 and 2 in the same order as the Nazwa1, Nazwa2 and Nazwa3 text boxes, and
        ' every row gets type "E3".
        datagate.Fields("Num").Value = "0"
        datagate.Fields("Adres").Value = test_IP1.Text
        datagate.Fields("Port").Value = test_Port1.Text
        datagate.Fields("Typ").Value = "E3"
        datagate.Update()

        datagate.AddNew()
        datagate.Fields("Nazwa").Value = test_Nazwa2.Text
        datagate.Fields("Num").Value = "1"
        datagate.Fields("Adres").Value = test_IP2.Text
        datagate.Fields("Port").Value = test_Port2.Text
        datagate.Fields("Typ").Value = "E3"
        datagate.Update()

        datagate.AddNew()
        datagate.Fields("Nazwa").Value = test_Nazwa3.Text
        datagate.Fields("Num").Value = "2"
        datagate.Fields("Adres").Value = test_IP3.Text
        datagate.Fields("Port").Value = test_Port3.Text
        datagate.Fields("Typ").Value = "E3"
        datagate.Update()
        datagate.Close()
        Przypisz.Close()
        ' Err still holds an error raised at any earlier step in the handler.
        If Err.Number <> 0 Then MsgBox("Nie udało się zapisać linii", MsgBoxStyle.Critical, "Zalvanix")

        ' This runs even when saving failed, so the names are reloaded from whatever the table
        ' holds.
        Wpisz_nazwy_Kontrolerow() ' Wpisuje  w zmienne publiczne nazwy kontrolerów

    End Sub

#End Region

End Class
