' One click handler serves both the set-time and check buttons, walking every row of the recorder
' grid in turn. Each row is highlighted yellow while its type, address and port are copied into
' shared fields, which the recorder routines then use. For E3 recorders the routines leave their
' reply in the Od fields, and the handler writes that reply back into the row before turning it
' white again.
Imports System.Data.OleDb
Imports PdfSharp
Imports PdfSharp.Pdf

Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form

    Private Sub Klawisz_Ustaw_czas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Ustaw_czas.Click, Klawisz_Sprawdz.Click
        ' Any failing statement is skipped and the next one runs, so a failed row still advances
        ' the loop.
        On Error Resume Next
        Tasma.Value = 0
        Blad_Odczytu_Danych = "nie"
        Dim a As Integer = 0
Ponow:

        Tabela_Rejestratory.Rows(a).Selected = True
        Tabela_Rejestratory.Rows(a).DefaultCellStyle.BackColor = Color.Yellow
        Tabela_Rejestratory.Rows(a).Selected = False
        Tabela_Rejestratory.Refresh()
        Ktora = Tabela_Rejestratory.Rows(a).Cells("Num").Value


        TypBR = Tabela_Rejestratory.Rows(a).Cells("Typ").Value
        AdresBR = Tabela_Rejestratory.Rows(a).Cells("Adres").Value
        PortBR = Tabela_Rejestratory.Rows(a).Cells("Port").Value

        ' Rows of other types are only highlighted and then cleared.
        If TypBR = "E3" Then
            ' Ustaw czas sets the time before the line test, Sprawdź only tests; the row is filled
            ' from the Od fields after the calls.
            If sender Is Klawisz_Ustaw_czas Then RCP_X_Ustaw_Czas()
            RCP_X_Test_linii()
            If Od1A = "EB" And Blad_Odczytu_Danych = "nie" Then
                Tabela_Rejestratory.Rows(a).Cells("Status").Value = "OK"
                Tabela_Rejestratory.Rows(a).Cells("Data").Value = Od8A & "-" & Od7A & "-20" & Od6A
                Tabela_Rejestratory.Rows(a).Cells("Godzina").Value = Od9A & ":" & Od10A
                Dim Liczba_zdarzen As Integer = 0
                ' Three reply bytes form one count, divided by 16. For example, Od12=0, Od13=1 and
                ' Od14=0 give 256/16 = 16 events.
                Liczba_zdarzen = (Od12 * 256 * 256 + Od13 * 256 + Od14) / 16
                Tabela_Rejestratory.Rows(a).Cells("Zdarzen").Value = CStr(Liczba_zdarzen)
                ' Integer division against 8192 rounds down, so 16 events show "0 %" and 4096 show
                ' "50 %".
                Tabela_Rejestratory.Rows(a).Cells("Zajeta").Value = CStr(Liczba_zdarzen * 100 \ 8192) & " %"
            Else ' jesli blad odczytu
                Tabela_Rejestratory.Rows(a).Cells("Status").Value = "ERR"
                Tabela_Rejestratory.Rows(a).Cells("Data").Value = ""
                Tabela_Rejestratory.Rows(a).Cells("Godzina").Value = ""
                Tabela_Rejestratory.Rows(a).Cells("Zdarzen").Value = ""
                Tabela_Rejestratory.Rows(a).Cells("Zajeta").Value = ""
            End If
        End If
        Tabela_Rejestratory.Rows(a).DefaultCellStyle.BackColor = Color.White
        Tabela_Rejestratory.Refresh()
        a = a + 1
        ' With an empty grid, the row access fails and is skipped, and 1 < 0 ends the loop.
        If a < Tabela_Rejestratory.Rows.Count Then
            GoTo Ponow
        End If
    End Sub

End Class
