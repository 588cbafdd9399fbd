' Loads the registrars from the gate table and the cards from the karty table into two grids,
' fills the year and month pickers for the monthly report, and reads the event memory of each E3
' registrar. For each registrar the read button sets Ktora, AdresBR and PortBR from its grid row
' and then runs a line test. Only after that test does it read the event memory, and it clears the
' memory only when that read left Blad_Odczytu_Danych at "nie". The Od fields and
' Blad_Odczytu_Danych carry results between these steps.
Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Zdarzenia
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Nominalny As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Suma_godzin As System.Windows.Forms.TextBox
    Friend WithEvents Tabela_Rejestracje As System.Windows.Forms.DataGridView
    Friend WithEvents ramka_odczyty As System.Windows.Forms.GroupBox
    Friend WithEvents Jaka_data As System.Windows.Forms.TextBox
    Friend WithEvents Klawisz_raport_dnia As System.Windows.Forms.Button
    Friend WithEvents Klawisz_zamknij_rejestracje As System.Windows.Forms.Button
    Friend WithEvents demo_Telraro As System.Windows.Forms.Button
    Friend WithEvents czas_rejestracji As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rodzaj_rejestracji As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Klawisz_export_XLS As System.Windows.Forms.Button

    Dim S1%
    Dim S2%
    Dim S3%
    Dim S4%
    Dim S5%
    Dim S6%
    Dim S7%
    Dim S8%
    Dim S9%
    Dim S10%
    Dim S11%
    Dim S12%
    Dim S13%
    Dim S14%
    Dim S15%
    Dim S16%
    ''' <summary>
    ''' After the line test, Od1A is compared with "EB" to decide whether the memory read goes
    ''' ahead.
    ''' </summary>
    Dim Od1A$
    Dim Od2A$
    Dim Od3A$
    Dim Od4A$
    Dim Od5A$
    Dim Od6A$
    Dim Od7A$
    Dim Od8A$
    Dim Od9A$
    Dim Od10A$
    Dim Od11A$
    Dim Od12A$
    Dim Od13A$
    Dim Od14A$
    Dim Od15A$
    Dim Od16A$
    Dim Od17A$
    Dim Od18A$
    Dim Od19A$
    Dim Od20A$
    Dim Od21A$
    Dim Od22A$
    Dim Od23A$
    Dim Od24A$
    Dim Od25A$
    ''' <summary>
    ''' Od12, Od13 and Od14 are combined as a high-to-low three-byte number to size the event
    ''' memory.
    ''' </summary>
    Dim Od1%
    Dim Od2%
    Dim Od3%
    Dim Od4%
    Dim Od5%
    Dim Od6%
    Dim Od7%
    Dim Od8%
    Dim Od9%
    Dim Od10%
    Dim Od11%
    Dim Od12%
    Dim Od13%
    Dim Od14%
    Dim Od15%
    Dim Od16%
    Dim Od17%
    Dim Od18%
    Dim Od19%
    Dim Od20%
    Dim Od21%
    Dim Od22%
    Dim Od23%
    Dim Od24%
    Dim Od25%
    Dim Przyszlo_LAN$
    ''' <summary>
    ''' Holds 1007 until the read loop overwrites it with the Port column of each E3 row.
    ''' </summary>
    Dim PortBR% = 1007
    Dim TypBR$
    ''' <summary>
    ''' Holds 999 until the read loop sets it to the Num of the registrar being polled.
    ''' </summary>
    Dim Ktora% = 999
    Dim Adres_HHI As Short
    Dim Adres_HI As Short
    Dim Adres_LO As Short
    Dim CRC_H As Short
    Dim CRC_L As Short
    Dim CzasStart%
    Dim Blad_Odczytu_Danych$ = "" ' taka informacja powstanie przy wyczerpaniu cz. oczekiwania w trakcie odczytu
    Dim Wcisniety_Koniec$ = "" ' taka informacja powstanie, gdy uzytkownik zakonczy generowanie PDf bez kompletu
    Dim LiczbaCCITTdoPoliczenia$ = ""
    Dim Scieszka_do_XLS$ = ""
    Dim Scieszka_do_zapisu_pliku_PDF$ = ""
    ''' <summary>
    ''' Screen size is taken once, when the form object is created, and is used to place Ekran and
    ''' ramka_TEST.
    ''' </summary>
    Dim intX% = Screen.PrimaryScreen.Bounds.Width
    Dim intY% = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Blocks the calling thread; called from a handler, that is the UI thread.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose sits in Finally so it still runs if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub Zdarzenia_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A failing step, such as opening the database, is skipped and loading goes on, so the
        ' grids may stay partly or wholly empty.
        On Error Resume Next
        Me.Location = New System.Drawing.Point(0, 0)
        ' Ekran is centred around x = intX/2 - 430; on a 1920-pixel-wide screen it starts at x =
        ' 530.
        Ekran.Location = New System.Drawing.Point(CInt(intX / 2 - 430), 0)
        If Jaki_Rodzaj_programu = "DEMO" Then
            ramka_TEST.Location = New System.Drawing.Point(CInt(intX / 2 + 450), 0)
            ramka_TEST.Visible = True
            Me.Refresh()
        End If
        ' A resolver is set only when none is registered yet, so one already in place is kept.
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New Czcionka_PDF

        ' Plik miesiąca nazywa się rokiem i dwucyfrowym miesiącem, np. 202612.txt.
        Raport_rok.Items.Clear()
        ' Years run from 2018 through the current year, so a new year appears without any change
        ' here.
        For Rok As Integer = 2018 To Date.Now.Year
            Raport_rok.Items.Add(CStr(Rok))
        Next
        Raport_miesiac.Items.Clear()
        For Miesiac As Integer = 1 To 12
            ' Adding 100 gives two digits: month 7 becomes "107", and Mid from position 2 yields
            ' "07", which matches the month part of the file name.
            Raport_miesiac.Items.Add(Mid(CStr(Miesiac + 100), 2, 2))
        Next
        Raport_rok.Text = CStr(Date.Now.Year)
        Raport_miesiac.Text = Mid(CStr(Date.Now.Month + 100), 2, 2)

        ' Both grids are cleared first, so loading again does not duplicate rows.
        Tabela_Rejestratory.Rows.Clear()
        Tabela_Karty.Rows.Clear()
        Dim Polaczenie As New ADODB.Connection
        Polaczenie.Open(string_bazy)
        Dim Rejestratory As New ADODB.Recordset
        Rejestratory.ActiveConnection = Polaczenie
        Rejestratory.Open("SELECT * FROM gate ORDER BY Lp", Polaczenie, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' State 1 means the recordset is open; if Open failed, the loop is skipped instead of
        ' calling EOF on a closed recordset.
        Do Until Rejestratory.State <> 1 OrElse Rejestratory.EOF
            ' Typ jest tekstem także w linii jeszcze nie sprawdzonej, bo od niego zależy odpytywanie.
            Tabela_Rejestratory.Rows.Add(Rejestratory.Fields("Num").Value, Rejestratory.Fields("Nazwa").Value, "", "", "", "", "", _
                                         "" & Rejestratory.Fields("Typ").Value, Rejestratory.Fields("Adres").Value, Rejestratory.Fields("Port").Value)
            ' Each row holds Num, Nazwa, five empty status cells, Typ, Adres and Port, in that
            ' order.
            Rejestratory.MoveNext()
        Loop
        Rejestratory.Close()
        Dim Osoby As New ADODB.Recordset
        Osoby.ActiveConnection = Polaczenie
        Osoby.Open("SELECT * FROM karty ORDER BY Lp", Polaczenie, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until Osoby.State <> 1 OrElse Osoby.EOF
            ' Lp is written into both the first and the last column.
            Tabela_Karty.Rows.Add(Osoby.Fields("Lp").Value, Osoby.Fields("NazwiskoImie").Value, Osoby.Fields("NumKarty").Value, Osoby.Fields("Lp").Value)
            Osoby.MoveNext()
        Loop
        Osoby.Close()
        Polaczenie.Close()
    End Sub

    Private Sub Tabela_Karty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabela_Karty.Click
        On Error Resume Next
        ' Żółte zaznaczenie znaczy, że osoba do raportu jest wskazana.
        Tabela_Karty.RowsDefaultCellStyle.SelectionBackColor = Color.Yellow
        Tabela_Karty.RowsDefaultCellStyle.SelectionForeColor = Color.Black
        ' If there is no current row, the error is skipped and the report boxes keep their earlier
        ' values.
        Raport_karta.Text = Tabela_Karty.CurrentRow.Cells("NumKarty").Value
        Raport_nazwisko.Text = Tabela_Karty.CurrentRow.Cells("Nazwisko").Value
    End Sub

    Private Sub Tabela_Raport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tabela_Raport.Click
        On Error Resume Next
        ' Yellow selection shows that this day is chosen for the day report.
        Tabela_Raport.RowsDefaultCellStyle.SelectionBackColor = Color.Yellow
        Tabela_Raport.RowsDefaultCellStyle.SelectionForeColor = Color.Black
        ' Data dnia jako dd.mm.rrrr, do raportu dnia.
        Jaka_data.Text = Tabela_Raport.CurrentRow.Cells("Dt").Value
    End Sub

    Private Sub Klawisz_Czytaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Klawisz_Czytaj.Click
        On Error Resume Next
        ' Każdy rejestrator E3: test podaje liczbę zdarzeń, pamięć zdarzeń trafia do plików
        ' miesięcy, a kasowana jest tylko po odczycie bez błędu.
        For a As Integer = 0 To Tabela_Rejestratory.Rows.Count - 1
            ' Only rows whose Typ is exactly "E3" are polled; all other types are left untouched.
            If Tabela_Rejestratory.Rows(a).Cells("Typ").Value = "E3" Then
                ' Refresh forces a repaint, because the loop runs on the UI thread and the
                ' highlight would not show otherwise.
                Tabela_Rejestratory.Rows(a).DefaultCellStyle.BackColor = Color.Yellow
                Tabela_Rejestratory.Refresh()
                ' These three fields must be set before the test, because the RCP_X routines are
                ' called without arguments.
                Ktora = Tabela_Rejestratory.Rows(a).Cells("Num").Value
                AdresBR = Tabela_Rejestratory.Rows(a).Cells("Adres").Value
                PortBR = Tabela_Rejestratory.Rows(a).Cells("Port").Value
                RCP_X_Test_linii()
                ' Reading happens only when the test answered "EB" and ended without a read error.
                If Od1A = "EB" And Blad_Odczytu_Danych = "nie" Then
                    ' The event count is the byte count divided by 16 with integer division:
                    ' Od12=0, Od13=1, Od14=0 gives 256 \ 16 = 16.
                    DoOdczytania.Text = CStr((Od12 * 256 * 256 + Od13 * 256 + Od14) \ 16)
                    Odczytanych.Text = "0"
                    RCP_X_Czytanie_linii_RAM()
                    ' After a failed read the memory is not cleared and Status shows ERR, so the
                    ' events remain for the next read.
                    If Blad_Odczytu_Danych = "nie" Then RCP_X_Kasowanie_Zdarzen_RAM() Else Tabela_Rejestratory.Rows(a).Cells("Status").Value = "ERR"
                End If
                ' The highlight is reset whatever the outcome, since errors are skipped and never
                ' leave the loop.
                Tabela_Rejestratory.Rows(a).DefaultCellStyle.BackColor = Color.White
                Tabela_Rejestratory.Refresh()
            End If
        Next
    End Sub

End Class
