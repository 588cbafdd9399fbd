Partial Class Konfiguracja
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Konfiguracja))
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer_kasowanie_kart = New System.Windows.Forms.Timer(Me.components)
        Me.Klawisz_Ustaw_czas = New System.Windows.Forms.Button
        Me.Klawisz_usun_linie = New System.Windows.Forms.Button
        Me.Klawisz_Dodaj_linie = New System.Windows.Forms.Button
        Me.Klawisz_Koniec = New System.Windows.Forms.Button
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Data = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FrameTR = New System.Windows.Forms.GroupBox
        Me.txt_Adres_IP = New System.Windows.Forms.TextBox
        Me.txt_Port = New System.Windows.Forms.ComboBox
        Me.napis_Port = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Pusty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Godzina = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Urzadzenie = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Linia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tabela_Kontrolery = New System.Windows.Forms.DataGridView
        Me.FrmParametry = New System.Windows.Forms.GroupBox
        Me.Klawisz_Anuluj = New System.Windows.Forms.Button
        Me.Klawisz_Zapisz = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_Nazwa_urzadzenia = New System.Windows.Forms.TextBox
        Me.Informacja = New System.Windows.Forms.GroupBox
        Me.boxInformacja = New System.Windows.Forms.TextBox
        Me.Tasma = New System.Windows.Forms.ProgressBar
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.Frame2430 = New System.Windows.Forms.GroupBox
        Me.DS2430_autoryz = New System.Windows.Forms.CheckBox
        Me.ramka_Par2_2430 = New System.Windows.Forms.GroupBox
        Me.DS2430_przekazniki = New System.Windows.Forms.CheckBox
        Me.DS2430_czas_przek = New System.Windows.Forms.ComboBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.DS2430_kasowanie_kart = New System.Windows.Forms.Button
        Me.DS2430_kasowanie_zdarzen = New System.Windows.Forms.Button
        Me.Ekran = New System.Windows.Forms.GroupBox
        Me.ramka_TEST = New System.Windows.Forms.GroupBox
        Me.test_Port3 = New System.Windows.Forms.TextBox
        Me.test_Nazwa3 = New System.Windows.Forms.TextBox
        Me.test_IP3 = New System.Windows.Forms.TextBox
        Me.test_Port2 = New System.Windows.Forms.TextBox
        Me.test_Nazwa2 = New System.Windows.Forms.TextBox
        Me.test_IP2 = New System.Windows.Forms.TextBox
        Me.test_Port1 = New System.Windows.Forms.TextBox
        Me.test_Nazwa1 = New System.Windows.Forms.TextBox
        Me.test_IP1 = New System.Windows.Forms.TextBox
        Me.Klawisz_Wpisz_rejestratory = New System.Windows.Forms.Button
        Me.FrameTR.SuspendLayout()
        CType(Me.Tabela_Kontrolery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrmParametry.SuspendLayout()
        Me.Informacja.SuspendLayout()
        Me.Frame2430.SuspendLayout()
        Me.ramka_Par2_2430.SuspendLayout()
        Me.Ekran.SuspendLayout()
        Me.ramka_TEST.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer_kasowanie_kart
        '
        Me.Timer_kasowanie_kart.Interval = 1000
        '
        'Klawisz_Ustaw_czas
        '
        Me.Klawisz_Ustaw_czas.Location = New System.Drawing.Point(260, 15)
        Me.Klawisz_Ustaw_czas.Name = "Klawisz_Ustaw_czas"
        Me.Klawisz_Ustaw_czas.Size = New System.Drawing.Size(120, 40)
        Me.Klawisz_Ustaw_czas.TabIndex = 224
        Me.Klawisz_Ustaw_czas.Text = "Ustaw czas"
        Me.Klawisz_Ustaw_czas.UseVisualStyleBackColor = True
        '
        'Klawisz_usun_linie
        '
        Me.Klawisz_usun_linie.Location = New System.Drawing.Point(134, 15)
        Me.Klawisz_usun_linie.Name = "Klawisz_usun_linie"
        Me.Klawisz_usun_linie.Size = New System.Drawing.Size(120, 40)
        Me.Klawisz_usun_linie.TabIndex = 223
        Me.Klawisz_usun_linie.Text = "Usuń"
        Me.Klawisz_usun_linie.UseVisualStyleBackColor = True
        '
        'Klawisz_Dodaj_linie
        '
        Me.Klawisz_Dodaj_linie.Location = New System.Drawing.Point(8, 14)
        Me.Klawisz_Dodaj_linie.Name = "Klawisz_Dodaj_linie"
        Me.Klawisz_Dodaj_linie.Size = New System.Drawing.Size(120, 40)
        Me.Klawisz_Dodaj_linie.TabIndex = 222
        Me.Klawisz_Dodaj_linie.Text = "Dodaj"
        Me.Klawisz_Dodaj_linie.UseVisualStyleBackColor = True
        '
        'Klawisz_Koniec
        '
        Me.Klawisz_Koniec.Location = New System.Drawing.Point(705, 19)
        Me.Klawisz_Koniec.Name = "Klawisz_Koniec"
        Me.Klawisz_Koniec.Size = New System.Drawing.Size(140, 40)
        Me.Klawisz_Koniec.TabIndex = 60
        Me.Klawisz_Koniec.Text = "Koniec"
        Me.Klawisz_Koniec.UseVisualStyleBackColor = True
        '
        'Status
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Status.DefaultCellStyle = DataGridViewCellStyle6
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Status.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Status.Width = 40
        '
        'Data
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Data.DefaultCellStyle = DataGridViewCellStyle7
        Me.Data.HeaderText = "Data"
        Me.Data.Name = "Data"
        Me.Data.ReadOnly = True
        Me.Data.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Data.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Data.Width = 70
        '
        'FrameTR
        '
        Me.FrameTR.Controls.Add(Me.txt_Adres_IP)
        Me.FrameTR.Controls.Add(Me.txt_Port)
        Me.FrameTR.Controls.Add(Me.napis_Port)
        Me.FrameTR.Controls.Add(Me.Label3)
        Me.FrameTR.Location = New System.Drawing.Point(402, 10)
        Me.FrameTR.Name = "FrameTR"
        Me.FrameTR.Size = New System.Drawing.Size(297, 45)
        Me.FrameTR.TabIndex = 243
        Me.FrameTR.TabStop = False
        '
        'txt_Adres_IP
        '
        Me.txt_Adres_IP.Location = New System.Drawing.Point(169, 16)
        Me.txt_Adres_IP.MaxLength = 15
        Me.txt_Adres_IP.Name = "txt_Adres_IP"
        Me.txt_Adres_IP.Size = New System.Drawing.Size(118, 20)
        Me.txt_Adres_IP.TabIndex = 1520
        Me.txt_Adres_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Port
        '
        Me.txt_Port.FormattingEnabled = True
        Me.txt_Port.Items.AddRange(New Object() {"1007", "1008", "1009", "1010"})
        Me.txt_Port.Location = New System.Drawing.Point(37, 16)
        Me.txt_Port.Name = "txt_Port"
        Me.txt_Port.Size = New System.Drawing.Size(62, 21)
        Me.txt_Port.TabIndex = 1519
        Me.txt_Port.Text = "1007"
        '
        'napis_Port
        '
        Me.napis_Port.AutoSize = True
        Me.napis_Port.Location = New System.Drawing.Point(5, 19)
        Me.napis_Port.Name = "napis_Port"
        Me.napis_Port.Size = New System.Drawing.Size(26, 13)
        Me.napis_Port.TabIndex = 294
        Me.napis_Port.Text = "Port"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "adres IP"
        '
        'Pusty
        '
        Me.Pusty.HeaderText = ""
        Me.Pusty.Name = "Pusty"
        Me.Pusty.ReadOnly = True
        '
        'Godzina
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Godzina.DefaultCellStyle = DataGridViewCellStyle8
        Me.Godzina.HeaderText = "Godzina"
        Me.Godzina.Name = "Godzina"
        Me.Godzina.ReadOnly = True
        Me.Godzina.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Godzina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Godzina.Width = 60
        '
        'Nazwa
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Nazwa.DefaultCellStyle = DataGridViewCellStyle9
        Me.Nazwa.HeaderText = "Nazwa"
        Me.Nazwa.Name = "Nazwa"
        Me.Nazwa.ReadOnly = True
        Me.Nazwa.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Nazwa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nazwa.Width = 220
        '
        'Urzadzenie
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Urzadzenie.DefaultCellStyle = DataGridViewCellStyle10
        Me.Urzadzenie.HeaderText = "Urządzenie"
        Me.Urzadzenie.Name = "Urzadzenie"
        Me.Urzadzenie.ReadOnly = True
        Me.Urzadzenie.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Urzadzenie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Urzadzenie.Width = 70
        '
        'Linia
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Linia.DefaultCellStyle = DataGridViewCellStyle11
        Me.Linia.HeaderText = "Linia"
        Me.Linia.MaxInputLength = 3
        Me.Linia.Name = "Linia"
        Me.Linia.ReadOnly = True
        Me.Linia.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Linia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Linia.Width = 35
        '
        'Tabela_Kontrolery
        '
        Me.Tabela_Kontrolery.AllowUserToAddRows = False
        Me.Tabela_Kontrolery.AllowUserToDeleteRows = False
        Me.Tabela_Kontrolery.AllowUserToResizeColumns = False
        Me.Tabela_Kontrolery.AllowUserToResizeRows = False
        Me.Tabela_Kontrolery.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Tabela_Kontrolery.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Tabela_Kontrolery.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.Tabela_Kontrolery.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabela_Kontrolery.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Linia, Me.Nazwa, Me.Status, Me.Data, Me.Godzina, Me.Urzadzenie, Me.Pusty})
        Me.Tabela_Kontrolery.Location = New System.Drawing.Point(6, 84)
        Me.Tabela_Kontrolery.MultiSelect = False
        Me.Tabela_Kontrolery.Name = "Tabela_Kontrolery"
        Me.Tabela_Kontrolery.ReadOnly = True
        Me.Tabela_Kontrolery.RowHeadersVisible = False
        Me.Tabela_Kontrolery.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        Me.Tabela_Kontrolery.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.Tabela_Kontrolery.RowTemplate.Height = 18
        Me.Tabela_Kontrolery.RowTemplate.ReadOnly = True
        Me.Tabela_Kontrolery.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Tabela_Kontrolery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Tabela_Kontrolery.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabela_Kontrolery.ShowCellToolTips = False
        Me.Tabela_Kontrolery.Size = New System.Drawing.Size(516, 630)
        Me.Tabela_Kontrolery.TabIndex = 242
        '
        'FrmParametry
        '
        Me.FrmParametry.Controls.Add(Me.Klawisz_Anuluj)
        Me.FrmParametry.Controls.Add(Me.Klawisz_Zapisz)
        Me.FrmParametry.Controls.Add(Me.Label1)
        Me.FrmParametry.Controls.Add(Me.txt_Nazwa_urzadzenia)
        Me.FrmParametry.Location = New System.Drawing.Point(537, 59)
        Me.FrmParametry.Name = "FrmParametry"
        Me.FrmParametry.Size = New System.Drawing.Size(314, 100)
        Me.FrmParametry.TabIndex = 237
        Me.FrmParametry.TabStop = False
        '
        'Klawisz_Anuluj
        '
        Me.Klawisz_Anuluj.Location = New System.Drawing.Point(155, 14)
        Me.Klawisz_Anuluj.Name = "Klawisz_Anuluj"
        Me.Klawisz_Anuluj.Size = New System.Drawing.Size(140, 40)
        Me.Klawisz_Anuluj.TabIndex = 100
        Me.Klawisz_Anuluj.Text = "Anuluj"
        Me.Klawisz_Anuluj.UseVisualStyleBackColor = True
        '
        'Klawisz_Zapisz
        '
        Me.Klawisz_Zapisz.Location = New System.Drawing.Point(9, 14)
        Me.Klawisz_Zapisz.Name = "Klawisz_Zapisz"
        Me.Klawisz_Zapisz.Size = New System.Drawing.Size(140, 40)
        Me.Klawisz_Zapisz.TabIndex = 99
        Me.Klawisz_Zapisz.Text = "Zapisz"
        Me.Klawisz_Zapisz.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Nazwa"
        '
        'txt_Nazwa_urzadzenia
        '
        Me.txt_Nazwa_urzadzenia.Location = New System.Drawing.Point(54, 67)
        Me.txt_Nazwa_urzadzenia.MaxLength = 20
        Me.txt_Nazwa_urzadzenia.Name = "txt_Nazwa_urzadzenia"
        Me.txt_Nazwa_urzadzenia.Size = New System.Drawing.Size(241, 20)
        Me.txt_Nazwa_urzadzenia.TabIndex = 2
        '
        'Informacja
        '
        Me.Informacja.Controls.Add(Me.boxInformacja)
        Me.Informacja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Informacja.Location = New System.Drawing.Point(851, 13)
        Me.Informacja.Name = "Informacja"
        Me.Informacja.Size = New System.Drawing.Size(304, 25)
        Me.Informacja.TabIndex = 241
        Me.Informacja.TabStop = False
        Me.Informacja.Text = "Info"
        Me.Informacja.Visible = False
        '
        'boxInformacja
        '
        Me.boxInformacja.BackColor = System.Drawing.SystemColors.Control
        Me.boxInformacja.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.boxInformacja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.boxInformacja.Location = New System.Drawing.Point(9, 47)
        Me.boxInformacja.Multiline = True
        Me.boxInformacja.Name = "boxInformacja"
        Me.boxInformacja.Size = New System.Drawing.Size(292, 462)
        Me.boxInformacja.TabIndex = 0
        '
        'Tasma
        '
        Me.Tasma.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Tasma.Location = New System.Drawing.Point(8, 66)
        Me.Tasma.Name = "Tasma"
        Me.Tasma.Size = New System.Drawing.Size(516, 12)
        Me.Tasma.TabIndex = 236
        '
        'Frame2430
        '
        Me.Frame2430.Controls.Add(Me.DS2430_autoryz)
        Me.Frame2430.Controls.Add(Me.ramka_Par2_2430)
        Me.Frame2430.Controls.Add(Me.DS2430_kasowanie_kart)
        Me.Frame2430.Controls.Add(Me.DS2430_kasowanie_zdarzen)
        Me.Frame2430.Location = New System.Drawing.Point(537, 166)
        Me.Frame2430.Name = "Frame2430"
        Me.Frame2430.Size = New System.Drawing.Size(314, 167)
        Me.Frame2430.TabIndex = 244
        Me.Frame2430.TabStop = False
        Me.Frame2430.Text = "DS-2430"
        Me.Frame2430.Visible = False
        '
        'DS2430_autoryz
        '
        Me.DS2430_autoryz.AutoSize = True
        Me.DS2430_autoryz.Location = New System.Drawing.Point(22, 27)
        Me.DS2430_autoryz.Name = "DS2430_autoryz"
        Me.DS2430_autoryz.Size = New System.Drawing.Size(261, 17)
        Me.DS2430_autoryz.TabIndex = 232
        Me.DS2430_autoryz.Text = "autoryzacja - karty muszą być wpisane do pamieci"
        Me.DS2430_autoryz.UseVisualStyleBackColor = True
        '
        'ramka_Par2_2430
        '
        Me.ramka_Par2_2430.Controls.Add(Me.DS2430_przekazniki)
        Me.ramka_Par2_2430.Controls.Add(Me.DS2430_czas_przek)
        Me.ramka_Par2_2430.Controls.Add(Me.Label65)
        Me.ramka_Par2_2430.Location = New System.Drawing.Point(8, 51)
        Me.ramka_Par2_2430.Name = "ramka_Par2_2430"
        Me.ramka_Par2_2430.Size = New System.Drawing.Size(286, 59)
        Me.ramka_Par2_2430.TabIndex = 233
        Me.ramka_Par2_2430.TabStop = False
        '
        'DS2430_przekazniki
        '
        Me.DS2430_przekazniki.AutoSize = True
        Me.DS2430_przekazniki.Location = New System.Drawing.Point(14, 10)
        Me.DS2430_przekazniki.Name = "DS2430_przekazniki"
        Me.DS2430_przekazniki.Size = New System.Drawing.Size(111, 17)
        Me.DS2430_przekazniki.TabIndex = 197
        Me.DS2430_przekazniki.Text = "włącz przekaźniki"
        Me.DS2430_przekazniki.UseVisualStyleBackColor = True
        '
        'DS2430_czas_przek
        '
        Me.DS2430_czas_przek.FormattingEnabled = True
        Me.DS2430_czas_przek.Location = New System.Drawing.Point(14, 32)
        Me.DS2430_czas_przek.Name = "DS2430_czas_przek"
        Me.DS2430_czas_przek.Size = New System.Drawing.Size(38, 21)
        Me.DS2430_czas_przek.TabIndex = 72
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(55, 36)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(164, 13)
        Me.Label65.TabIndex = 70
        Me.Label65.Text = "czas zwarcia styków przekaźnika"
        '
        'DS2430_kasowanie_kart
        '
        Me.DS2430_kasowanie_kart.Location = New System.Drawing.Point(175, 126)
        Me.DS2430_kasowanie_kart.Name = "DS2430_kasowanie_kart"
        Me.DS2430_kasowanie_kart.Size = New System.Drawing.Size(120, 30)
        Me.DS2430_kasowanie_kart.TabIndex = 231
        Me.DS2430_kasowanie_kart.Text = "Kasowanie kart"
        Me.DS2430_kasowanie_kart.UseVisualStyleBackColor = True
        '
        'DS2430_kasowanie_zdarzen
        '
        Me.DS2430_kasowanie_zdarzen.Location = New System.Drawing.Point(15, 126)
        Me.DS2430_kasowanie_zdarzen.Name = "DS2430_kasowanie_zdarzen"
        Me.DS2430_kasowanie_zdarzen.Size = New System.Drawing.Size(120, 30)
        Me.DS2430_kasowanie_zdarzen.TabIndex = 230
        Me.DS2430_kasowanie_zdarzen.Text = "Kasowanie zdarzeń"
        Me.DS2430_kasowanie_zdarzen.UseVisualStyleBackColor = True
        '
        'Ekran
        '
        Me.Ekran.Controls.Add(Me.Tabela_Kontrolery)
        Me.Ekran.Controls.Add(Me.FrameTR)
        Me.Ekran.Controls.Add(Me.Klawisz_usun_linie)
        Me.Ekran.Controls.Add(Me.Tasma)
        Me.Ekran.Controls.Add(Me.Klawisz_Dodaj_linie)
        Me.Ekran.Controls.Add(Me.Klawisz_Ustaw_czas)
        Me.Ekran.Controls.Add(Me.Frame2430)
        Me.Ekran.Controls.Add(Me.FrmParametry)
        Me.Ekran.Controls.Add(Me.Informacja)
        Me.Ekran.Controls.Add(Me.Klawisz_Koniec)
        Me.Ekran.Location = New System.Drawing.Point(12, 12)
        Me.Ekran.Name = "Ekran"
        Me.Ekran.Size = New System.Drawing.Size(860, 720)
        Me.Ekran.TabIndex = 245
        Me.Ekran.TabStop = False
        '
        'ramka_TEST
        '
        Me.ramka_TEST.BackColor = System.Drawing.Color.Yellow
        Me.ramka_TEST.Controls.Add(Me.test_Port3)
        Me.ramka_TEST.Controls.Add(Me.test_Nazwa3)
        Me.ramka_TEST.Controls.Add(Me.test_IP3)
        Me.ramka_TEST.Controls.Add(Me.test_Port2)
        Me.ramka_TEST.Controls.Add(Me.test_Nazwa2)
        Me.ramka_TEST.Controls.Add(Me.test_IP2)
        Me.ramka_TEST.Controls.Add(Me.test_Port1)
        Me.ramka_TEST.Controls.Add(Me.test_Nazwa1)
        Me.ramka_TEST.Controls.Add(Me.test_IP1)
        Me.ramka_TEST.Controls.Add(Me.Klawisz_Wpisz_rejestratory)
        Me.ramka_TEST.Location = New System.Drawing.Point(948, 8)
        Me.ramka_TEST.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ramka_TEST.Name = "ramka_TEST"
        Me.ramka_TEST.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ramka_TEST.Size = New System.Drawing.Size(168, 300)
        Me.ramka_TEST.TabIndex = 246
        Me.ramka_TEST.TabStop = False
        Me.ramka_TEST.Text = "TEST"
        Me.ramka_TEST.Visible = False
        '
        'test_Port3
        '
        Me.test_Port3.Location = New System.Drawing.Point(108, 271)
        Me.test_Port3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Port3.Name = "test_Port3"
        Me.test_Port3.Size = New System.Drawing.Size(47, 20)
        Me.test_Port3.TabIndex = 180
        Me.test_Port3.Text = "1007"
        Me.test_Port3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_Nazwa3
        '
        Me.test_Nazwa3.Location = New System.Drawing.Point(10, 245)
        Me.test_Nazwa3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Nazwa3.Name = "test_Nazwa3"
        Me.test_Nazwa3.Size = New System.Drawing.Size(145, 20)
        Me.test_Nazwa3.TabIndex = 179
        Me.test_Nazwa3.Text = "RCP-3"
        Me.test_Nazwa3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_IP3
        '
        Me.test_IP3.Location = New System.Drawing.Point(10, 271)
        Me.test_IP3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_IP3.Name = "test_IP3"
        Me.test_IP3.Size = New System.Drawing.Size(94, 20)
        Me.test_IP3.TabIndex = 178
        Me.test_IP3.Text = "192.168.0.107"
        Me.test_IP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_Port2
        '
        Me.test_Port2.Location = New System.Drawing.Point(107, 192)
        Me.test_Port2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Port2.Name = "test_Port2"
        Me.test_Port2.Size = New System.Drawing.Size(47, 20)
        Me.test_Port2.TabIndex = 177
        Me.test_Port2.Text = "1007"
        Me.test_Port2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_Nazwa2
        '
        Me.test_Nazwa2.Location = New System.Drawing.Point(9, 166)
        Me.test_Nazwa2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Nazwa2.Name = "test_Nazwa2"
        Me.test_Nazwa2.Size = New System.Drawing.Size(145, 20)
        Me.test_Nazwa2.TabIndex = 176
        Me.test_Nazwa2.Text = "RCP-2"
        Me.test_Nazwa2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_IP2
        '
        Me.test_IP2.Location = New System.Drawing.Point(9, 192)
        Me.test_IP2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_IP2.Name = "test_IP2"
        Me.test_IP2.Size = New System.Drawing.Size(94, 20)
        Me.test_IP2.TabIndex = 175
        Me.test_IP2.Text = "192.168.0.107"
        Me.test_IP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_Port1
        '
        Me.test_Port1.Location = New System.Drawing.Point(106, 115)
        Me.test_Port1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Port1.Name = "test_Port1"
        Me.test_Port1.Size = New System.Drawing.Size(47, 20)
        Me.test_Port1.TabIndex = 174
        Me.test_Port1.Text = "1007"
        Me.test_Port1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_Nazwa1
        '
        Me.test_Nazwa1.Location = New System.Drawing.Point(8, 89)
        Me.test_Nazwa1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Nazwa1.Name = "test_Nazwa1"
        Me.test_Nazwa1.Size = New System.Drawing.Size(145, 20)
        Me.test_Nazwa1.TabIndex = 170
        Me.test_Nazwa1.Text = "RCP-1"
        Me.test_Nazwa1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_IP1
        '
        Me.test_IP1.Location = New System.Drawing.Point(8, 115)
        Me.test_IP1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_IP1.Name = "test_IP1"
        Me.test_IP1.Size = New System.Drawing.Size(94, 20)
        Me.test_IP1.TabIndex = 167
        Me.test_IP1.Text = "192.168.0.107"
        Me.test_IP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Klawisz_Wpisz_rejestratory
        '
        Me.Klawisz_Wpisz_rejestratory.Location = New System.Drawing.Point(10, 33)
        Me.Klawisz_Wpisz_rejestratory.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Wpisz_rejestratory.Name = "Klawisz_Wpisz_rejestratory"
        Me.Klawisz_Wpisz_rejestratory.Size = New System.Drawing.Size(143, 33)
        Me.Klawisz_Wpisz_rejestratory.TabIndex = 166
        Me.Klawisz_Wpisz_rejestratory.Text = "Wpisanie rejestratorów"
        Me.Klawisz_Wpisz_rejestratory.UseVisualStyleBackColor = True
        '
        'Konfiguracja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1375, 902)
        Me.Controls.Add(Me.ramka_TEST)
        Me.Controls.Add(Me.Ekran)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Konfiguracja"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.FrameTR.ResumeLayout(False)
        Me.FrameTR.PerformLayout()
        CType(Me.Tabela_Kontrolery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrmParametry.ResumeLayout(False)
        Me.FrmParametry.PerformLayout()
        Me.Informacja.ResumeLayout(False)
        Me.Informacja.PerformLayout()
        Me.Frame2430.ResumeLayout(False)
        Me.Frame2430.PerformLayout()
        Me.ramka_Par2_2430.ResumeLayout(False)
        Me.ramka_Par2_2430.PerformLayout()
        Me.Ekran.ResumeLayout(False)
        Me.ramka_TEST.ResumeLayout(False)
        Me.ramka_TEST.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
