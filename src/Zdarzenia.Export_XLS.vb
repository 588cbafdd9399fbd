' Asks the user where to save an Excel report, checks that the chosen file can be created, stores
' its path in the shared Scieszka_do_XLS field and starts Eksport_danych_XLS only when a path was
' obtained.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class Zdarzenia
	Inherits System.Windows.Forms.Form

    Private Sub Klawisz_export_XLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_export_XLS.Click
        ' If OpenFile fails, the error is skipped and Plik stays Nothing, so the path remains
        ' empty and no export runs.
        On Error Resume Next
        Dim Plik As Object
        Dim Wybor_pliku As SaveFileDialog

        ' Cleared first so that a cancelled dialog also leaves it empty and blocks the export.
        Scieszka_do_XLS = ""
        Wybor_pliku = New SaveFileDialog
        Wybor_pliku.Filter = "Excel (*.xls)|*.xls"
        Wybor_pliku.FilterIndex = 1
        Wybor_pliku.FileName = Raport_nazwisko.Text & " " & Raport_rok.Text & "-" & Raport_miesiac.Text & " " & Raport_karta.Text
        Wybor_pliku.RestoreDirectory = True

        If Wybor_pliku.ShowDialog = DialogResult.OK Then
            ' OpenFile creates or truncates the chosen file and it is closed at once, only to
            ' prove it is writable.
            Plik = Wybor_pliku.OpenFile
            If Not Plik Is Nothing Then
                Scieszka_do_XLS = Wybor_pliku.FileName
                Plik.Close()
            End If
        End If
        Plik = Nothing
        Me.Refresh()

        If Len(Scieszka_do_XLS) > 0 Then Eksport_danych_XLS()
    End Sub
End Class
