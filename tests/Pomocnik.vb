Imports System.Net
Imports System.Net.Sockets
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Wspólne przygotowanie testów: katalog roboczy programu i odpowiedzi na jego okna komunikatów.
Friend Module Pomocnik

    ''' <summary>
    ''' Holds the text of every message box in the order the timer closed them; NowyKatalog clears
    ''' it for each test.
    ''' </summary>
    Friend ReadOnly Komunikaty As New List(Of String)
    ''' <summary>
    ''' Answers for the coming message boxes, taken in first-in, first-out order.
    ''' </summary>
    Private ReadOnly Odpowiedzi As New Queue(Of DialogResult)
    Private ReadOnly Pliki As New Queue(Of String)
    ''' <summary>
    ''' Created on first use and never stopped, so one timer serves every test in the run.
    ''' </summary>
    Private Zegar As Timer

    ' Katalog roboczy jak folder programu: Wz.mdb, raport.xls i C:/Zalvanix/RCP_X.
    Friend Function NowyKatalog() As String
        ' A Guid in format N keeps each test's directory unique.
        Dim Katalog As String = Path.Combine(Path.GetTempPath(), "rcpx-" & Guid.NewGuid().ToString("N"))
        ' "C:/Zalvanix/RCP_X" is not rooted on Unix, so Path.Combine nests it inside the new
        ' directory. With the current directory set below, every relative C:/Zalvanix path in the
        ' tests lands there.
        Directory.CreateDirectory(Path.Combine(Katalog, "C:/Zalvanix/RCP_X"))
        For Each Plik As String In {"Wz.mdb", "raport.xls"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Plik), Path.Combine(Katalog, Plik))
        Next
        Environment.CurrentDirectory = Katalog
        Komunikaty.Clear()
        Odpowiedzi.Clear()
        Pliki.Clear()
        Return Katalog
    End Function

    ' Nowy katalog z bazą, na której okno Start wykonało swoje sprawdzenie przy otwarciu.
    Friend Function Uruchom() As Start
        NowyKatalog()
        ' The template Wz.mdb is copied to the path the program opens, so each test starts from
        ' the same database.
        File.Copy("Wz.mdb", "C:/Zalvanix/zalvanix_rcp.mdb")
        Dim Okno As New Start()
        Okno.Show()
        ' Start runs its check from a timer that then switches itself off, so the database is
        ' ready once that timer is disabled.
        Czekaj(Function() Not Okno.Timer_otwieranie_formy.Enabled)
        Return Okno
    End Function

    Friend Function Pokaz(Of T As {Form, New})() As T
        Dim Okno As New T()
        Okno.Show()
        ' Makes sure the message timer is running before the caller's next step opens a box.
        Odpowiadaj()
        Return Okno
    End Function

    ' Kolejne okna komunikatów dostają te odpowiedzi, a gdy ich zabraknie: OK.
    Friend Sub Odpowiadaj(ParamArray Kolejne As DialogResult())
        For Each Odpowiedz As DialogResult In Kolejne
            Odpowiedzi.Enqueue(Odpowiedz)
        Next
        If Zegar Is Nothing Then
            Zegar = New Timer With {.Interval = 50}
            AddHandler Zegar.Tick, AddressOf Zamknij_komunikat
            Zegar.Start()
        End If
    End Sub

    ' Następne okno zapisu pliku dostaje tę ścieżkę i Save, a pusta ścieżka: Cancel.
    Friend Sub Zapisuj(ByVal Plik As String)
        Pliki.Enqueue(Plik)
        Odpowiadaj()
    End Sub

    Private Function Kontrolki(ByVal Okno As Control) As IEnumerable(Of Control)
        ' Flattens depth-first: each control is followed by all of its descendants.
        Return Okno.Controls.Cast(Of Control)().SelectMany(Function(Kontrolka) {Kontrolka}.Concat(Kontrolki(Kontrolka)))
    End Function

    Private Sub Zamknij_komunikat(ByVal sender As Object, ByVal e As EventArgs)
        ' ToList takes a snapshot, because closing a box changes OpenForms during the loop.
        For Each Okno As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Okno.GetType().Name = "MessageBoxForm" AndAlso Okno.Visible Then
                ' The box's text is read by reflection from its private msgbox_text field.
                Komunikaty.Add(CStr(Okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Okno)))
                ' Setting DialogResult closes the modal box. A queued answer is used if there is
                ' one, otherwise OK.
                Okno.DialogResult = If(Odpowiedzi.Count > 0, Odpowiedzi.Dequeue(), DialogResult.OK)
            ElseIf Okno.GetType().Name = "DialogForm" AndAlso Okno.Visible Then
                ' Okno zapisu pliku dostaje ścieżkę i Save, okno drukowania OK.
                If Okno.Text = "Print" Then
                    Kontrolki(Okno).OfType(Of Button)().First(Function(Klawisz) Klawisz.Text = "OK").PerformClick()
                ElseIf Pliki.Count > 0 AndAlso Pliki.Peek() = "" Then
                    Pliki.Dequeue()
                    Kontrolki(Okno).OfType(Of Button)().First(Function(Klawisz) Klawisz.Text = "Cancel").PerformClick()
                ElseIf Pliki.Count > 0 Then
                    ' The file-name field is taken to be the first ComboBox with style DropDown.
                    ' If no path is queued, the save dialog is left open.
                    Kontrolki(Okno).First(Function(Pole) Pole.GetType() Is GetType(ComboBox) AndAlso CType(Pole, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = Pliki.Dequeue()
                    Kontrolki(Okno).OfType(Of Button)().First(Function(Klawisz) Klawisz.Text = "Save").PerformClick()
                End If
            End If
        Next
    End Sub

    ' Obsługuje zdarzenia okien, aż warunek się spełni (najwyżej przez podany czas).
    Friend Sub Czekaj(ByVal Warunek As Func(Of Boolean), Optional ByVal Sekundy As Integer = 20)
        Dim Koniec As DateTime = DateTime.Now.AddSeconds(Sekundy)
        ' Polls with DoEvents so that timers and painting run. On timeout it returns without
        ' failing, and the caller's assertion reports it.
        While Not Warunek() AndAlso DateTime.Now < Koniec
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Klik w wiersz tabeli, tak jak myszą: wiersz staje się bieżący i tabela dostaje Click.
    Friend Sub Kliknij(ByVal Tabela As DataGridView, ByVal Wiersz As Integer)
        Tabela.CurrentCell = Tabela.Rows(Wiersz).Cells(0)
        ' OnClick is protected, so it is invoked by reflection to raise Click the way a mouse
        ' click would.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tabela, {EventArgs.Empty})
    End Sub

    Friend Sub Wykonaj(ByVal Polecenie As String, ParamArray Wartosci As Object())
        Using Baza As New SqliteConnection("Data Source=C:/Zalvanix/zalvanix_rcp.mdb")
            Baza.Open()
            Using Komenda As New SqliteCommand(Polecenie, Baza)
                For Numer As Integer = 0 To Wartosci.Length - 1
                    ' Values bind to @0, @1 and so on by their position in Wartosci.
                    Komenda.Parameters.AddWithValue("@" & Numer, Wartosci(Numer))
                Next
                Komenda.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Friend Sub DodajLinie(ByVal Num As String, ByVal Nazwa As String, ByVal Adres As String)
        ' Every line gets port 1007, the same port that Gniazdo_czytnika binds.
        Wykonaj("INSERT INTO gate (Num, Nazwa, Adres, Port) VALUES (@0, @1, @2, '1007')", Num, Nazwa, Adres)
    End Sub

    ' Gniazdo testu na porcie czytnika pod adresem Adres: przyjmuje polecenia programu zamiast niego.
    Friend Function Gniazdo_czytnika(ByVal Adres As String) As UdpClient
        Dim Klient As New UdpClient()
        ' ReuseAddress has to be set before Bind to take effect.
        Klient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        Klient.Client.Bind(New IPEndPoint(IPAddress.Parse(Adres), 1007))
        Return Klient
    End Function

    Friend Function Zapytaj(ByVal Polecenie As String) As Object
        Using Baza As New SqliteConnection("Data Source=C:/Zalvanix/zalvanix_rcp.mdb")
            Baza.Open()
            Using Komenda As New SqliteCommand(Polecenie, Baza)
                ' ExecuteScalar returns the first column of the first row, so COUNT comes back as
                ' Long.
                Return Komenda.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
