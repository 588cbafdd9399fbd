' Declares the controls and form-wide state of a Windows Forms configuration window. The window
' has two serial ports, a timer, a grid of controllers, address and port inputs, DS2430 option
' boxes and a set of test text boxes. Numbered groups of Integer and String fields hold values
' shared by the form's methods, next to a CRC pair, buffers for commands and replies, and a
' kernel32 Sleep import. The constructor runs InitializeComponent before any of these controls can
' be used, and Dispose releases the designer's component container. The String and Convert imports
' let their shared members be called without qualification.
Imports System
Imports System.Net.Sockets
Imports System.String
Imports System.Convert
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form dispose its window handle and child controls even if
        ' disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' during finalization. It can be Nothing when the designer added no components, hence
            ' the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in the class attach to this port's events through Handles clauses.
    ''' The same holds for every control declared below.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer_kasowanie_kart As System.Windows.Forms.Timer
    Friend WithEvents Klawisz_Ustaw_czas As System.Windows.Forms.Button
    Friend WithEvents Klawisz_usun_linie As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Dodaj_linie As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Koniec As System.Windows.Forms.Button
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FrameTR As System.Windows.Forms.GroupBox
    Friend WithEvents txt_Adres_IP As System.Windows.Forms.TextBox
    Friend WithEvents txt_Port As System.Windows.Forms.ComboBox
    Friend WithEvents napis_Port As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Pusty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Godzina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Urzadzenie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Linia As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The DataGridViewTextBoxColumn fields above are the columns of this grid and of any other
    ''' grid the designer builds. Renaming one breaks any code that indexes cells by column name.
    ''' </summary>
    Friend WithEvents Tabela_Kontrolery As System.Windows.Forms.DataGridView
    Friend WithEvents FrmParametry As System.Windows.Forms.GroupBox
    Friend WithEvents Klawisz_Anuluj As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Zapisz As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_Nazwa_urzadzenia As System.Windows.Forms.TextBox
    Friend WithEvents Informacja As System.Windows.Forms.GroupBox
    Friend WithEvents boxInformacja As System.Windows.Forms.TextBox
    Friend WithEvents Tasma As System.Windows.Forms.ProgressBar
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Friend WithEvents Frame2430 As System.Windows.Forms.GroupBox
    Friend WithEvents DS2430_autoryz As System.Windows.Forms.CheckBox
    Friend WithEvents ramka_Par2_2430 As System.Windows.Forms.GroupBox
    Friend WithEvents DS2430_przekazniki As System.Windows.Forms.CheckBox
    Friend WithEvents DS2430_czas_przek As System.Windows.Forms.ComboBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents DS2430_kasowanie_kart As System.Windows.Forms.Button
    Friend WithEvents DS2430_kasowanie_zdarzen As System.Windows.Forms.Button
    Friend WithEvents Ekran As System.Windows.Forms.GroupBox
    Friend WithEvents ramka_TEST As System.Windows.Forms.GroupBox
    Friend WithEvents test_Port1 As System.Windows.Forms.TextBox
    Friend WithEvents test_Nazwa1 As System.Windows.Forms.TextBox
    Friend WithEvents test_IP1 As System.Windows.Forms.TextBox
    Friend WithEvents Klawisz_Wpisz_rejestratory As System.Windows.Forms.Button
    Friend WithEvents test_Port3 As System.Windows.Forms.TextBox
    Friend WithEvents test_Nazwa3 As System.Windows.Forms.TextBox
    Friend WithEvents test_IP3 As System.Windows.Forms.TextBox
    Friend WithEvents test_Port2 As System.Windows.Forms.TextBox
    Friend WithEvents test_Nazwa2 As System.Windows.Forms.TextBox
    Friend WithEvents test_IP2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' S1 to S16 are Integers and start at 0 until some method assigns them.
    ''' </summary>
    Dim S1 As Integer
    Dim S2 As Integer
    Dim S3 As Integer
    Dim S4 As Integer
    Dim S5 As Integer
    Dim S6 As Integer
    Dim S7 As Integer
    Dim S8 As Integer
    Dim S9 As Integer
    Dim S10 As Integer
    Dim S11 As Integer
    Dim S12 As Integer
    Dim S13 As Integer
    Dim S14 As Integer
    Dim S15 As Integer
    Dim S16 As Integer

    ''' <summary>
    ''' These 25 String fields stay Nothing until assigned. The &amp; operator treats Nothing as
    ''' empty text, but calling a String instance method on an unassigned field throws
    ''' NullReferenceException.
    ''' </summary>
    Dim Od1A As String
    Dim Od2A As String
    Dim Od3A As String
    Dim Od4A As String
    Dim Od5A As String
    Dim Od6A As String
    Dim Od7A As String
    Dim Od8A As String
    Dim Od9A As String
    Dim Od10A As String
    Dim Od11A As String
    Dim Od12A As String
    Dim Od13A As String
    Dim Od14A As String
    Dim Od15A As String
    Dim Od16A As String
    Dim Od17A As String
    Dim Od18A As String
    Dim Od19A As String
    Dim Od20A As String
    Dim Od21A As String
    Dim Od22A As String
    Dim Od23A As String
    Dim Od24A As String
    Dim Od25A As String

    ''' <summary>
    ''' These Integer fields start at 0, so reading one before assignment gives 0 rather than an
    ''' error.
    ''' </summary>
    Dim Od1 As Integer
    Dim Od2 As Integer
    Dim Od3 As Integer
    Dim Od4 As Integer
    Dim Od5 As Integer
    Dim Od6 As Integer
    Dim Od7 As Integer
    Dim Od8 As Integer
    Dim Od9 As Integer
    Dim Od10 As Integer
    Dim Od11 As Integer
    Dim Od12 As Integer
    Dim Od13 As Integer
    Dim Od14 As Integer
    Dim Od15 As Integer
    Dim Od16 As Integer
    Dim Od17 As Integer
    Dim Od18 As Integer
    Dim Od19 As Integer
    Dim Od20 As Integer
    Dim Od21 As Integer
    Dim Od22 As Integer
    Dim Od23 As Integer
    Dim Od24 As Integer
    Dim Od25 As Integer

    ''' <summary>
    ''' Par1 to Par20 start as Nothing, like the other String groups.
    ''' </summary>
    Dim Par1 As String
    Dim Par2 As String
    Dim Par3 As String
    Dim Par4 As String
    Dim Par5 As String
    Dim Par6 As String
    Dim Par7 As String
    Dim Par8 As String
    Dim Par9 As String
    Dim Par10 As String
    Dim Par11 As String
    Dim Par12 As String
    Dim Par13 As String
    Dim Par14 As String
    Dim Par15 As String
    Dim Par16 As String
    Dim Par17 As String
    Dim Par18 As String
    Dim Par19 As String
    Dim Par20 As String

    Dim AdresBR As String
    ''' <summary>
    ''' PortBR is the only field in this group with a starting value, 1007. The other four start as
    ''' Nothing.
    ''' </summary>
    Dim PortBR As Integer = 1007
    Dim NazwaBR As String
    Dim StatusBR As String
    Dim TypBR As String

    ''' <summary>
    ''' Ktora starts at 999 instead of the Integer default of 0, so code that reads it before any
    ''' assignment sees 999.
    ''' </summary>
    Dim Ktora As Integer = 999

    ''' <summary>
    ''' Short is a signed 16-bit type with a range of -32768 to 32767. Assigning a larger Integer to
    ''' these fields raises OverflowException.
    ''' </summary>
    Dim CRC_H As Short      ' Do liczeballgorytmu CCITT
    Dim CRC_L As Short      ' Do liczeballgorytmu CCITT

    Dim CzasStart As Integer

    Dim Polecenie As String
    Dim Przyszlo_LAN As String
    ''' <summary>
    ''' Blad_Odczytu_Danych is a text flag that starts as "nie". Comparisons against it are case-
    ''' and spelling-sensitive string tests.
    ''' </summary>
    Dim Blad_Odczytu_Danych As String = "nie"
    Dim LiczbaCCITTdoPoliczenia As String = ""

    ''' <summary>
    ''' Sleep blocks the calling thread for the given milliseconds. On the UI thread the form stops
    ''' repainting and handling input for that time, and Timer ticks are delayed as well.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents fields are Nothing until it
    ''' creates and lays out the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
