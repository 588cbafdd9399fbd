' Startup form that checks the program's files and database before the user can work, then opens
' the other forms from buttons. Load positions the window, shows the UI culture and a version
' label, and starts a timer. The first tick runs the startup checks: it looks for required files
' in the current directory, creates folders under C:\Zalvanix and probes the Jet database. If the
' probe fails, it offers to copy Wz.mdb in as a new database and then exits. Otherwise it creates
' the gate and karty tables where missing. Later database work reuses string_bazy, which only the
' tick assigns.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Globalization
Partial Public Class Start
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds only the text for the version label; Start_Load overwrites it several times and only
	''' the final assignment is shown.
	''' </summary>
	Dim WersjaProgramu As String
    ''' <summary>
    ''' Read once when the form instance is built, so the label shows the UI culture as it was at
    ''' that moment.
    ''' </summary>
    Dim uiCulture As CultureInfo = CultureInfo.CurrentUICulture

    ''' <summary>
    ''' Blocks the calling thread, here the UI thread, for the given number of milliseconds.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Private Sub Start_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Any failing step is skipped and loading carries on with the next line.
        On Error Resume Next

        napis_Culture.Text = uiCulture.ToString()

        Me.Location = New Point(0, 0)
        Dim screenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim screenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        ' Centres a control 860 pixels wide: on a 1920-pixel screen its left edge goes to 1920 / 2
        ' - 430 = 530; the Double from / is converted to Integer under Option Strict Off.
        Ekran.Location = New Point(screenWidth / 2 - 430, 0)

        Jaki_Rodzaj_programu = "MDB"

        If Jaki_Rodzaj_programu = "DEMO" Then
            ramka_TEST.Location = New Point(screenWidth / 2 + 450, 0)
            ramka_TEST.Visible = True
            Me.Refresh()
        End If

        WersjaProgramu = "20180818"
        WersjaProgramu = "20180818.01"
        WersjaProgramu = "20201115"
        WersjaProgramu = "20220519"
        WersjaProgramu = "20220519.01"
        ' Of the assignments above, only the last one reaches this label.
        NapisWersja.Text = "wersja: " & WersjaProgramu


        ' Running the checks from the timer lets Load finish and the form appear before any
        ' message box or Sleep blocks it.
        Timer_otwieranie_formy.Enabled = True
    End Sub

    Private Sub Timer_otwieranie_formy_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_otwieranie_formy.Tick
        Dim BazaDanychDaneRcp As ADODB.Connection
        Dim DB_daneRcp_stan As Integer, DB_stan As Integer, DB_message As Integer
        Dim string_tworzenia_bazy As String
        Dim xTabela_Recordset As ADODB.Recordset
        Dim Message As Object
        Dim NowaTabela_string As String
        ' The probes below depend on this: a failed Open raises no exception, so the State read
        ' afterwards stays closed (0).
        On Error Resume Next
        ' sprawdzenie poprawności plików wymaganych przez program

        Timer_otwieranie_formy.Enabled = False

        ' Nazwa_serwera is a shared field that takes the machine name.
        Nazwa_serwera = My.Computer.Name

        ' End stops the whole process at once, so the program cannot start without both files in
        ' the current directory.
        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "\" & "Wz.mdb") = False Then
            Message = MsgBox("Brak pliku o nazwie Wz.mdb", MsgBoxStyle.Critical, "Zalvanix")
            End
        End If
        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "\" & "raport.xls") = False Then
            Message = MsgBox("Brak pliku o nazwie raport.xls", MsgBoxStyle.Critical, "Zalvanix")
            End
        End If

        'sprawdzenie i utworzenie odpowiedniej struktury katalogów w kaatalogu C:\
        If My.Computer.FileSystem.DirectoryExists("C:\Zalvanix") = False Then
            My.Computer.FileSystem.CreateDirectory("C:\Zalvanix")
        End If

        If My.Computer.FileSystem.DirectoryExists("C:\Zalvanix\Rcp_X") = False Then
            My.Computer.FileSystem.CreateDirectory("C:\Zalvanix\Rcp_X")
        End If


        ' Reset to 0 so that a failed Open leaves 0 here; a successful one gives the ADO open
        ' state, 1.
        DB_daneRcp_stan = 0
        BazaDanychDaneRcp = New ADODB.Connection

        string_bazy = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Zalvanix\zalvanix_rcp.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        BazaDanychDaneRcp.Open(string_bazy)
        DB_daneRcp_stan = BazaDanychDaneRcp.State
        ' Only the state matters in this probe, so the connection is closed straight away.
        BazaDanychDaneRcp.Close()

        DB_stan = 0
        DB_message = 0

        ' Any failed open counts as a missing database, whether the file is absent or unreadable.
        ' The Wz.mdb copy then serves as the new database and the program exits for a restart; a
        ' database file that stands there but does not open is kept, and no new one is made.
        If DB_daneRcp_stan = 0 Then
            DB_message = MsgBox("Brak dostępu do bazy danych", MsgBoxStyle.Critical, "Zalvanix")
            DB_message = MsgBox("Czy chcesz otworzyć nową bazę?", MsgBoxStyle.YesNo, "Zalvanix")
            If DB_message = MsgBoxResult.Yes Then
                ' Clearing first makes Err.Number below reflect only the copy.
                Err.Clear()
                ' File.Copy without overwrite raises if the target already exists, so a present
                ' but unopenable file is left as it is.
                IO.File.Copy(My.Computer.FileSystem.CurrentDirectory & "\" & "Wz.mdb", "C:\Zalvanix\zalvanix_rcp.mdb")
            Else
                Me.Close()
                End
            End If
            If Err.Number <> 0 Then
                DB_message = MsgBox("Nie udało się utworzyć bazy: plik bazy już istnieje albo nie można go zapisać", MsgBoxStyle.Critical, "Zalvanix")
                Me.Close()
                End
            End If
            ' The new file is not used in this run; the next start probes it from scratch.
            DB_message = MsgBox("Baza została utworzona, proszę ponownie uruchomić program", MsgBoxStyle.Information, "Zalvanix")
            Me.Close()
            End
        End If
        Sleep(1000)

        BazaDanychDaneRcp = New ADODB.Connection
        ' This connection stays open for both table checks and is closed at the end of the
        ' handler.
        BazaDanychDaneRcp.Open(string_bazy)
        ' Reset so that a failed recordset open below reads as 0 rather than the earlier
        ' connection state.
        DB_daneRcp_stan = 0


        ' sprawdzonko czy we bazie DB jest tabela gate dla interfejsu
        xTabela_Recordset = New ADODB.Recordset
        xTabela_Recordset.ActiveConnection = BazaDanychDaneRcp
        ' A missing table makes this Open fail silently, leaving the recordset state at 0, which
        ' triggers the CREATE TABLE below.
        xTabela_Recordset.Open("gate", BazaDanychDaneRcp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        DB_daneRcp_stan = xTabela_Recordset.State
        xTabela_Recordset.Close()

        If DB_daneRcp_stan = 0 Then
            ' Lp is an auto-numbered column; every other column is nullable text of a fixed
            ' length.
            string_tworzenia_bazy = "CREATE TABLE gate (Lp int IDENTITY,Num NVarChar(3) NULL,Nazwa NVarChar(20) NULL,Status NVarChar(3) NULL,Typ NVarChar(5) NULL,Rodzaj NVarChar(5) NULL,Seria NVarChar(22) NULL,Par1 NVarChar(3) NULL,Par2 NVarChar(3) NULL,Par3 NVarChar(3) NULL,Par4 NVarChar(3) NULL,Par5 NVarChar(3) NULL,Par6 NVarChar(3) NULL,HI NVarChar(3) NULL,LO NVarChar(3) NULL,Ln0 NVarChar(20) NULL,Ln1 NVarChar(20) NULL,Ln2 NVarChar(20) NULL,Ln3 NVarChar(20) NULL,Ln4 NVarChar(20) NULL,Ln5 NVarChar(20) NULL,Ln6 NVarChar(20) NULL,Ln7 NVarChar(20) NULL,Transmisja NVarChar(20) NULL,Adres NVarChar(20) NULL,Port NVarChar(5) NULL)"
            BazaDanychDaneRcp.Execute(string_tworzenia_bazy)
        End If

        ' sprawdzonko czy we bazie DB jest tabela karty dla cardserver
        xTabela_Recordset = New ADODB.Recordset
        xTabela_Recordset.ActiveConnection = BazaDanychDaneRcp
        xTabela_Recordset.Open("karty", BazaDanychDaneRcp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        DB_daneRcp_stan = xTabela_Recordset.State
        xTabela_Recordset.Close()

        If DB_daneRcp_stan = 0 Then
            ' Same pattern for karty: a 60-character name column and two 14-character card columns
            ' beside the auto-numbered Lp.
            NowaTabela_string = "CREATE TABLE karty (Lp int IDENTITY,NazwiskoImie NVarChar(60) NULL,NumKarty NVarChar(14) NULL,PopKarta NVarChar(14) NULL)"
            BazaDanychDaneRcp.Execute(NowaTabela_string)
        End If

        BazaDanychDaneRcp.Close()

    End Sub

    ''' <summary>
    ''' The buttons below all show a form instance modally, wait until the user dismisses it, close
    ''' it and repaint Start.
    ''' </summary>
    Private Sub Klawisz_Karty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Karty.Click
        On Error Resume Next
        Karty.ShowDialog()
        Karty.Close()
        Me.Refresh()
    End Sub
    Private Sub Klawisz_Zdarzenia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Zdarzenia.Click
        On Error Resume Next
        Zdarzenia.ShowDialog()
        Zdarzenia.Close()
        Me.Refresh()
    End Sub

    Private Sub Klawisz_Konfiguracja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Konfiguracja.Click
        On Error Resume Next
        Konfiguracja.ShowDialog()
        Konfiguracja.Close()
        Me.Refresh()
    End Sub


    ''' <summary>
    ''' End ends the process once the form is closed.
    ''' </summary>
    Private Sub Klawisz_Koniec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Koniec.Click
        On Error Resume Next
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Adds eight rows to karty, with names fixed in code and card numbers from the Karta1 to
    ''' Karta8 text boxes; it needs string_bazy, so the startup tick must have run.
    ''' </summary>
    Private Sub Klawisz_Wpisz_DEMO_Click(sender As System.Object, e As System.EventArgs) Handles Klawisz_Wpisz_DEMO.Click

        Dim SQL_string As String
        Dim bazadanych As ADODB.Connection
        Dim DB_CardServer_recordset As ADODB.Recordset
        ' This statement resets Err, and later statements that succeed do not clear it, so
        ' Err.Number at the end is non-zero if any step failed.
        On Error Resume Next

        SQL_string = "SELECT * FROM karty ORDER BY Lp"
        bazadanych = New ADODB.Connection()
        bazadanych.Open(string_bazy)
        DB_CardServer_recordset = New ADODB.Recordset()
        DB_CardServer_recordset.ActiveConnection = bazadanych
        ' A static cursor with optimistic locking gives an updatable recordset, which AddNew
        ' needs.
        DB_CardServer_recordset.Open(SQL_string, bazadanych, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' Each AddNew and Update pair writes one row; the database fills in Lp.
        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Lis Magdalena"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta1.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Wrona Agata"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta2.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Dąbek Ewa"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta3.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Kruk Monika"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta4.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Zając Piotr"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta5.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Sowa Barbara"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta6.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Wilk Tomasz"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta7.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.AddNew()
        DB_CardServer_recordset.Fields("NazwiskoImie").Value = "Kos Jerzy"
        DB_CardServer_recordset.Fields("NumKarty").Value = Karta8.Text
        DB_CardServer_recordset.Update()

        DB_CardServer_recordset.Close()
        bazadanych.Close()
        ' A failed row does not stop the rows after it, so the error message can appear even when
        ' some cards were written.
        If Err.Number = 0 Then MsgBox("polecenie wykonane", MsgBoxStyle.Information, "Zalvanix") Else MsgBox("Nie udało się wpisać wszystkich kart", MsgBoxStyle.Critical, "Zalvanix")

    End Sub

End Class
