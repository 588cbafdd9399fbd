' Sends a 25-byte test frame over UDP to AdresBR on PortBR and waits for a 25-byte reply whose
' CCITT checksum checks out. The request is built as two-digit hex strings.
' LICZENIE_CCITT_ZALVANIX turns the shared LiczbaCCITTdoPoliczenia into CRC_H and CRC_L, and the
' strings are then converted to characters and bytes. A background thread running Receivedata is
' started before sending, and the loop polls the shared Przyszlo_LAN for the answer. Failed
' attempts are retried after a pause, Tasma shows progress, and Blad_Odczytu_Danych ends as "nie"
' or "tak".
Imports ADODB
Imports System.Text

Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form


    Private Sub RCP_X_Test_linii()
        ' Any runtime error, such as a bad AdresBR or a failed send, is skipped silently, so a
        ' broken link shows up only as attempts that time out.
        On Error Resume Next
        Client.Close()
        ' The socket is recreated only here, before label 1, so every retry reuses this one
        ' client.
        Client = New System.Net.Sockets.UdpClient(PortBR)
        Blad_Odczytu_Danych = "nie"
        ' Five attempts in all: the first one plus four retries counted down from this value.
        Dim iMax As Integer = 4 'Ile razy ma ponowic próbe odczytu
        Dim DaneLAN() As Byte
        ' The maximum matches iMax, so the bar reaches 4 exactly when the last retry starts.
        Tasma.Maximum = 4
        Tasma.Value = 0
1:      'początek pętli ponownych odczytów

        'Próba odczytu licznika
        Od1 = 0 : Od2 = 0 : Od3 = 0 : Od4 = 0 : Od5 = 0 : Od6 = 0 : Od7 = 0 : Od8 = 0 : Od9 = 0 : Od10 = 0 : Od11 = 0 : Od12 = 0 : Od13 = 0 : Od14 = 0 : Od15 = 0 : Od16 = 0 : Od17 = 0 : Od18 = 0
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

        Dim ReceiveThread As System.Threading.Thread
        Dim EndPoint As System.Net.IPEndPoint
        Dim ID_A As String = "EB"
        Dim ID_B As String = "BB"
        Dim Rozkaz_A As String = "50"      'ELARM
        ' Only the fourth byte varies between calls; it carries Ktora, and every command and data
        ' byte is zero.
        Dim Rozkaz_B As String = Dec_Hex(Ktora)
        Dim Polecenie_A As String = "00"
        Dim Polecenie_B As String = "00"
        Dim Polecenie_C As String = "00"
        Dim Polecenie_D As String = "00"
        Dim Polecenie_E As String = "00"
        Dim Dane_A As String = "00"
        Dim Dane_B As String = "00"
        Dim Dane_C As String = "00"
        Dim Dane_D As String = "00"
        Dim Dane_E As String = "00"
        Dim Dane_F As String = "00"
        Dim Dane_G As String = "00"
        Dim Dane_H As String = "00"
        Dim Dane_I As String = "00"
        Dim Dane_J As String = "00"
        Dim Dane_K As String = "00"
        Dim Dane_L As String = "00"
        Dim Dane_M As String = "00"
        Dim Dane_N As String = "00"
        Dim CRC_H_Str As String = "00"
        Dim CRC_L_Str As String = "00"

        ' The checksum is computed over all 25 positions with the CRC field still "00" "00"; the
        ' reply is checked the same way, with "0000" in place of its CRC.
        LiczbaCCITTdoPoliczenia = ID_A & ID_B & Rozkaz_A & Rozkaz_B & Polecenie_A & Polecenie_B & Polecenie_C & Polecenie_D & Polecenie_E _
                                & Dane_A & Dane_B & Dane_C & Dane_D & Dane_E & Dane_F & Dane_G & Dane_H & Dane_I & Dane_J _
                                & Dane_K & Dane_L & Dane_M & Dane_N & CRC_H_Str & CRC_L_Str
        LICZENIE_CCITT_ZALVANIX()
        ' These overwrite the zero placeholders so the two CRC bytes end the frame.
        CRC_H_Str = Dec_Hex(CRC_H)
        CRC_L_Str = Dec_Hex(CRC_L)
        Me.Refresh()
        Dim WysylanyCiag As String
        ' Each hex pair becomes one character, giving 2 ID + 2 command + 5 command + 14 data + 2
        ' CRC = 25 characters.
        WysylanyCiag = _
  Chr(Hex_Dec(ID_A)) & _
  Chr(Hex_Dec(ID_B)) & _
  Chr(Hex_Dec(Rozkaz_A)) & _
  Chr(Hex_Dec(Rozkaz_B)) & _
  Chr(Hex_Dec(Polecenie_A)) & _
  Chr(Hex_Dec(Polecenie_B)) & _
  Chr(Hex_Dec(Polecenie_C)) & _
  Chr(Hex_Dec(Polecenie_D)) & _
  Chr(Hex_Dec(Polecenie_E)) & _
  Chr(Hex_Dec(Dane_A)) & _
  Chr(Hex_Dec(Dane_B)) & _
  Chr(Hex_Dec(Dane_C)) & _
  Chr(Hex_Dec(Dane_D)) & _
  Chr(Hex_Dec(Dane_E)) & _
  Chr(Hex_Dec(Dane_F)) & _
  Chr(Hex_Dec(Dane_G)) & _
  Chr(Hex_Dec(Dane_H)) & _
  Chr(Hex_Dec(Dane_I)) & _
  Chr(Hex_Dec(Dane_J)) & _
  Chr(Hex_Dec(Dane_K)) & _
  Chr(Hex_Dec(Dane_L)) & _
  Chr(Hex_Dec(Dane_M)) & _
  Chr(Hex_Dec(Dane_N)) & _
  Chr(Hex_Dec(CRC_H_Str)) & _
  Chr(Hex_Dec(CRC_L_Str))

        EndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(AdresBR), PortBR)
        Przyszlo_LAN = ""
        ' The receiver starts before Send, so a fast reply is not missed; a new thread is started
        ' on each attempt.
        ReceiveThread = New System.Threading.Thread(AddressOf Receivedata)
        ReceiveThread.IsBackground = True
        ReceiveThread.Start()
        ' Encoding.Default turns each character back into one byte through the system code page.
        DaneLAN = System.Text.Encoding.Default.GetBytes(WysylanyCiag)
        Client.Send(DaneLAN, DaneLAN.Length, EndPoint)
        CzasStart = DateAndTime.Timer
        ' Timer starts again from 0 at midnight, and a wait that reaches midnight ends there.
        While (CzasStart + 2) > DateAndTime.Timer AndAlso DateAndTime.Timer > CzasStart - 1
            Application.DoEvents()
            ' Nothing is parsed until at least 25 characters have arrived; shorter data keeps the
            ' loop waiting until the 2-second window ends.
            If Len(Przyszlo_LAN) > 24 Then 'Odebrano 25 znaków 
                ' Asc reads only the first character of the two taken by Mid, so this tests just
                ' the first byte for 0xEB.
                If Hex(Asc(Mid(Przyszlo_LAN, 1, 2))) = "EB" Then ' ramka z elarm u EB BB Rozkaz Polecenie Dane CRC CRC
                    Od1A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 1, 1)))) 'EB
                    Od2A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 2, 1)))) 'BB
                    Od3A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 3, 1)))) 'RX
                    Od4A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 4, 1)))) 'Rozkaz
                    Od5A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 5, 1)))) 'Polecenie
                    Od6A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 6, 1)))) 'polecenie
                    Od7A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 7, 1)))) '1 bajt 
                    Od8A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 8, 1)))) '2 bajt 
                    Od9A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 9, 1)))) '3 bajt 
                    Od10A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 10, 1)))) '4 bajt 
                    Od11A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 11, 1)))) '4 bajty 
                    Od12A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 12, 1)))) '4 bajty 
                    Od13A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 13, 1)))) '4 bajty 
                    Od14A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 14, 1)))) '4 bajty 
                    Od15A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 15, 1)))) '4 bajty 
                    Od16A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 16, 1)))) '4 bajty 
                    Od17A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 17, 1)))) '4 bajty 
                    Od18A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 18, 1)))) '4 bajty 
                    Od19A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 19, 1)))) '4 bajty 
                    Od20A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 20, 1)))) '4 bajty 
                    Od21A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 21, 1)))) '4 bajty 
                    Od22A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 22, 1)))) '4 bajty 
                    Od23A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 23, 1)))) '4 bajty 
                    Od24A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 24, 1)))) 'CRC
                    Od25A = Dec_Hex((Asc(Mid(Przyszlo_LAN, 25, 1)))) 'CRC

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

                    ' Bytes 1 to 23 plus "0000" repeat the layout used for the request, so CRC_H
                    ' and CRC_L now hold the checksum the reply should carry.
                    LiczbaCCITTdoPoliczenia = Od1A & Od2A & Od3A & Od4A & Od5A & Od6A & Od7A & Od8A & Od9A & Od10A _
                                            & Od11A & Od12A & Od13A & Od14A & Od15A & Od16A & Od17A & Od18A & Od19A & Od20A _
                                            & Od21A & Od22A & Od23A & "0000"

                    LICZENIE_CCITT_ZALVANIX()
                    ' Leaving right after the first matching frame keeps its bytes in the Od
                    ' fields for the caller.
                    Exit While
                End If
            End If

        End While
        ' Without a reply, Od24A and Od25A are empty, and CRC_H and CRC_L still hold the request's
        ' checksum.
        If String.Concat(Od24A, Od25A) = (Dec_Hex(CRC_H) & Dec_Hex(CRC_L)) Then GoTo Wyjscie
        ' This is reached only after a failed check with no retries left, so "tak" means all five
        ' attempts failed.
        If iMax = 0 Then
            Blad_Odczytu_Danych = "tak"
            GoTo Wyjscie
        End If
        iMax = iMax - 1
        ' Example: after the first failure iMax is 3, so the bar shows 4 - 3 = 1.
        Tasma.Value = Tasma.Maximum - iMax
        ' The pause gives the device time before the frame is sent again.
        Sleep(500)
        GoTo 1
Wyjscie:

        ' The bar is reset on both success and failure.
        Tasma.Value = 0
    End Sub

End Class
