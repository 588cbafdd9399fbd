' Czytnik zastępczy (stubs/Rejestrator) uruchomiony na czas testu; odbicia kart idą na jego wejście.
Friend Class Czytnik
    Implements IDisposable

    Private ReadOnly Proces As Process

    Friend Sub New(ByVal Adres As String, Optional ByVal Czas As String = "")
        Dim Program As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Rejestrator.exe")
        Proces = Process.Start(New ProcessStartInfo("mono", Program & " " & Adres & " 1007 " & Czas) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        ' Waits for the reader's first output line, which it prints once its socket is bound, so
        ' no request is sent before it listens.
        Odpowiedz()
    End Sub

    ' Zwraca potwierdzenie czytnika, np. "zdarzenie 3".
    Friend Function Odbij(ByVal Linia As String) As String
        Proces.StandardInput.WriteLine(Linia)
        Proces.StandardInput.Flush()
        Return Odpowiedz()
    End Function

    Private Function Odpowiedz() As String
        Dim Linia As Threading.Tasks.Task(Of String) = Proces.StandardOutput.ReadLineAsync()
        ' Each awaited line gets 20 seconds; past that the test fails instead of hanging.
        Assert.True(Linia.Wait(20000), "czytnik nie odpowiada")
        Return Linia.Result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Killed, because the reader loops on its socket without end.
        Proces.Kill()
        Proces.WaitForExit()
    End Sub

End Class
