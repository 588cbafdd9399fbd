<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Start
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer_otwieranie_formy = New System.Windows.Forms.Timer(Me.components)
        Me.Klawisz_Konfiguracja = New System.Windows.Forms.Button()
        Me.Klawisz_Koniec = New System.Windows.Forms.Button()
        Me.Klawisz_Zdarzenia = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Ekran = New System.Windows.Forms.GroupBox()
        Me.Klawisz_Karty = New System.Windows.Forms.Button()
        Me.napis_Culture = New System.Windows.Forms.Label()
        Me.NapisWersja = New System.Windows.Forms.Label()
        Me.NapisRodzaj = New System.Windows.Forms.Label()
        Me.NiebieskaPlansza = New System.Windows.Forms.Label()
        Me.ramka_TEST = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Klawisz_Wpisz_DEMO = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Karta8 = New System.Windows.Forms.TextBox()
        Me.Karta7 = New System.Windows.Forms.TextBox()
        Me.Karta6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Karta5 = New System.Windows.Forms.TextBox()
        Me.Karta4 = New System.Windows.Forms.TextBox()
        Me.Karta3 = New System.Windows.Forms.TextBox()
        Me.Karta2 = New System.Windows.Forms.TextBox()
        Me.Karta1 = New System.Windows.Forms.TextBox()
        Me.Ekran.SuspendLayout()
        Me.ramka_TEST.SuspendLayout()
        Me.SuspendLayout()
        '
        'Klawisz_Konfiguracja
        '
        Me.Klawisz_Konfiguracja.Location = New System.Drawing.Point(442, 15)
        Me.Klawisz_Konfiguracja.Name = "Klawisz_Konfiguracja"
        Me.Klawisz_Konfiguracja.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Konfiguracja.TabIndex = 3
        Me.Klawisz_Konfiguracja.Text = "Konfiguracja"
        Me.Klawisz_Konfiguracja.UseVisualStyleBackColor = True
        '
        'Klawisz_Koniec
        '
        Me.Klawisz_Koniec.Location = New System.Drawing.Point(652, 15)
        Me.Klawisz_Koniec.Name = "Klawisz_Koniec"
        Me.Klawisz_Koniec.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Koniec.TabIndex = 1
        Me.Klawisz_Koniec.Text = "Koniec"
        Me.Klawisz_Koniec.UseVisualStyleBackColor = True
        '
        'Klawisz_Zdarzenia
        '
        Me.Klawisz_Zdarzenia.Location = New System.Drawing.Point(226, 15)
        Me.Klawisz_Zdarzenia.Name = "Klawisz_Zdarzenia"
        Me.Klawisz_Zdarzenia.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Zdarzenia.TabIndex = 4
        Me.Klawisz_Zdarzenia.Text = "Zdarzenia"
        Me.Klawisz_Zdarzenia.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Ekran
        '
        Me.Ekran.Controls.Add(Me.Klawisz_Karty)
        Me.Ekran.Controls.Add(Me.napis_Culture)
        Me.Ekran.Controls.Add(Me.NapisWersja)
        Me.Ekran.Controls.Add(Me.NapisRodzaj)
        Me.Ekran.Controls.Add(Me.NiebieskaPlansza)
        Me.Ekran.Controls.Add(Me.Klawisz_Zdarzenia)
        Me.Ekran.Controls.Add(Me.Klawisz_Konfiguracja)
        Me.Ekran.Controls.Add(Me.Klawisz_Koniec)
        Me.Ekran.Location = New System.Drawing.Point(12, 11)
        Me.Ekran.Name = "Ekran"
        Me.Ekran.Size = New System.Drawing.Size(860, 640)
        Me.Ekran.TabIndex = 180
        Me.Ekran.TabStop = False
        '
        'Klawisz_Karty
        '
        Me.Klawisz_Karty.Location = New System.Drawing.Point(8, 15)
        Me.Klawisz_Karty.Name = "Klawisz_Karty"
        Me.Klawisz_Karty.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Karty.TabIndex = 5
        Me.Klawisz_Karty.Text = "Karty"
        Me.Klawisz_Karty.UseVisualStyleBackColor = True
        '
        'napis_Culture
        '
        Me.napis_Culture.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.napis_Culture.Cursor = System.Windows.Forms.Cursors.Default
        Me.napis_Culture.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.napis_Culture.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.napis_Culture.Location = New System.Drawing.Point(788, 589)
        Me.napis_Culture.Name = "napis_Culture"
        Me.napis_Culture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.napis_Culture.Size = New System.Drawing.Size(56, 25)
        Me.napis_Culture.TabIndex = 217
        Me.napis_Culture.Text = "pl-PL"
        Me.napis_Culture.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NapisWersja
        '
        Me.NapisWersja.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.NapisWersja.Cursor = System.Windows.Forms.Cursors.Default
        Me.NapisWersja.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.NapisWersja.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NapisWersja.Location = New System.Drawing.Point(582, 592)
        Me.NapisWersja.Name = "NapisWersja"
        Me.NapisWersja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NapisWersja.Size = New System.Drawing.Size(190, 25)
        Me.NapisWersja.TabIndex = 181
        Me.NapisWersja.Text = "wersja:"
        '
        'NapisRodzaj
        '
        Me.NapisRodzaj.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.NapisRodzaj.Cursor = System.Windows.Forms.Cursors.Default
        Me.NapisRodzaj.Font = New System.Drawing.Font("Verdana", 36.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.NapisRodzaj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NapisRodzaj.Location = New System.Drawing.Point(575, 470)
        Me.NapisRodzaj.Name = "NapisRodzaj"
        Me.NapisRodzaj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NapisRodzaj.Size = New System.Drawing.Size(235, 90)
        Me.NapisRodzaj.TabIndex = 180
        Me.NapisRodzaj.Text = "RCP_X"
        '
        'NiebieskaPlansza
        '
        Me.NiebieskaPlansza.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.NiebieskaPlansza.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NiebieskaPlansza.Cursor = System.Windows.Forms.Cursors.Default
        Me.NiebieskaPlansza.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.NiebieskaPlansza.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NiebieskaPlansza.Location = New System.Drawing.Point(6, 75)
        Me.NiebieskaPlansza.Name = "NiebieskaPlansza"
        Me.NiebieskaPlansza.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NiebieskaPlansza.Size = New System.Drawing.Size(848, 556)
        Me.NiebieskaPlansza.TabIndex = 1
        '
        'ramka_TEST
        '
        Me.ramka_TEST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ramka_TEST.Controls.Add(Me.Label1)
        Me.ramka_TEST.Controls.Add(Me.TextBox1)
        Me.ramka_TEST.Controls.Add(Me.Klawisz_Wpisz_DEMO)
        Me.ramka_TEST.Controls.Add(Me.Label9)
        Me.ramka_TEST.Controls.Add(Me.Label10)
        Me.ramka_TEST.Controls.Add(Me.Label5)
        Me.ramka_TEST.Controls.Add(Me.Label6)
        Me.ramka_TEST.Controls.Add(Me.Karta8)
        Me.ramka_TEST.Controls.Add(Me.Karta7)
        Me.ramka_TEST.Controls.Add(Me.Karta6)
        Me.ramka_TEST.Controls.Add(Me.Label7)
        Me.ramka_TEST.Controls.Add(Me.Label11)
        Me.ramka_TEST.Controls.Add(Me.Label12)
        Me.ramka_TEST.Controls.Add(Me.Label13)
        Me.ramka_TEST.Controls.Add(Me.Karta5)
        Me.ramka_TEST.Controls.Add(Me.Karta4)
        Me.ramka_TEST.Controls.Add(Me.Karta3)
        Me.ramka_TEST.Controls.Add(Me.Karta2)
        Me.ramka_TEST.Controls.Add(Me.Karta1)
        Me.ramka_TEST.Location = New System.Drawing.Point(897, 114)
        Me.ramka_TEST.Name = "ramka_TEST"
        Me.ramka_TEST.Size = New System.Drawing.Size(232, 457)
        Me.ramka_TEST.TabIndex = 221
        Me.ramka_TEST.TabStop = False
        Me.ramka_TEST.Text = "TEST"
        Me.ramka_TEST.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Kos Jerzy"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(118, 186)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 21
        Me.TextBox1.Text = "009C4CDD"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Klawisz_Wpisz_DEMO
        '
        Me.Klawisz_Wpisz_DEMO.Location = New System.Drawing.Point(43, 297)
        Me.Klawisz_Wpisz_DEMO.Name = "Klawisz_Wpisz_DEMO"
        Me.Klawisz_Wpisz_DEMO.Size = New System.Drawing.Size(175, 40)
        Me.Klawisz_Wpisz_DEMO.TabIndex = 20
        Me.Klawisz_Wpisz_DEMO.Text = "Wpisz karty DEMO"
        Me.Klawisz_Wpisz_DEMO.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 209)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Przepustka"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 167)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Wilk Tomasz"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Sowa Barbara"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Zając Piotr"
        '
        'Karta8
        '
        Me.Karta8.Location = New System.Drawing.Point(118, 207)
        Me.Karta8.Name = "Karta8"
        Me.Karta8.Size = New System.Drawing.Size(100, 20)
        Me.Karta8.TabIndex = 11
        Me.Karta8.Text = "009BE85D"
        Me.Karta8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Karta7
        '
        Me.Karta7.Location = New System.Drawing.Point(118, 165)
        Me.Karta7.Name = "Karta7"
        Me.Karta7.Size = New System.Drawing.Size(100, 20)
        Me.Karta7.TabIndex = 10
        Me.Karta7.Text = "009BF0B1"
        Me.Karta7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Karta6
        '
        Me.Karta6.Location = New System.Drawing.Point(118, 144)
        Me.Karta6.Name = "Karta6"
        Me.Karta6.Size = New System.Drawing.Size(100, 20)
        Me.Karta6.TabIndex = 9
        Me.Karta6.Text = "009C34AF"
        Me.Karta6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Kruk Monika"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Dąbek Ewa"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 63)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Wrona Agata"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(105, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Lis Magdalena "
        '
        'Karta5
        '
        Me.Karta5.Location = New System.Drawing.Point(118, 123)
        Me.Karta5.Name = "Karta5"
        Me.Karta5.Size = New System.Drawing.Size(100, 20)
        Me.Karta5.TabIndex = 4
        Me.Karta5.Text = "009C3248"
        Me.Karta5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Karta4
        '
        Me.Karta4.Location = New System.Drawing.Point(118, 102)
        Me.Karta4.Name = "Karta4"
        Me.Karta4.Size = New System.Drawing.Size(100, 20)
        Me.Karta4.TabIndex = 3
        Me.Karta4.Text = "009BFDC6"
        Me.Karta4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Karta3
        '
        Me.Karta3.Location = New System.Drawing.Point(118, 81)
        Me.Karta3.Name = "Karta3"
        Me.Karta3.Size = New System.Drawing.Size(100, 20)
        Me.Karta3.TabIndex = 2
        Me.Karta3.Text = "009BF6E0"
        Me.Karta3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Karta2
        '
        Me.Karta2.Location = New System.Drawing.Point(118, 60)
        Me.Karta2.Name = "Karta2"
        Me.Karta2.Size = New System.Drawing.Size(100, 20)
        Me.Karta2.TabIndex = 1
        Me.Karta2.Text = "009C6116"
        Me.Karta2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Karta1
        '
        Me.Karta1.Location = New System.Drawing.Point(118, 39)
        Me.Karta1.Name = "Karta1"
        Me.Karta1.Size = New System.Drawing.Size(100, 20)
        Me.Karta1.TabIndex = 0
        Me.Karta1.Text = "009C697D"
        Me.Karta1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1550, 982)
        Me.Controls.Add(Me.ramka_TEST)
        Me.Controls.Add(Me.Ekran)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Start"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Ekran.ResumeLayout(False)
        Me.ramka_TEST.ResumeLayout(False)
        Me.ramka_TEST.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer_otwieranie_formy As System.Windows.Forms.Timer
    Friend WithEvents Klawisz_Konfiguracja As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Koniec As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Zdarzenia As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Ekran As System.Windows.Forms.GroupBox
    Public WithEvents NapisWersja As System.Windows.Forms.Label
    Public WithEvents NapisRodzaj As System.Windows.Forms.Label
    Public WithEvents NiebieskaPlansza As System.Windows.Forms.Label
    Public WithEvents napis_Culture As System.Windows.Forms.Label
    Friend WithEvents ramka_TEST As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Klawisz_Wpisz_DEMO As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Karta8 As System.Windows.Forms.TextBox
    Friend WithEvents Karta7 As System.Windows.Forms.TextBox
    Friend WithEvents Karta6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Karta5 As System.Windows.Forms.TextBox
    Friend WithEvents Karta4 As System.Windows.Forms.TextBox
    Friend WithEvents Karta3 As System.Windows.Forms.TextBox
    Friend WithEvents Karta2 As System.Windows.Forms.TextBox
    Friend WithEvents Karta1 As System.Windows.Forms.TextBox
    Friend WithEvents Klawisz_Karty As System.Windows.Forms.Button

End Class
