' Closes the form, or prints a report after showing a portrait, two-copy print dialog that only
' allows printing the whole document; printing runs only if the user confirms.
Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form

    Private Sub Klawisz_Koniec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Koniec.Click
        ' Any error while refreshing or closing is ignored, so this button never raises one.
        On Error Resume Next
        Me.Refresh()
        Me.Close()
        Me.Refresh()
    End Sub

    Private Sub Klawisz_drukowanie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_drukowanie.Click
        PrintDialogZestawienie.PrinterSettings.DefaultPageSettings.Landscape = False
        PrintDialogZestawienie.AllowCurrentPage = False
        PrintDialogZestawienie.AllowPrintToFile = False
        PrintDialogZestawienie.AllowSelection = False
        PrintDialogZestawienie.AllowSomePages = False
        PrintDialogZestawienie.PrinterSettings.Copies = 2
        PrintDocumentZestawienie.DefaultPageSettings.Landscape = False
        Try
            ' Removing before adding keeps a single PrintPage handler, so repeated clicks don't
            ' draw each page several times.
            RemoveHandler PrintDocumentZestawienie.PrintPage, AddressOf Wydrukuj_tabele_raport
            AddHandler PrintDocumentZestawienie.PrintPage, AddressOf Wydrukuj_tabele_raport

            If PrintDialogZestawienie.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The user's dialog choices, including the copy count, reach the document only
                ' through this assignment.
                PrintDocumentZestawienie.PrinterSettings = PrintDialogZestawienie.PrinterSettings
                PrintDocumentZestawienie.Print()
            Else
                Exit Sub
            End If
        Catch
            MsgBox("Błąd drukowania", MsgBoxStyle.Critical, "Zalvanix")
        End Try
    End Sub

End Class
