Imports System.Net.Sockets

Module Zmienne_publiczne

    Public string_bazy As String
    Public Jaki_Rodzaj_programu As String
    Public Nazwa_serwera As String
    Public AdresBR As String
    ' Każda procedura rejestratora zamyka to gniazdo i tworzy je od nowa na porcie linii.
    Public Client As UdpClient

    ' Tekst szesnastkowy na liczbę: "EB" daje 235.
    Public Function Hex_Dec(ByVal Liczba As String) As Integer
        Return CInt(Val("&H" & Liczba))
    End Function

    ' Liczba na dwie wielkie cyfry szesnastkowe: 10 daje "0A".
    Public Function Dec_Hex(ByVal Liczba As Integer) As String
        Return Right("0" & Hex(Liczba), 2)
    End Function

End Module
