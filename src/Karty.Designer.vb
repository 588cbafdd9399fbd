<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Karty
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ramka_TEST = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.label1234 = New System.Windows.Forms.Label
        Me.test_Port = New System.Windows.Forms.TextBox
        Me.test_IP = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.test_Ktora = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.test_Autonumer = New System.Windows.Forms.TextBox
        Me.Reko = New System.Windows.Forms.TextBox
        Me.Klawisz_1000_kart = New System.Windows.Forms.Button
        Me.Ekran = New System.Windows.Forms.GroupBox
        Me.ramka_Wykaz = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Wpisywany_blad = New System.Windows.Forms.TextBox
        Me.Wpisywany_rekord = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Tabela_Rejestratory = New System.Windows.Forms.DataGridView
        Me.Linia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Adres = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Port = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ramka_klawisze = New System.Windows.Forms.GroupBox
        Me.Klawisz_Import = New System.Windows.Forms.Button
        Me.Klawisz_Export = New System.Windows.Forms.Button
        Me.Klawisz_Nowa_pozycja = New System.Windows.Forms.Button
        Me.Klawisz_Edycja = New System.Windows.Forms.Button
        Me.Klawisz_Koniec = New System.Windows.Forms.Button
        Me.Klawisz_wpisywanie_kart = New System.Windows.Forms.Button
        Me.Klawisz_sprawdzanie_kart = New System.Windows.Forms.Button
        Me.Tasma = New System.Windows.Forms.ProgressBar
        Me.Ramka_edycja = New System.Windows.Forms.GroupBox
        Me.edycjaNazwisko = New System.Windows.Forms.TextBox
        Me.edycjaKarta = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Klawisz_Zapisz = New System.Windows.Forms.Button
        Me.Klawisz_Zrezygnuj = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.Tabela_Karty = New System.Windows.Forms.DataGridView
        Me.Lp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nazwisko = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumKarty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Autonum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Timer_otwieranie_formy = New System.Windows.Forms.Timer(Me.components)
        Me.ramka_TEST.SuspendLayout()
        Me.Ekran.SuspendLayout()
        Me.ramka_Wykaz.SuspendLayout()
        CType(Me.Tabela_Rejestratory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Ramka_klawisze.SuspendLayout()
        Me.Ramka_edycja.SuspendLayout()
        CType(Me.Tabela_Karty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ramka_TEST
        '
        Me.ramka_TEST.BackColor = System.Drawing.Color.Yellow
        Me.ramka_TEST.Controls.Add(Me.Label3)
        Me.ramka_TEST.Controls.Add(Me.Label6)
        Me.ramka_TEST.Controls.Add(Me.label1234)
        Me.ramka_TEST.Controls.Add(Me.test_Port)
        Me.ramka_TEST.Controls.Add(Me.test_IP)
        Me.ramka_TEST.Controls.Add(Me.Label5)
        Me.ramka_TEST.Controls.Add(Me.test_Ktora)
        Me.ramka_TEST.Controls.Add(Me.Label2)
        Me.ramka_TEST.Controls.Add(Me.test_Autonumer)
        Me.ramka_TEST.Controls.Add(Me.Reko)
        Me.ramka_TEST.Controls.Add(Me.Klawisz_1000_kart)
        Me.ramka_TEST.Location = New System.Drawing.Point(917, 12)
        Me.ramka_TEST.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ramka_TEST.Name = "ramka_TEST"
        Me.ramka_TEST.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ramka_TEST.Size = New System.Drawing.Size(168, 280)
        Me.ramka_TEST.TabIndex = 181
        Me.ramka_TEST.TabStop = False
        Me.ramka_TEST.Text = "TEST"
        Me.ramka_TEST.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 197
        Me.Label3.Text = "błędy - który rekord"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 249)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 13)
        Me.Label6.TabIndex = 179
        Me.Label6.Text = "port"
        '
        'label1234
        '
        Me.label1234.AutoSize = True
        Me.label1234.Location = New System.Drawing.Point(7, 223)
        Me.label1234.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.label1234.Name = "label1234"
        Me.label1234.Size = New System.Drawing.Size(49, 13)
        Me.label1234.TabIndex = 178
        Me.label1234.Text = "adres_IP"
        '
        'test_Port
        '
        Me.test_Port.Location = New System.Drawing.Point(67, 246)
        Me.test_Port.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Port.Name = "test_Port"
        Me.test_Port.Size = New System.Drawing.Size(86, 20)
        Me.test_Port.TabIndex = 177
        Me.test_Port.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'test_IP
        '
        Me.test_IP.Location = New System.Drawing.Point(67, 220)
        Me.test_IP.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_IP.Name = "test_IP"
        Me.test_IP.Size = New System.Drawing.Size(86, 20)
        Me.test_IP.TabIndex = 176
        Me.test_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 197)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 175
        Me.Label5.Text = "Ktora"
        '
        'test_Ktora
        '
        Me.test_Ktora.Location = New System.Drawing.Point(67, 194)
        Me.test_Ktora.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Ktora.Name = "test_Ktora"
        Me.test_Ktora.Size = New System.Drawing.Size(86, 20)
        Me.test_Ktora.TabIndex = 174
        Me.test_Ktora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 165)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 158
        Me.Label2.Text = "Autonumer"
        '
        'test_Autonumer
        '
        Me.test_Autonumer.Location = New System.Drawing.Point(67, 162)
        Me.test_Autonumer.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.test_Autonumer.Name = "test_Autonumer"
        Me.test_Autonumer.Size = New System.Drawing.Size(86, 20)
        Me.test_Autonumer.TabIndex = 170
        Me.test_Autonumer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Reko
        '
        Me.Reko.Location = New System.Drawing.Point(67, 80)
        Me.Reko.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Reko.Name = "Reko"
        Me.Reko.Size = New System.Drawing.Size(86, 20)
        Me.Reko.TabIndex = 167
        '
        'Klawisz_1000_kart
        '
        Me.Klawisz_1000_kart.Location = New System.Drawing.Point(10, 40)
        Me.Klawisz_1000_kart.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_1000_kart.Name = "Klawisz_1000_kart"
        Me.Klawisz_1000_kart.Size = New System.Drawing.Size(143, 33)
        Me.Klawisz_1000_kart.TabIndex = 166
        Me.Klawisz_1000_kart.Text = "Wpisanie 1000 kart"
        Me.Klawisz_1000_kart.UseVisualStyleBackColor = True
        '
        'Ekran
        '
        Me.Ekran.Controls.Add(Me.ramka_Wykaz)
        Me.Ekran.Controls.Add(Me.Tabela_Rejestratory)
        Me.Ekran.Controls.Add(Me.Ramka_klawisze)
        Me.Ekran.Controls.Add(Me.Tasma)
        Me.Ekran.Controls.Add(Me.Ramka_edycja)
        Me.Ekran.Controls.Add(Me.Tabela_Karty)
        Me.Ekran.Location = New System.Drawing.Point(12, 12)
        Me.Ekran.Name = "Ekran"
        Me.Ekran.Size = New System.Drawing.Size(860, 720)
        Me.Ekran.TabIndex = 180
        Me.Ekran.TabStop = False
        '
        'ramka_Wykaz
        '
        Me.ramka_Wykaz.Controls.Add(Me.Label15)
        Me.ramka_Wykaz.Controls.Add(Me.Wpisywany_blad)
        Me.ramka_Wykaz.Controls.Add(Me.Wpisywany_rekord)
        Me.ramka_Wykaz.Controls.Add(Me.Label13)
        Me.ramka_Wykaz.Location = New System.Drawing.Point(703, 56)
        Me.ramka_Wykaz.Name = "ramka_Wykaz"
        Me.ramka_Wykaz.Size = New System.Drawing.Size(152, 94)
        Me.ramka_Wykaz.TabIndex = 342
        Me.ramka_Wykaz.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 200
        Me.Label15.Text = "karta"
        '
        'Wpisywany_blad
        '
        Me.Wpisywany_blad.BackColor = System.Drawing.SystemColors.Window
        Me.Wpisywany_blad.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Wpisywany_blad.Location = New System.Drawing.Point(56, 56)
        Me.Wpisywany_blad.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Wpisywany_blad.MaxLength = 6
        Me.Wpisywany_blad.Name = "Wpisywany_blad"
        Me.Wpisywany_blad.ReadOnly = True
        Me.Wpisywany_blad.Size = New System.Drawing.Size(86, 20)
        Me.Wpisywany_blad.TabIndex = 18
        Me.Wpisywany_blad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Wpisywany_rekord
        '
        Me.Wpisywany_rekord.BackColor = System.Drawing.Color.Yellow
        Me.Wpisywany_rekord.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Wpisywany_rekord.Location = New System.Drawing.Point(56, 20)
        Me.Wpisywany_rekord.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Wpisywany_rekord.MaxLength = 6
        Me.Wpisywany_rekord.Name = "Wpisywany_rekord"
        Me.Wpisywany_rekord.ReadOnly = True
        Me.Wpisywany_rekord.Size = New System.Drawing.Size(86, 20)
        Me.Wpisywany_rekord.TabIndex = 17
        Me.Wpisywany_rekord.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 196
        Me.Label13.Text = "błędy"
        '
        'Tabela_Rejestratory
        '
        Me.Tabela_Rejestratory.AllowUserToAddRows = False
        Me.Tabela_Rejestratory.AllowUserToDeleteRows = False
        Me.Tabela_Rejestratory.AllowUserToResizeColumns = False
        Me.Tabela_Rejestratory.AllowUserToResizeRows = False
        Me.Tabela_Rejestratory.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Tabela_Rejestratory.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Tabela_Rejestratory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Tabela_Rejestratory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabela_Rejestratory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Linia, Me.Nazwa, Me.Adres, Me.Port})
        Me.Tabela_Rejestratory.Location = New System.Drawing.Point(409, 61)
        Me.Tabela_Rejestratory.MultiSelect = False
        Me.Tabela_Rejestratory.Name = "Tabela_Rejestratory"
        Me.Tabela_Rejestratory.ReadOnly = True
        Me.Tabela_Rejestratory.RowHeadersVisible = False
        Me.Tabela_Rejestratory.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        Me.Tabela_Rejestratory.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.Tabela_Rejestratory.RowTemplate.Height = 18
        Me.Tabela_Rejestratory.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Tabela_Rejestratory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabela_Rejestratory.ShowCellToolTips = False
        Me.Tabela_Rejestratory.Size = New System.Drawing.Size(288, 80)
        Me.Tabela_Rejestratory.TabIndex = 341
        '
        'Linia
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Linia.DefaultCellStyle = DataGridViewCellStyle8
        Me.Linia.HeaderText = ""
        Me.Linia.Name = "Linia"
        Me.Linia.ReadOnly = True
        Me.Linia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Linia.Width = 20
        '
        'Nazwa
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Nazwa.DefaultCellStyle = DataGridViewCellStyle9
        Me.Nazwa.HeaderText = "Nazwa"
        Me.Nazwa.Name = "Nazwa"
        Me.Nazwa.ReadOnly = True
        Me.Nazwa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nazwa.Width = 260
        '
        'Adres
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Adres.DefaultCellStyle = DataGridViewCellStyle10
        Me.Adres.HeaderText = "adres IP"
        Me.Adres.Name = "Adres"
        Me.Adres.ReadOnly = True
        Me.Adres.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Adres.Width = 150
        '
        'Port
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Port.DefaultCellStyle = DataGridViewCellStyle11
        Me.Port.HeaderText = "Port"
        Me.Port.Name = "Port"
        Me.Port.ReadOnly = True
        Me.Port.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Ramka_klawisze
        '
        Me.Ramka_klawisze.Controls.Add(Me.Klawisz_Import)
        Me.Ramka_klawisze.Controls.Add(Me.Klawisz_Export)
        Me.Ramka_klawisze.Controls.Add(Me.Klawisz_Nowa_pozycja)
        Me.Ramka_klawisze.Controls.Add(Me.Klawisz_Edycja)
        Me.Ramka_klawisze.Controls.Add(Me.Klawisz_Koniec)
        Me.Ramka_klawisze.Controls.Add(Me.Klawisz_wpisywanie_kart)
        Me.Ramka_klawisze.Controls.Add(Me.Klawisz_sprawdzanie_kart)
        Me.Ramka_klawisze.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ramka_klawisze.Location = New System.Drawing.Point(5, 8)
        Me.Ramka_klawisze.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Ramka_klawisze.Name = "Ramka_klawisze"
        Me.Ramka_klawisze.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Ramka_klawisze.Size = New System.Drawing.Size(850, 47)
        Me.Ramka_klawisze.TabIndex = 178
        Me.Ramka_klawisze.TabStop = False
        '
        'Klawisz_Import
        '
        Me.Klawisz_Import.Location = New System.Drawing.Point(202, 8)
        Me.Klawisz_Import.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Import.Name = "Klawisz_Import"
        Me.Klawisz_Import.Size = New System.Drawing.Size(95, 35)
        Me.Klawisz_Import.TabIndex = 192
        Me.Klawisz_Import.Text = "Import"
        Me.Klawisz_Import.UseVisualStyleBackColor = True
        '
        'Klawisz_Export
        '
        Me.Klawisz_Export.Location = New System.Drawing.Point(301, 8)
        Me.Klawisz_Export.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Export.Name = "Klawisz_Export"
        Me.Klawisz_Export.Size = New System.Drawing.Size(95, 35)
        Me.Klawisz_Export.TabIndex = 191
        Me.Klawisz_Export.Text = "Export"
        Me.Klawisz_Export.UseVisualStyleBackColor = True
        '
        'Klawisz_Nowa_pozycja
        '
        Me.Klawisz_Nowa_pozycja.Location = New System.Drawing.Point(4, 8)
        Me.Klawisz_Nowa_pozycja.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Nowa_pozycja.Name = "Klawisz_Nowa_pozycja"
        Me.Klawisz_Nowa_pozycja.Size = New System.Drawing.Size(95, 35)
        Me.Klawisz_Nowa_pozycja.TabIndex = 18
        Me.Klawisz_Nowa_pozycja.Text = "Nowa osoba"
        Me.Klawisz_Nowa_pozycja.UseVisualStyleBackColor = True
        '
        'Klawisz_Edycja
        '
        Me.Klawisz_Edycja.Location = New System.Drawing.Point(103, 8)
        Me.Klawisz_Edycja.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Edycja.Name = "Klawisz_Edycja"
        Me.Klawisz_Edycja.Size = New System.Drawing.Size(95, 35)
        Me.Klawisz_Edycja.TabIndex = 26
        Me.Klawisz_Edycja.Text = "Edycja"
        Me.Klawisz_Edycja.UseVisualStyleBackColor = True
        '
        'Klawisz_Koniec
        '
        Me.Klawisz_Koniec.Location = New System.Drawing.Point(698, 8)
        Me.Klawisz_Koniec.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Koniec.Name = "Klawisz_Koniec"
        Me.Klawisz_Koniec.Size = New System.Drawing.Size(147, 35)
        Me.Klawisz_Koniec.TabIndex = 74
        Me.Klawisz_Koniec.Text = "Koniec"
        Me.Klawisz_Koniec.UseVisualStyleBackColor = True
        '
        'Klawisz_wpisywanie_kart
        '
        Me.Klawisz_wpisywanie_kart.Location = New System.Drawing.Point(405, 8)
        Me.Klawisz_wpisywanie_kart.Name = "Klawisz_wpisywanie_kart"
        Me.Klawisz_wpisywanie_kart.Size = New System.Drawing.Size(140, 35)
        Me.Klawisz_wpisywanie_kart.TabIndex = 189
        Me.Klawisz_wpisywanie_kart.Text = "Wpisywanie kart"
        Me.Klawisz_wpisywanie_kart.UseVisualStyleBackColor = True
        '
        'Klawisz_sprawdzanie_kart
        '
        Me.Klawisz_sprawdzanie_kart.Location = New System.Drawing.Point(551, 8)
        Me.Klawisz_sprawdzanie_kart.Name = "Klawisz_sprawdzanie_kart"
        Me.Klawisz_sprawdzanie_kart.Size = New System.Drawing.Size(140, 35)
        Me.Klawisz_sprawdzanie_kart.TabIndex = 190
        Me.Klawisz_sprawdzanie_kart.Text = "Sprawdzanie kart"
        Me.Klawisz_sprawdzanie_kart.UseVisualStyleBackColor = True
        '
        'Tasma
        '
        Me.Tasma.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Tasma.Location = New System.Drawing.Point(4, 58)
        Me.Tasma.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Tasma.Name = "Tasma"
        Me.Tasma.Size = New System.Drawing.Size(400, 15)
        Me.Tasma.TabIndex = 64
        '
        'Ramka_edycja
        '
        Me.Ramka_edycja.Controls.Add(Me.edycjaNazwisko)
        Me.Ramka_edycja.Controls.Add(Me.edycjaKarta)
        Me.Ramka_edycja.Controls.Add(Me.Label1)
        Me.Ramka_edycja.Controls.Add(Me.Klawisz_Zapisz)
        Me.Ramka_edycja.Controls.Add(Me.Klawisz_Zrezygnuj)
        Me.Ramka_edycja.Controls.Add(Me.Label18)
        Me.Ramka_edycja.Enabled = False
        Me.Ramka_edycja.Location = New System.Drawing.Point(408, 147)
        Me.Ramka_edycja.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Ramka_edycja.Name = "Ramka_edycja"
        Me.Ramka_edycja.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Ramka_edycja.Size = New System.Drawing.Size(447, 143)
        Me.Ramka_edycja.TabIndex = 65
        Me.Ramka_edycja.TabStop = False
        '
        'edycjaNazwisko
        '
        Me.edycjaNazwisko.BackColor = System.Drawing.SystemColors.Window
        Me.edycjaNazwisko.Location = New System.Drawing.Point(10, 22)
        Me.edycjaNazwisko.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.edycjaNazwisko.MaxLength = 60
        Me.edycjaNazwisko.Name = "edycjaNazwisko"
        Me.edycjaNazwisko.Size = New System.Drawing.Size(427, 20)
        Me.edycjaNazwisko.TabIndex = 14
        '
        'edycjaKarta
        '
        Me.edycjaKarta.BackColor = System.Drawing.SystemColors.Window
        Me.edycjaKarta.Location = New System.Drawing.Point(10, 61)
        Me.edycjaKarta.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.edycjaKarta.MaxLength = 8
        Me.edycjaKarta.Name = "edycjaKarta"
        Me.edycjaKarta.Size = New System.Drawing.Size(110, 20)
        Me.edycjaKarta.TabIndex = 38
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(21, 46)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 12)
        Me.Label1.TabIndex = 154
        Me.Label1.Text = "Karta"
        '
        'Klawisz_Zapisz
        '
        Me.Klawisz_Zapisz.Location = New System.Drawing.Point(10, 98)
        Me.Klawisz_Zapisz.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Zapisz.Name = "Klawisz_Zapisz"
        Me.Klawisz_Zapisz.Size = New System.Drawing.Size(116, 30)
        Me.Klawisz_Zapisz.TabIndex = 25
        Me.Klawisz_Zapisz.Text = "Zapisz"
        Me.Klawisz_Zapisz.UseVisualStyleBackColor = True
        '
        'Klawisz_Zrezygnuj
        '
        Me.Klawisz_Zrezygnuj.Location = New System.Drawing.Point(130, 98)
        Me.Klawisz_Zrezygnuj.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Klawisz_Zrezygnuj.Name = "Klawisz_Zrezygnuj"
        Me.Klawisz_Zrezygnuj.Size = New System.Drawing.Size(116, 30)
        Me.Klawisz_Zrezygnuj.TabIndex = 67
        Me.Klawisz_Zrezygnuj.Text = "Zrezygnuj"
        Me.Klawisz_Zrezygnuj.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label18.Location = New System.Drawing.Point(18, 10)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 12)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "Nazwisko i imię"
        '
        'Tabela_Karty
        '
        Me.Tabela_Karty.AllowUserToAddRows = False
        Me.Tabela_Karty.AllowUserToDeleteRows = False
        Me.Tabela_Karty.AllowUserToResizeColumns = False
        Me.Tabela_Karty.AllowUserToResizeRows = False
        Me.Tabela_Karty.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Tabela_Karty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Tabela_Karty.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.Tabela_Karty.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabela_Karty.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Lp, Me.Nazwisko, Me.NumKarty, Me.Autonum})
        Me.Tabela_Karty.Location = New System.Drawing.Point(4, 80)
        Me.Tabela_Karty.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Tabela_Karty.MultiSelect = False
        Me.Tabela_Karty.Name = "Tabela_Karty"
        Me.Tabela_Karty.ReadOnly = True
        Me.Tabela_Karty.RowHeadersVisible = False
        Me.Tabela_Karty.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.Tabela_Karty.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.Tabela_Karty.RowTemplate.Height = 18
        Me.Tabela_Karty.RowTemplate.ReadOnly = True
        Me.Tabela_Karty.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Tabela_Karty.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Tabela_Karty.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Tabela_Karty.ShowCellToolTips = False
        Me.Tabela_Karty.Size = New System.Drawing.Size(400, 634)
        Me.Tabela_Karty.TabIndex = 61
        '
        'Lp
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Lp.DefaultCellStyle = DataGridViewCellStyle6
        Me.Lp.HeaderText = "Lp"
        Me.Lp.MaxInputLength = 5
        Me.Lp.Name = "Lp"
        Me.Lp.ReadOnly = True
        Me.Lp.Width = 40
        '
        'Nazwisko
        '
        Me.Nazwisko.HeaderText = "Nazwisko"
        Me.Nazwisko.Name = "Nazwisko"
        Me.Nazwisko.ReadOnly = True
        Me.Nazwisko.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nazwisko.Width = 240
        '
        'NumKarty
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NumKarty.DefaultCellStyle = DataGridViewCellStyle5
        Me.NumKarty.HeaderText = "NumKarty"
        Me.NumKarty.MaxInputLength = 14
        Me.NumKarty.Name = "NumKarty"
        Me.NumKarty.ReadOnly = True
        '
        'Autonum
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Autonum.DefaultCellStyle = DataGridViewCellStyle3
        Me.Autonum.HeaderText = "Autonum"
        Me.Autonum.Name = "Autonum"
        Me.Autonum.ReadOnly = True
        Me.Autonum.Width = 200
        '
        'Timer_otwieranie_formy
        '
        '
        'Karty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1377, 793)
        Me.Controls.Add(Me.ramka_TEST)
        Me.Controls.Add(Me.Ekran)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Karty"
        Me.Text = "Karty"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ramka_TEST.ResumeLayout(False)
        Me.ramka_TEST.PerformLayout()
        Me.Ekran.ResumeLayout(False)
        Me.ramka_Wykaz.ResumeLayout(False)
        Me.ramka_Wykaz.PerformLayout()
        CType(Me.Tabela_Rejestratory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Ramka_klawisze.ResumeLayout(False)
        Me.Ramka_edycja.ResumeLayout(False)
        Me.Ramka_edycja.PerformLayout()
        CType(Me.Tabela_Karty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ramka_TEST As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents label1234 As System.Windows.Forms.Label
    Friend WithEvents test_Port As System.Windows.Forms.TextBox
    Friend WithEvents test_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents test_Ktora As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents test_Autonumer As System.Windows.Forms.TextBox
    Friend WithEvents Reko As System.Windows.Forms.TextBox
    Friend WithEvents Klawisz_1000_kart As System.Windows.Forms.Button
    Friend WithEvents Ekran As System.Windows.Forms.GroupBox
    Friend WithEvents Ramka_klawisze As System.Windows.Forms.GroupBox
    Friend WithEvents Klawisz_Nowa_pozycja As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Edycja As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Koniec As System.Windows.Forms.Button
    Friend WithEvents Tasma As System.Windows.Forms.ProgressBar
    Friend WithEvents Ramka_edycja As System.Windows.Forms.GroupBox
    Friend WithEvents edycjaNazwisko As System.Windows.Forms.TextBox
    Friend WithEvents edycjaKarta As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Klawisz_Zapisz As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Zrezygnuj As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Tabela_Karty As System.Windows.Forms.DataGridView
    Friend WithEvents Timer_otwieranie_formy As System.Windows.Forms.Timer
    Friend WithEvents Tabela_Rejestratory As System.Windows.Forms.DataGridView
    Friend WithEvents ramka_Wykaz As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Klawisz_sprawdzanie_kart As System.Windows.Forms.Button
    Friend WithEvents Klawisz_wpisywanie_kart As System.Windows.Forms.Button
    Friend WithEvents Linia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Adres As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Port As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Wpisywany_blad As System.Windows.Forms.TextBox
    Friend WithEvents Wpisywany_rekord As System.Windows.Forms.TextBox
    Friend WithEvents Lp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nazwisko As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumKarty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Autonum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Klawisz_Import As System.Windows.Forms.Button
    Friend WithEvents Klawisz_Export As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
