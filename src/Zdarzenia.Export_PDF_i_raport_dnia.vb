' Handles three buttons on the Zdarzenia form: PDF export, the day report and closing the
' day-report frame. Export asks for a target file, checks that it can be opened, keeps its path in
' Scieszka_do_zapisu_pliku_PDF and then calls Zapisz_raport_jako_pdf, judging success by whether
' that path is still non-empty. The day report scans the month's log file for one card and one
' date, fills Tabela_Rejestracje and shows ramka_odczyty. The close button hides that frame again.
Imports System.Data.OleDb
Imports System.Drawing
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form


    Private Sub Klawisz_export_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_export_PDF.Click
        On Error Resume Next
        ' Reset first so a path left by an earlier export cannot trigger a save when this one
        ' fails.
        Scieszka_do_zapisu_pliku_PDF = ""
        Dim Plik
        Dim okno_dialogowe_zapisu_PDF As New SaveFileDialog()
        okno_dialogowe_zapisu_PDF.Filter = ("Adobe Acrobat Document (.pdf)|*.pdf")
        okno_dialogowe_zapisu_PDF.FilterIndex = 1
        'zapisanie pliku o domyslnej nazwie
        With okno_dialogowe_zapisu_PDF

            ' For example, fields "X", "2024", "03" and "12345678" give the name "X 2024-03
            ' 12345678.pdf".
            .FileName = (Raport_nazwisko.Text & " " & Raport_rok.Text & "-" & Raport_miesiac.Text & " " & Raport_karta.Text & ".pdf")

            .RestoreDirectory = True

        End With
        If okno_dialogowe_zapisu_PDF.ShowDialog() = DialogResult.OK Then

            'otwarcie pliku o domyslnej nazwie 

            Plik = okno_dialogowe_zapisu_PDF.OpenFile()         'sciezka do pliku jest ustawiona

            If (Plik IsNot Nothing) Then

                Scieszka_do_zapisu_pliku_PDF = okno_dialogowe_zapisu_PDF.FileName

                ' The file is opened only to test the path, then closed so the PDF can be written
                ' there.
                Plik.Close()

            End If

        Else
            ' Cancelling ends the export with no message.
            Exit Sub
        End If
        Plik = Nothing
        Me.Refresh()

        ' The path stays empty when the chosen file cannot be opened, and is emptied when the PDF
        ' cannot be saved there.
        If Len(Scieszka_do_zapisu_pliku_PDF) > 0 Then Zapisz_raport_jako_pdf()
        If Len(Scieszka_do_zapisu_pliku_PDF) = 0 Then MsgBox("Nie udało się zapisać raportu", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub
        MsgBox("Raport został zapisany", MsgBoxStyle.Information, "Zalvanix")
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Only hides the frame; its rows stay until the next day report clears them.
    ''' </summary>
    Private Sub Klawisz_zamknij_rejestracje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_zamknij_rejestracje.Click
        On Error Resume Next
        ramka_odczyty.Visible = False
        Me.Refresh()
    End Sub

    Private Sub Klawisz_raport_dnia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_raport_dnia.Click
        On Error Resume Next
        ramka_odczyty.Location = New Point((intX / 2) - 200, 115)
        Dim linia As String
        Tabela_Rejestracje.Rows.Clear()
        Tabela_Rejestracje.Refresh()
        ' The comparison is true only when the text is empty.
        If ("a" & Raport_karta.Text) = "a" Then
            MsgBox("proszę wskazać osobę", MsgBoxStyle.Critical, "Zalvanix")
            Exit Sub
        End If
        If ("a" & Jaka_data.Text) = "a" Then
            MsgBox("proszę wskazać datę", MsgBoxStyle.Critical, "Zalvanix")
            Exit Sub
        End If
        ' The progress bar shows step 1 of 3 while the log is read and is reset to 0 afterwards.
        Tasma.Minimum = 0
        Tasma.Maximum = 3
        Tasma.Value = 1
        Me.Refresh()
        ' The log file name is year followed by month, so "2024" and "03" give
        ' C:\Zalvanix\RCP_X\202403.txt.
        If My.Computer.FileSystem.FileExists("C:\Zalvanix\RCP_X\" & (Raport_rok.Text & Raport_miesiac.Text & ".txt")) Then
            FileOpen(8, "C:\Zalvanix\RCP_X\" & (Raport_rok.Text & Raport_miesiac.Text & ".txt"), OpenMode.Input)
            Do
                linia = ""
                ' At end of file Input raises an error, which is skipped, so linia stays empty and
                ' the length test ends the loop.
                Input(8, linia)
                If Len(linia) < 10 Then
                    Exit Do
                End If
                ' Each record holds the card number at characters 13–20, the date as yymmdd at
                ' 27–32, hhmm at 33–36 and a two-character event code at 39–40.
                If Mid(linia, 13, 8) = Raport_karta.Text Then
                    ' The date is taken as dd?mm?yyyy, so "05.03.2024" becomes "240305".
                    If Mid(linia, 27, 6) = Mid(Jaka_data.Text, 9, 2) & Mid(Jaka_data.Text, 4, 2) & Mid(Jaka_data.Text, 1, 2) Then
                        ' Only codes 01, 21, 00 and 20 add a row; any other code is skipped.
                        If Mid(linia, 39, 2) = "01" Then
                            ' The time is shown as hh:mm, so "0815" becomes "08:15".
                            Tabela_Rejestracje.Rows.Add(Mid(linia, 33, 2) & ":" & Mid(linia, 35, 2), "wejście")
                        ElseIf Mid(linia, 39, 2) = "21" Then
                            Tabela_Rejestracje.Rows.Add(Mid(linia, 33, 2) & ":" & Mid(linia, 35, 2), "wejście służbowe")
                        ElseIf Mid(linia, 39, 2) = "00" Then
                            Tabela_Rejestracje.Rows.Add(Mid(linia, 33, 2) & ":" & Mid(linia, 35, 2), "wyjście")
                        ElseIf Mid(linia, 39, 2) = "20" Then
                            Tabela_Rejestracje.Rows.Add(Mid(linia, 33, 2) & ":" & Mid(linia, 35, 2), "wyjście służbowe")
                        End If
                    End If
                End If
            Loop
            FileClose(8)
            Me.Refresh()
        Else
            MsgBox("Brak danych " & Jaka_data.Text, MsgBoxStyle.Critical, "Zalvanix")
        End If
        Tasma.Value = 0
        ' The frame is shown even when no rows were found or the file is missing.
        ramka_odczyty.Visible = True
        Me.Refresh()
        Tasma.Value = 0
    End Sub

End Class
