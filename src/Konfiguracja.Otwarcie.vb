' Prepares the configuration form when it loads: it pins the form to the screen's top-left corner,
' centres Ekran on the primary screen and shows the test frame only in DEMO mode. It then fills
' Tabela_Kontrolery from the gate table, one row per record, in Lp order.
Imports System.IO.Ports
Imports System.Threading
Imports System.Security.Permissions
Imports ADODB
Partial Public Class Konfiguracja
    Inherits System.Windows.Forms.Form

    Private Sub Konfiguracja_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim ekran_szerokosc, ekran_wysokosc As Integer

        Me.Location = New System.Drawing.Point(0, 0)
        ekran_szerokosc = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        ekran_wysokosc = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        ' On a screen 1920 pixels wide, Ekran starts at x = 960 - 430 = 530.
        Ekran.Location = New System.Drawing.Point(CInt(ekran_szerokosc / 2 - 430), 0)
        If Jaki_Rodzaj_programu = "DEMO" Then
            ' The test frame starts 450 pixels right of centre, for example at x = 1410 on a
            ' screen 1920 pixels wide.
            ramka_TEST.Location = New System.Drawing.Point(CInt(ekran_szerokosc / 2 + 450), 0)
            ramka_TEST.Visible = True

            Me.Refresh()
        End If


        Wpisz_nazwy_Kontrolerow()

    End Sub
    Private Sub Wpisz_nazwy_Kontrolerow()
        ' Any failing step, such as opening the database, is skipped, so the grid stays empty
        ' instead of raising an error.
        On Error Resume Next

        ' Clearing first keeps a repeated call from adding the same rows twice.
        Tabela_Kontrolery.Rows.Clear()

        Dim polecenie As String
        Dim myConn As ADODB.Connection
        Dim RS As ADODB.Recordset

        polecenie = "SELECT * FROM gate ORDER BY Lp"
        myConn = New ADODB.Connection

        myConn.Open(string_bazy)
        RS = New ADODB.Recordset
        With RS
            .ActiveConnection = myConn
            .Open(polecenie, myConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' A recordset that did not open has no EOF to read: the loop then ends at once.
            While .State = 1 AndAlso .EOF = False

                Tabela_Kontrolery.Rows.Add(.Fields("Num").Value, .Fields("Nazwa").Value)
                .MoveNext()
            End While
            .Close()
        End With
        myConn.Close()

    End Sub

End Class
