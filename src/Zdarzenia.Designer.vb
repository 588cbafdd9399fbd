Partial Class Zdarzenia
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Ekran = New System.Windows.Forms.GroupBox
        Me.Klawisz_Sprawdz = New System.Windows.Forms.Button
        Me.Klawisz_Ustaw_czas = New System.Windows.Forms.Button
        Me.Klawisz_Czytaj = New System.Windows.Forms.Button
        Me.Klawisz_Koniec = New System.Windows.Forms.Button
        Me.Tabela_Rejestratory = New System.Windows.Forms.DataGridView
        Me.Num = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Data = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Godzina = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Zdarzen = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Zajeta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Typ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Adres = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Port = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label6 = New System.Windows.Forms.Label
        Me.DoOdczytania = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Odczytanych = New System.Windows.Forms.TextBox
        Me.Tasma = New System.Windows.Forms.ProgressBar
        Me.Tabela_Karty = New System.Windows.Forms.DataGridView
        Me.Lp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nazwisko = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumKarty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Autonum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label22 = New System.Windows.Forms.Label
        Me.Raport_nazwisko = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Raport_karta = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Raport_rok = New System.Windows.Forms.ComboBox
        Me.Raport_miesiac = New System.Windows.Forms.ComboBox
        Me.Klawisz_raport_miesiaca = New System.Windows.Forms.Button
        Me.Klawisz_raport_dnia = New System.Windows.Forms.Button
        Me.Jaka_data = New System.Windows.Forms.TextBox
        Me.Klawisz_drukowanie = New System.Windows.Forms.Button
        Me.Klawisz_export_PDF = New System.Windows.Forms.Button
        Me.Klawisz_export_XLS = New System.Windows.Forms.Button
        Me.Tabela_Raport = New System.Windows.Forms.DataGridView
        Me.Dt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Wyjscie = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Czas = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nominalny = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Suma_godzin = New System.Windows.Forms.TextBox
        Me.ramka_odczyty = New System.Windows.Forms.GroupBox
        Me.Tabela_Rejestracje = New System.Windows.Forms.DataGridView
        Me.czas_rejestracji = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rodzaj_rejestracji = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Klawisz_zamknij_rejestracje = New System.Windows.Forms.Button
        Me.ramka_TEST = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Karta1 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Karta2 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Karta3 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Karta4 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Karta5 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Karta6 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Karta7 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Karta8 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_Nominalny = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Rekord_analizowany = New System.Windows.Forms.TextBox
        Me.txtRekord = New System.Windows.Forms.TextBox
        Me.test_Kom_X = New System.Windows.Forms.TextBox
        Me.test_Kom_Y = New System.Windows.Forms.TextBox
        Me.TEST_wczytanie_demo_06_2018 = New System.Windows.Forms.Button
        Me.demo_Telraro = New System.Windows.Forms.Button
        Me.Klawisz_tworzenie_txt = New System.Windows.Forms.Button
        Me.PrintDocumentZestawienie = New System.Drawing.Printing.PrintDocument
        Me.PrintDialogZestawienie = New System.Windows.Forms.PrintDialog
        Me.Ekran.SuspendLayout()
        Me.ramka_odczyty.SuspendLayout()
        Me.ramka_TEST.SuspendLayout()
        CType(Me.Tabela_Rejestratory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tabela_Karty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tabela_Raport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tabela_Rejestracje, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ekran
        '
        Me.Ekran.Controls.Add(Me.Klawisz_Sprawdz)
        Me.Ekran.Controls.Add(Me.Klawisz_Ustaw_czas)
        Me.Ekran.Controls.Add(Me.Klawisz_Czytaj)
        Me.Ekran.Controls.Add(Me.Klawisz_Koniec)
        Me.Ekran.Controls.Add(Me.Tabela_Rejestratory)
        Me.Ekran.Controls.Add(Me.Label6)
        Me.Ekran.Controls.Add(Me.DoOdczytania)
        Me.Ekran.Controls.Add(Me.Label7)
        Me.Ekran.Controls.Add(Me.Odczytanych)
        Me.Ekran.Controls.Add(Me.Tasma)
        Me.Ekran.Controls.Add(Me.Tabela_Karty)
        Me.Ekran.Controls.Add(Me.Label22)
        Me.Ekran.Controls.Add(Me.Raport_nazwisko)
        Me.Ekran.Controls.Add(Me.Label10)
        Me.Ekran.Controls.Add(Me.Raport_karta)
        Me.Ekran.Controls.Add(Me.Label8)
        Me.Ekran.Controls.Add(Me.Raport_rok)
        Me.Ekran.Controls.Add(Me.Raport_miesiac)
        Me.Ekran.Controls.Add(Me.Klawisz_raport_miesiaca)
        Me.Ekran.Controls.Add(Me.Klawisz_raport_dnia)
        Me.Ekran.Controls.Add(Me.Jaka_data)
        Me.Ekran.Controls.Add(Me.Klawisz_drukowanie)
        Me.Ekran.Controls.Add(Me.Klawisz_export_PDF)
        Me.Ekran.Controls.Add(Me.Klawisz_export_XLS)
        Me.Ekran.Controls.Add(Me.Tabela_Raport)
        Me.Ekran.Controls.Add(Me.Suma_godzin)
        Me.Ekran.Location = New System.Drawing.Point(12, 12)
        Me.Ekran.Name = "Ekran"
        Me.Ekran.Size = New System.Drawing.Size(860, 720)
        Me.Ekran.TabIndex = 1
        Me.Ekran.TabStop = False
        '
        'Klawisz_Sprawdz
        '
        Me.Klawisz_Sprawdz.Location = New System.Drawing.Point(8, 15)
        Me.Klawisz_Sprawdz.Name = "Klawisz_Sprawdz"
        Me.Klawisz_Sprawdz.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Sprawdz.TabIndex = 2
        Me.Klawisz_Sprawdz.Text = "Sprawdź"
        Me.Klawisz_Sprawdz.UseVisualStyleBackColor = True
        '
        'Klawisz_Ustaw_czas
        '
        Me.Klawisz_Ustaw_czas.Location = New System.Drawing.Point(218, 15)
        Me.Klawisz_Ustaw_czas.Name = "Klawisz_Ustaw_czas"
        Me.Klawisz_Ustaw_czas.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Ustaw_czas.TabIndex = 3
        Me.Klawisz_Ustaw_czas.Text = "Ustaw czas"
        Me.Klawisz_Ustaw_czas.UseVisualStyleBackColor = True
        '
        'Klawisz_Czytaj
        '
        Me.Klawisz_Czytaj.Location = New System.Drawing.Point(428, 15)
        Me.Klawisz_Czytaj.Name = "Klawisz_Czytaj"
        Me.Klawisz_Czytaj.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Czytaj.TabIndex = 4
        Me.Klawisz_Czytaj.Text = "Czytaj"
        Me.Klawisz_Czytaj.UseVisualStyleBackColor = True
        '
        'Klawisz_Koniec
        '
        Me.Klawisz_Koniec.Location = New System.Drawing.Point(652, 15)
        Me.Klawisz_Koniec.Name = "Klawisz_Koniec"
        Me.Klawisz_Koniec.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_Koniec.TabIndex = 5
        Me.Klawisz_Koniec.Text = "Koniec"
        Me.Klawisz_Koniec.UseVisualStyleBackColor = True
        '
        'Tabela_Rejestratory
        '
        Me.Tabela_Rejestratory.AllowUserToAddRows = False
        Me.Tabela_Rejestratory.AllowUserToDeleteRows = False
        Me.Tabela_Rejestratory.AllowUserToResizeRows = False
        Me.Tabela_Rejestratory.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Tabela_Rejestratory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabela_Rejestratory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Num, Me.Nazwa, Me.Status, Me.Data, Me.Godzina, Me.Zdarzen, Me.Zajeta, Me.Typ, Me.Adres, Me.Port})
        Me.Tabela_Rejestratory.Location = New System.Drawing.Point(6, 70)
        Me.Tabela_Rejestratory.MultiSelect = False
        Me.Tabela_Rejestratory.Name = "Tabela_Rejestratory"
        Me.Tabela_Rejestratory.ReadOnly = True
        Me.Tabela_Rejestratory.RowHeadersVisible = False
        Me.Tabela_Rejestratory.RowsDefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.Tabela_Rejestratory.RowsDefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.Tabela_Rejestratory.RowTemplate.Height = 18
        Me.Tabela_Rejestratory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabela_Rejestratory.Size = New System.Drawing.Size(846, 110)
        Me.Tabela_Rejestratory.TabIndex = 6
        '
        'Num
        '
        Me.Num.HeaderText = ""
        Me.Num.Name = "Num"
        Me.Num.ReadOnly = True
        Me.Num.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Num.Width = 30
        '
        'Nazwa
        '
        Me.Nazwa.HeaderText = "Nazwa"
        Me.Nazwa.Name = "Nazwa"
        Me.Nazwa.ReadOnly = True
        Me.Nazwa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nazwa.Width = 170
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Status.Width = 50
        '
        'Data
        '
        Me.Data.HeaderText = "Data"
        Me.Data.Name = "Data"
        Me.Data.ReadOnly = True
        Me.Data.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Data.Width = 80
        '
        'Godzina
        '
        Me.Godzina.HeaderText = "Godzina"
        Me.Godzina.Name = "Godzina"
        Me.Godzina.ReadOnly = True
        Me.Godzina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Godzina.Width = 60
        '
        'Zdarzen
        '
        Me.Zdarzen.HeaderText = "Zdarzeń"
        Me.Zdarzen.Name = "Zdarzen"
        Me.Zdarzen.ReadOnly = True
        Me.Zdarzen.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zdarzen.Width = 70
        '
        'Zajeta
        '
        Me.Zajeta.HeaderText = "Zajęta"
        Me.Zajeta.Name = "Zajeta"
        Me.Zajeta.ReadOnly = True
        Me.Zajeta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zajeta.Width = 60
        '
        'Typ
        '
        Me.Typ.HeaderText = "Typ"
        Me.Typ.Name = "Typ"
        Me.Typ.ReadOnly = True
        Me.Typ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Typ.Width = 40
        '
        'Adres
        '
        Me.Adres.HeaderText = "adres IP"
        Me.Adres.Name = "Adres"
        Me.Adres.ReadOnly = True
        Me.Adres.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Adres.Width = 120
        '
        'Port
        '
        Me.Port.HeaderText = "Port"
        Me.Port.Name = "Port"
        Me.Port.ReadOnly = True
        Me.Port.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Port.Width = 60
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 193)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "do odczytania"
        '
        'DoOdczytania
        '
        Me.DoOdczytania.ReadOnly = True
        Me.DoOdczytania.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DoOdczytania.Location = New System.Drawing.Point(90, 190)
        Me.DoOdczytania.Name = "DoOdczytania"
        Me.DoOdczytania.Size = New System.Drawing.Size(60, 20)
        Me.DoOdczytania.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(170, 193)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "odczytanych"
        '
        'Odczytanych
        '
        Me.Odczytanych.ReadOnly = True
        Me.Odczytanych.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Odczytanych.Location = New System.Drawing.Point(240, 190)
        Me.Odczytanych.Name = "Odczytanych"
        Me.Odczytanych.Size = New System.Drawing.Size(60, 20)
        Me.Odczytanych.TabIndex = 10
        '
        'Tasma
        '
        Me.Tasma.Location = New System.Drawing.Point(320, 190)
        Me.Tasma.Name = "Tasma"
        Me.Tasma.Size = New System.Drawing.Size(532, 20)
        Me.Tasma.TabIndex = 11
        '
        'Tabela_Karty
        '
        Me.Tabela_Karty.AllowUserToAddRows = False
        Me.Tabela_Karty.AllowUserToDeleteRows = False
        Me.Tabela_Karty.AllowUserToResizeRows = False
        Me.Tabela_Karty.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Tabela_Karty.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabela_Karty.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Lp, Me.Nazwisko, Me.NumKarty, Me.Autonum})
        Me.Tabela_Karty.Location = New System.Drawing.Point(6, 220)
        Me.Tabela_Karty.MultiSelect = False
        Me.Tabela_Karty.Name = "Tabela_Karty"
        Me.Tabela_Karty.ReadOnly = True
        Me.Tabela_Karty.RowHeadersVisible = False
        Me.Tabela_Karty.RowsDefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.Tabela_Karty.RowsDefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.Tabela_Karty.RowTemplate.Height = 18
        Me.Tabela_Karty.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabela_Karty.Size = New System.Drawing.Size(300, 490)
        Me.Tabela_Karty.TabIndex = 12
        '
        'Lp
        '
        Me.Lp.HeaderText = "Lp"
        Me.Lp.Name = "Lp"
        Me.Lp.ReadOnly = True
        Me.Lp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Lp.Width = 40
        '
        'Nazwisko
        '
        Me.Nazwisko.HeaderText = "Nazwisko"
        Me.Nazwisko.Name = "Nazwisko"
        Me.Nazwisko.ReadOnly = True
        Me.Nazwisko.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nazwisko.Width = 170
        '
        'NumKarty
        '
        Me.NumKarty.HeaderText = "NumKarty"
        Me.NumKarty.Name = "NumKarty"
        Me.NumKarty.ReadOnly = True
        Me.NumKarty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NumKarty.Width = 70
        '
        'Autonum
        '
        Me.Autonum.HeaderText = "Autonum"
        Me.Autonum.Name = "Autonum"
        Me.Autonum.ReadOnly = True
        Me.Autonum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Autonum.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(320, 223)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(110, 13)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "nazwisko"
        '
        'Raport_nazwisko
        '
        Me.Raport_nazwisko.ReadOnly = True
        Me.Raport_nazwisko.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Raport_nazwisko.Location = New System.Drawing.Point(400, 220)
        Me.Raport_nazwisko.Name = "Raport_nazwisko"
        Me.Raport_nazwisko.Size = New System.Drawing.Size(250, 20)
        Me.Raport_nazwisko.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(320, 249)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "karta"
        '
        'Raport_karta
        '
        Me.Raport_karta.ReadOnly = True
        Me.Raport_karta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Raport_karta.Location = New System.Drawing.Point(400, 246)
        Me.Raport_karta.Name = "Raport_karta"
        Me.Raport_karta.Size = New System.Drawing.Size(120, 20)
        Me.Raport_karta.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 275)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "rok / miesiąc"
        '
        'Raport_rok
        '
        Me.Raport_rok.Location = New System.Drawing.Point(400, 272)
        Me.Raport_rok.Name = "Raport_rok"
        Me.Raport_rok.Size = New System.Drawing.Size(70, 21)
        Me.Raport_rok.TabIndex = 18
        '
        'Raport_miesiac
        '
        Me.Raport_miesiac.Location = New System.Drawing.Point(480, 272)
        Me.Raport_miesiac.Name = "Raport_miesiac"
        Me.Raport_miesiac.Size = New System.Drawing.Size(50, 21)
        Me.Raport_miesiac.TabIndex = 19
        '
        'Klawisz_raport_miesiaca
        '
        Me.Klawisz_raport_miesiaca.Location = New System.Drawing.Point(660, 220)
        Me.Klawisz_raport_miesiaca.Name = "Klawisz_raport_miesiaca"
        Me.Klawisz_raport_miesiaca.Size = New System.Drawing.Size(192, 45)
        Me.Klawisz_raport_miesiaca.TabIndex = 20
        Me.Klawisz_raport_miesiaca.Text = "Raport miesiąca"
        Me.Klawisz_raport_miesiaca.UseVisualStyleBackColor = True
        '
        'Klawisz_raport_dnia
        '
        Me.Klawisz_raport_dnia.Location = New System.Drawing.Point(660, 270)
        Me.Klawisz_raport_dnia.Name = "Klawisz_raport_dnia"
        Me.Klawisz_raport_dnia.Size = New System.Drawing.Size(192, 30)
        Me.Klawisz_raport_dnia.TabIndex = 21
        Me.Klawisz_raport_dnia.Text = "Raport dnia"
        Me.Klawisz_raport_dnia.UseVisualStyleBackColor = True
        '
        'Jaka_data
        '
        Me.Jaka_data.ReadOnly = True
        Me.Jaka_data.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Jaka_data.Location = New System.Drawing.Point(560, 275)
        Me.Jaka_data.Name = "Jaka_data"
        Me.Jaka_data.Size = New System.Drawing.Size(90, 20)
        Me.Jaka_data.TabIndex = 22
        '
        'Klawisz_drukowanie
        '
        Me.Klawisz_drukowanie.Location = New System.Drawing.Point(320, 305)
        Me.Klawisz_drukowanie.Name = "Klawisz_drukowanie"
        Me.Klawisz_drukowanie.Size = New System.Drawing.Size(170, 30)
        Me.Klawisz_drukowanie.TabIndex = 23
        Me.Klawisz_drukowanie.Text = "Drukowanie"
        Me.Klawisz_drukowanie.UseVisualStyleBackColor = True
        '
        'Klawisz_export_PDF
        '
        Me.Klawisz_export_PDF.Location = New System.Drawing.Point(501, 305)
        Me.Klawisz_export_PDF.Name = "Klawisz_export_PDF"
        Me.Klawisz_export_PDF.Size = New System.Drawing.Size(170, 30)
        Me.Klawisz_export_PDF.TabIndex = 24
        Me.Klawisz_export_PDF.Text = "Export PDF"
        Me.Klawisz_export_PDF.UseVisualStyleBackColor = True
        '
        'Klawisz_export_XLS
        '
        Me.Klawisz_export_XLS.Location = New System.Drawing.Point(682, 305)
        Me.Klawisz_export_XLS.Name = "Klawisz_export_XLS"
        Me.Klawisz_export_XLS.Size = New System.Drawing.Size(170, 30)
        Me.Klawisz_export_XLS.TabIndex = 25
        Me.Klawisz_export_XLS.Text = "Export XLS"
        Me.Klawisz_export_XLS.UseVisualStyleBackColor = True
        '
        'Tabela_Raport
        '
        Me.Tabela_Raport.AllowUserToAddRows = False
        Me.Tabela_Raport.AllowUserToDeleteRows = False
        Me.Tabela_Raport.AllowUserToResizeRows = False
        Me.Tabela_Raport.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Tabela_Raport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabela_Raport.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Dt, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.Wyjscie, Me.Czas, Me.Nominalny})
        Me.Tabela_Raport.Location = New System.Drawing.Point(320, 340)
        Me.Tabela_Raport.MultiSelect = False
        Me.Tabela_Raport.Name = "Tabela_Raport"
        Me.Tabela_Raport.ReadOnly = True
        Me.Tabela_Raport.RowHeadersVisible = False
        Me.Tabela_Raport.RowsDefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.Tabela_Raport.RowsDefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.Tabela_Raport.RowTemplate.Height = 18
        Me.Tabela_Raport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabela_Raport.Size = New System.Drawing.Size(532, 340)
        Me.Tabela_Raport.TabIndex = 26
        '
        'Dt
        '
        Me.Dt.HeaderText = "Data"
        Me.Dt.Name = "Dt"
        Me.Dt.ReadOnly = True
        Me.Dt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Dt.Width = 90
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = " "
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 40
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Wejście"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 90
        '
        'Wyjscie
        '
        Me.Wyjscie.HeaderText = "Wyjście"
        Me.Wyjscie.Name = "Wyjscie"
        Me.Wyjscie.ReadOnly = True
        Me.Wyjscie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Wyjscie.Width = 90
        '
        'Czas
        '
        Me.Czas.HeaderText = "Czas"
        Me.Czas.Name = "Czas"
        Me.Czas.ReadOnly = True
        Me.Czas.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Czas.Width = 90
        '
        'Nominalny
        '
        Me.Nominalny.HeaderText = "Czas pracy"
        Me.Nominalny.Name = "Nominalny"
        Me.Nominalny.ReadOnly = True
        Me.Nominalny.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nominalny.Width = 90
        '
        'Suma_godzin
        '
        Me.Suma_godzin.ReadOnly = True
        Me.Suma_godzin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Suma_godzin.Location = New System.Drawing.Point(752, 688)
        Me.Suma_godzin.Name = "Suma_godzin"
        Me.Suma_godzin.Size = New System.Drawing.Size(100, 20)
        Me.Suma_godzin.TabIndex = 27
        '
        'ramka_odczyty
        '
        Me.ramka_odczyty.Controls.Add(Me.Tabela_Rejestracje)
        Me.ramka_odczyty.Controls.Add(Me.Klawisz_zamknij_rejestracje)
        Me.ramka_odczyty.BackColor = System.Drawing.Color.LightYellow
        Me.ramka_odczyty.Location = New System.Drawing.Point(0, 115)
        Me.ramka_odczyty.Name = "ramka_odczyty"
        Me.ramka_odczyty.Size = New System.Drawing.Size(400, 400)
        Me.ramka_odczyty.TabIndex = 28
        Me.ramka_odczyty.TabStop = False
        Me.ramka_odczyty.Text = "Rejestracje"
        Me.ramka_odczyty.Visible = False
        '
        'Tabela_Rejestracje
        '
        Me.Tabela_Rejestracje.AllowUserToAddRows = False
        Me.Tabela_Rejestracje.AllowUserToDeleteRows = False
        Me.Tabela_Rejestracje.AllowUserToResizeRows = False
        Me.Tabela_Rejestracje.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Tabela_Rejestracje.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabela_Rejestracje.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.czas_rejestracji, Me.rodzaj_rejestracji})
        Me.Tabela_Rejestracje.Location = New System.Drawing.Point(10, 20)
        Me.Tabela_Rejestracje.MultiSelect = False
        Me.Tabela_Rejestracje.Name = "Tabela_Rejestracje"
        Me.Tabela_Rejestracje.ReadOnly = True
        Me.Tabela_Rejestracje.RowHeadersVisible = False
        Me.Tabela_Rejestracje.RowsDefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.Tabela_Rejestracje.RowsDefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.Tabela_Rejestracje.RowTemplate.Height = 18
        Me.Tabela_Rejestracje.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabela_Rejestracje.Size = New System.Drawing.Size(380, 320)
        Me.Tabela_Rejestracje.TabIndex = 29
        '
        'czas_rejestracji
        '
        Me.czas_rejestracji.HeaderText = "Czas"
        Me.czas_rejestracji.Name = "czas_rejestracji"
        Me.czas_rejestracji.ReadOnly = True
        Me.czas_rejestracji.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.czas_rejestracji.Width = 100
        '
        'rodzaj_rejestracji
        '
        Me.rodzaj_rejestracji.HeaderText = "Rodzaj rejestracji"
        Me.rodzaj_rejestracji.Name = "rodzaj_rejestracji"
        Me.rodzaj_rejestracji.ReadOnly = True
        Me.rodzaj_rejestracji.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.rodzaj_rejestracji.Width = 250
        '
        'Klawisz_zamknij_rejestracje
        '
        Me.Klawisz_zamknij_rejestracje.Location = New System.Drawing.Point(100, 350)
        Me.Klawisz_zamknij_rejestracje.Name = "Klawisz_zamknij_rejestracje"
        Me.Klawisz_zamknij_rejestracje.Size = New System.Drawing.Size(200, 45)
        Me.Klawisz_zamknij_rejestracje.TabIndex = 30
        Me.Klawisz_zamknij_rejestracje.Text = "Zamknij"
        Me.Klawisz_zamknij_rejestracje.UseVisualStyleBackColor = True
        '
        'ramka_TEST
        '
        Me.ramka_TEST.Controls.Add(Me.Label21)
        Me.ramka_TEST.Controls.Add(Me.Karta1)
        Me.ramka_TEST.Controls.Add(Me.Label18)
        Me.ramka_TEST.Controls.Add(Me.Karta2)
        Me.ramka_TEST.Controls.Add(Me.Label17)
        Me.ramka_TEST.Controls.Add(Me.Karta3)
        Me.ramka_TEST.Controls.Add(Me.Label16)
        Me.ramka_TEST.Controls.Add(Me.Karta4)
        Me.ramka_TEST.Controls.Add(Me.Label15)
        Me.ramka_TEST.Controls.Add(Me.Karta5)
        Me.ramka_TEST.Controls.Add(Me.Label14)
        Me.ramka_TEST.Controls.Add(Me.Karta6)
        Me.ramka_TEST.Controls.Add(Me.Label13)
        Me.ramka_TEST.Controls.Add(Me.Karta7)
        Me.ramka_TEST.Controls.Add(Me.Label12)
        Me.ramka_TEST.Controls.Add(Me.Karta8)
        Me.ramka_TEST.Controls.Add(Me.Label5)
        Me.ramka_TEST.Controls.Add(Me.TextBox2)
        Me.ramka_TEST.Controls.Add(Me.Label1)
        Me.ramka_TEST.Controls.Add(Me.txt_Nominalny)
        Me.ramka_TEST.Controls.Add(Me.Label4)
        Me.ramka_TEST.Controls.Add(Me.Rekord_analizowany)
        Me.ramka_TEST.Controls.Add(Me.txtRekord)
        Me.ramka_TEST.Controls.Add(Me.test_Kom_X)
        Me.ramka_TEST.Controls.Add(Me.test_Kom_Y)
        Me.ramka_TEST.Controls.Add(Me.TEST_wczytanie_demo_06_2018)
        Me.ramka_TEST.Controls.Add(Me.demo_Telraro)
        Me.ramka_TEST.Controls.Add(Me.Klawisz_tworzenie_txt)
        Me.ramka_TEST.BackColor = System.Drawing.Color.Yellow
        Me.ramka_TEST.Location = New System.Drawing.Point(948, 8)
        Me.ramka_TEST.Name = "ramka_TEST"
        Me.ramka_TEST.Size = New System.Drawing.Size(232, 520)
        Me.ramka_TEST.TabIndex = 31
        Me.ramka_TEST.TabStop = False
        Me.ramka_TEST.Text = "TEST"
        Me.ramka_TEST.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(5, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(110, 13)
        Me.Label21.TabIndex = 32
        Me.Label21.Text = "Lis Magdalena"
        '
        'Karta1
        '
        Me.Karta1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta1.Location = New System.Drawing.Point(118, 20)
        Me.Karta1.Name = "Karta1"
        Me.Karta1.Size = New System.Drawing.Size(100, 20)
        Me.Karta1.TabIndex = 33
        Me.Karta1.Text = "009C697D"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(5, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 13)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "Wrona Agata"
        '
        'Karta2
        '
        Me.Karta2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta2.Location = New System.Drawing.Point(118, 41)
        Me.Karta2.Name = "Karta2"
        Me.Karta2.Size = New System.Drawing.Size(100, 20)
        Me.Karta2.TabIndex = 35
        Me.Karta2.Text = "009C6116"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 65)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Dąbek Ewa"
        '
        'Karta3
        '
        Me.Karta3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta3.Location = New System.Drawing.Point(118, 62)
        Me.Karta3.Name = "Karta3"
        Me.Karta3.Size = New System.Drawing.Size(100, 20)
        Me.Karta3.TabIndex = 37
        Me.Karta3.Text = "009BF6E0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 13)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Kruk Monika"
        '
        'Karta4
        '
        Me.Karta4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta4.Location = New System.Drawing.Point(118, 83)
        Me.Karta4.Name = "Karta4"
        Me.Karta4.Size = New System.Drawing.Size(100, 20)
        Me.Karta4.TabIndex = 39
        Me.Karta4.Text = "009BFDC6"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 107)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 13)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "Zając Piotr"
        '
        'Karta5
        '
        Me.Karta5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta5.Location = New System.Drawing.Point(118, 104)
        Me.Karta5.Name = "Karta5"
        Me.Karta5.Size = New System.Drawing.Size(100, 20)
        Me.Karta5.TabIndex = 41
        Me.Karta5.Text = "009C3248"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 13)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Sowa Barbara"
        '
        'Karta6
        '
        Me.Karta6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta6.Location = New System.Drawing.Point(118, 125)
        Me.Karta6.Name = "Karta6"
        Me.Karta6.Size = New System.Drawing.Size(100, 20)
        Me.Karta6.TabIndex = 43
        Me.Karta6.Text = "009C34AF"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 149)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 13)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "Wilk Tomasz"
        '
        'Karta7
        '
        Me.Karta7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta7.Location = New System.Drawing.Point(118, 146)
        Me.Karta7.Name = "Karta7"
        Me.Karta7.Size = New System.Drawing.Size(100, 20)
        Me.Karta7.TabIndex = 45
        Me.Karta7.Text = "009BF0B1"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 170)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 13)
        Me.Label12.TabIndex = 46
        Me.Label12.Text = "Przepustka"
        '
        'Karta8
        '
        Me.Karta8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Karta8.Location = New System.Drawing.Point(118, 167)
        Me.Karta8.Name = "Karta8"
        Me.Karta8.Size = New System.Drawing.Size(100, 20)
        Me.Karta8.TabIndex = 47
        Me.Karta8.Text = "009BE85D"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 191)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Kos Jerzy"
        '
        'TextBox2
        '
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox2.Location = New System.Drawing.Point(118, 188)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 49
        Me.TextBox2.Text = "009C4CDD"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "czas nominalny"
        '
        'txt_Nominalny
        '
        Me.txt_Nominalny.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_Nominalny.Location = New System.Drawing.Point(118, 209)
        Me.txt_Nominalny.Name = "txt_Nominalny"
        Me.txt_Nominalny.Size = New System.Drawing.Size(100, 20)
        Me.txt_Nominalny.TabIndex = 51
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 233)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "rekord"
        '
        'Rekord_analizowany
        '
        Me.Rekord_analizowany.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Rekord_analizowany.Location = New System.Drawing.Point(118, 230)
        Me.Rekord_analizowany.Name = "Rekord_analizowany"
        Me.Rekord_analizowany.Size = New System.Drawing.Size(100, 20)
        Me.Rekord_analizowany.TabIndex = 53
        '
        'txtRekord
        '
        Me.txtRekord.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRekord.Location = New System.Drawing.Point(118, 251)
        Me.txtRekord.Name = "txtRekord"
        Me.txtRekord.Size = New System.Drawing.Size(100, 20)
        Me.txtRekord.TabIndex = 54
        '
        'test_Kom_X
        '
        Me.test_Kom_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.test_Kom_X.Location = New System.Drawing.Point(5, 272)
        Me.test_Kom_X.Name = "test_Kom_X"
        Me.test_Kom_X.Size = New System.Drawing.Size(100, 20)
        Me.test_Kom_X.TabIndex = 55
        '
        'test_Kom_Y
        '
        Me.test_Kom_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.test_Kom_Y.Location = New System.Drawing.Point(118, 272)
        Me.test_Kom_Y.Name = "test_Kom_Y"
        Me.test_Kom_Y.Size = New System.Drawing.Size(100, 20)
        Me.test_Kom_Y.TabIndex = 56
        '
        'TEST_wczytanie_demo_06_2018
        '
        Me.TEST_wczytanie_demo_06_2018.Location = New System.Drawing.Point(20, 302)
        Me.TEST_wczytanie_demo_06_2018.Name = "TEST_wczytanie_demo_06_2018"
        Me.TEST_wczytanie_demo_06_2018.Size = New System.Drawing.Size(192, 35)
        Me.TEST_wczytanie_demo_06_2018.TabIndex = 57
        Me.TEST_wczytanie_demo_06_2018.Text = "Wczytanie demo 06.2018"
        Me.TEST_wczytanie_demo_06_2018.UseVisualStyleBackColor = True
        '
        'demo_Telraro
        '
        Me.demo_Telraro.Location = New System.Drawing.Point(20, 342)
        Me.demo_Telraro.Name = "demo_Telraro"
        Me.demo_Telraro.Size = New System.Drawing.Size(192, 35)
        Me.demo_Telraro.TabIndex = 58
        Me.demo_Telraro.Text = "Demo miesiąca"
        Me.demo_Telraro.UseVisualStyleBackColor = True
        '
        'Klawisz_tworzenie_txt
        '
        Me.Klawisz_tworzenie_txt.Location = New System.Drawing.Point(20, 382)
        Me.Klawisz_tworzenie_txt.Name = "Klawisz_tworzenie_txt"
        Me.Klawisz_tworzenie_txt.Size = New System.Drawing.Size(192, 35)
        Me.Klawisz_tworzenie_txt.TabIndex = 59
        Me.Klawisz_tworzenie_txt.Text = "Tworzenie txt"
        Me.Klawisz_tworzenie_txt.UseVisualStyleBackColor = True
        '
        'Zdarzenia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1375, 902)
        Me.Controls.Add(Me.ramka_odczyty)
        Me.Controls.Add(Me.ramka_TEST)
        Me.Controls.Add(Me.Ekran)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Zdarzenia"
        Me.Text = "Zdarzenia"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Tabela_Rejestratory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tabela_Karty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tabela_Raport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tabela_Rejestracje, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Ekran.ResumeLayout(False)
        Me.Ekran.PerformLayout()
        Me.ramka_odczyty.ResumeLayout(False)
        Me.ramka_odczyty.PerformLayout()
        Me.ramka_TEST.ResumeLayout(False)
        Me.ramka_TEST.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Klawisz_raport_miesiaca As System.Windows.Forms.Button
    Friend WithEvents Klawisz_tworzenie_txt As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_Nominalny As System.Windows.Forms.TextBox
    Friend WithEvents txtRekord As System.Windows.Forms.TextBox
    Friend WithEvents Klawisz_drukowanie As System.Windows.Forms.Button
    Friend WithEvents Klawisz_export_PDF As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Koniec As System.Windows.Forms.Button
    Friend WithEvents TEST_wczytanie_demo_06_2018 As System.Windows.Forms.Button
    Friend WithEvents Raport_miesiac As System.Windows.Forms.ComboBox
    Friend WithEvents Raport_rok As System.Windows.Forms.ComboBox
    Friend WithEvents Tasma As System.Windows.Forms.ProgressBar

    Friend WithEvents PrintDocumentZestawienie As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialogZestawienie As System.Windows.Forms.PrintDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Rekord_analizowany As System.Windows.Forms.TextBox
    Friend WithEvents test_Kom_X As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Klawisz_Czytaj As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Sprawdz As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Ustaw_czas As System.Windows.Forms.Button
    Friend WithEvents DoOdczytania As System.Windows.Forms.TextBox
    Friend WithEvents Odczytanych As System.Windows.Forms.TextBox
    Friend WithEvents ramka_TEST As System.Windows.Forms.GroupBox
    Friend WithEvents Tabela_Rejestratory As System.Windows.Forms.DataGridView
    Friend WithEvents Ekran As System.Windows.Forms.GroupBox
    Friend WithEvents Tabela_Raport As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Karta8 As System.Windows.Forms.TextBox
    Friend WithEvents Karta7 As System.Windows.Forms.TextBox
    Friend WithEvents Karta6 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Karta5 As System.Windows.Forms.TextBox
    Friend WithEvents Karta4 As System.Windows.Forms.TextBox
    Friend WithEvents Karta3 As System.Windows.Forms.TextBox
    Friend WithEvents Karta2 As System.Windows.Forms.TextBox
    Friend WithEvents Karta1 As System.Windows.Forms.TextBox
    Friend WithEvents Tabela_Karty As System.Windows.Forms.DataGridView
    Friend WithEvents Lp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nazwisko As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumKarty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Autonum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Raport_karta As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Raport_nazwisko As System.Windows.Forms.TextBox
    Friend WithEvents Num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Godzina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zdarzen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zajeta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Typ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Adres As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Port As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents test_Kom_Y As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Wyjscie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Czas As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
