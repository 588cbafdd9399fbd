' Writes a fixed set of text records for the current month to a file under C:\Zalvanix\RCP_X,
' named by the year and two-digit month, after deleting any earlier file of that name. Each record
' joins a constant prefix, the year, the month, a fixed 16-character segment and the form's CRC_H
' and CRC_L values, which the method first sets to "00". Records whose segment begins with 30 are
' left out for month 02, and those beginning with 31 are written only for the month codes in the
' inner check. Errors collect in the Err object, so one message at the end reports success or
' failure.
Imports System.Net.Sockets
Imports ADODB

Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The demo_Telraro and Klawisz_tworzenie_txt buttons both run this handler, so either click
    ''' rebuilds the file for whatever month the clock shows at that moment.
    ''' </summary>
    Private Sub demo_Telraro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles demo_Telraro.Click, Klawisz_tworzenie_txt.Click
        ' Any error is skipped, so Kill on a missing file does not stop the method; a file that
        ' cannot be opened or written gets a message of its own at the end.
        On Error Resume Next
        Dim czas_pocz As DateTime = DateTime.Now
        Dim str As String = ""
        ' The Integer year is converted to its decimal text, e.g. "2024", which becomes part of
        ' the file name and of every record.
        Dim rok As String = DateAndTime.Now.Year
        ' Adding 100 forces a leading zero: March gives 103, and Mid from position 2 for 2
        ' characters yields "03"; December gives 112 and "12". The file name and the month checks
        ' below depend on this two-digit form.
        Dim miesiac As String = Mid(DateAndTime.Now.Month + 100, 2, 2)
        ' CRC_H and CRC_L are form-level values, not locals; they are overwritten here and stay
        ' "00" after the method returns, so every record below ends in "0000".
        CRC_H = "00"
        CRC_L = "00"
        ' FileOpen below uses Append mode, so without this delete a second click would add a
        ' second copy of every record to the same month's file.
        Kill("C:\Zalvanix\RCP_X\" & rok & miesiac & ".txt")
        Sleep(1000)
        ' This drops the error Kill raises when no file existed yet, so the check after FileClose
        ' reports only errors from opening, writing or closing.
        Err.Clear()
        ' File number 1 is fixed; Append creates the file when it is absent, which after the
        ' delete above is the normal case.
        FileOpen(1, "C:\Zalvanix\RCP_X\" & rok & miesiac & ".txt", OpenMode.Append)
        ' For March 2024 each line starts "ECE3000000FF009C697D0000202403"; only the 16-character
        ' segment differs between the records that follow.
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0207540001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0209320020000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0211460021000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0212110020000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0213150021000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0214100020000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0214550021000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0216020000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0307590001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0309320020000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0311460021000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0312110020000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0313150021000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0314100020000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0314550021000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0316030000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0407510001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0416040000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0507530001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0516050000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0607560001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0616060000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0907550001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "0916010000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1007540001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1016020000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1107590001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1116030000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1207510001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1216040000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1307530001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1316050000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1607490001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1616080000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1707550001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1716010000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1807540001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1816020000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1907590001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "1916030000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2007510001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2016040000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2307500001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2316070000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2407490001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2416080000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2507550001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2516010000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2607540001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2616020000000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2707590001000000" & CRC_H & CRC_L)
        PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "2716030000000000" & CRC_H & CRC_L)
        ' The month is compared as text, so this relies on the two-digit form; for 02 neither this
        ' block nor the inner one is written.
        If miesiac <> "02" Then
            PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "3007560001000000" & CRC_H & CRC_L)
            PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "3016060000000000" & CRC_H & CRC_L)
            ' Months 04, 06, 09 and 11 fail this test and stop after the two records beginning
            ' with 30.
            If miesiac = "01" Or miesiac = "03" Or miesiac = "05" Or miesiac = "07" Or miesiac = "08" Or miesiac = "10" Or miesiac = "12" Then
                PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "3107500001000000" & CRC_H & CRC_L)
                PrintLine(1, "ECE3000000FF009C697D0000" & rok & miesiac & "3116070000000000" & CRC_H & CRC_L)
            End If
        End If
        FileClose(1)
        ' With Resume Next, a failed FileOpen makes every PrintLine fail silently too; Err keeps
        ' the last error raised since the clear, so any failure shows the critical message and
        ' exits before the success message.
        If Err.Number <> 0 Then MsgBox("Nie udało się zapisać danych", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub
        MsgBox("dane zostały zapisane")
    End Sub


End Class
