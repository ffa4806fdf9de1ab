<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tbVersion = New System.Windows.Forms.TextBox()
        Me.gbAdressdaten = New System.Windows.Forms.GroupBox()
        Me.tbSkonto = New System.Windows.Forms.TextBox()
        Me.lblSkonto = New System.Windows.Forms.Label()
        Me.tbNettoFaelligkeit = New System.Windows.Forms.TextBox()
        Me.lblNettoFaelligkeit = New System.Windows.Forms.Label()
        Me.tbOrt = New System.Windows.Forms.TextBox()
        Me.tbPLZ = New System.Windows.Forms.TextBox()
        Me.tbLand = New System.Windows.Forms.TextBox()
        Me.tbStrasse = New System.Windows.Forms.TextBox()
        Me.tbName3 = New System.Windows.Forms.TextBox()
        Me.tbName2 = New System.Windows.Forms.TextBox()
        Me.tbName1 = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.lblPLZ = New System.Windows.Forms.Label()
        Me.lblLand = New System.Windows.Forms.Label()
        Me.lblStrasse = New System.Windows.Forms.Label()
        Me.lblName3 = New System.Windows.Forms.Label()
        Me.lblName2 = New System.Windows.Forms.Label()
        Me.lblName1 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lbDateien = New System.Windows.Forms.ListBox()
        Me.gbKopfdaten = New System.Windows.Forms.GroupBox()
        Me.tbVorgangsDat = New System.Windows.Forms.TextBox()
        Me.tbSachbearbeiter = New System.Windows.Forms.TextBox()
        Me.tbWaehrungsKz = New System.Windows.Forms.TextBox()
        Me.tbLieferDat = New System.Windows.Forms.TextBox()
        Me.tbVorgangsNr = New System.Windows.Forms.TextBox()
        Me.tbKundenauftragstext = New System.Windows.Forms.TextBox()
        Me.tbAnfrageNr = New System.Windows.Forms.TextBox()
        Me.tbAnfrageart = New System.Windows.Forms.TextBox()
        Me.tbLieferantenNr = New System.Windows.Forms.TextBox()
        Me.tbKundenNr = New System.Windows.Forms.TextBox()
        Me.lblVorgangsDat = New System.Windows.Forms.Label()
        Me.lblSachbearbeiter = New System.Windows.Forms.Label()
        Me.lblWaehrungsKz = New System.Windows.Forms.Label()
        Me.lblLieferDat = New System.Windows.Forms.Label()
        Me.lblVorgangsNr = New System.Windows.Forms.Label()
        Me.lblKundenauftragstext = New System.Windows.Forms.Label()
        Me.lblAnfrageNr = New System.Windows.Forms.Label()
        Me.lblLieferantenNr = New System.Windows.Forms.Label()
        Me.lblKundenNr = New System.Windows.Forms.Label()
        Me.lblAnfrageart = New System.Windows.Forms.Label()
        Me.gbPositionsdaten = New System.Windows.Forms.GroupBox()
        Me.dgvPositionsdaten = New System.Windows.Forms.DataGridView()
        Me.fbdUGL = New System.Windows.Forms.FolderBrowserDialog()
        Me.pbALVEDORLogo = New System.Windows.Forms.PictureBox()
        Me.btnAuswahl = New System.Windows.Forms.Button()
        Me.tbUglPfad = New System.Windows.Forms.TextBox()
        Me.btnSchließen = New System.Windows.Forms.Button()
        Me.bindingSourcePosListe = New System.Windows.Forms.BindingSource(Me.components)
        Me.PosNrHW = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PosNrGH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Artikelnummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Positionstext = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PosMenge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Einheit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Listenpreis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NettoEinzelpreis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NettoGesamtpreis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rabatt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LVNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PosKennz = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Positionstyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lagerkennzeichen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbAdressdaten.SuspendLayout()
        Me.gbKopfdaten.SuspendLayout()
        Me.gbPositionsdaten.SuspendLayout()
        CType(Me.dgvPositionsdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbALVEDORLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bindingSourcePosListe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbVersion
        '
        Me.tbVersion.Location = New System.Drawing.Point(793, 270)
        Me.tbVersion.Name = "tbVersion"
        Me.tbVersion.ReadOnly = true
        Me.tbVersion.Size = New System.Drawing.Size(37, 20)
        Me.tbVersion.TabIndex = 21
        '
        'gbAdressdaten
        '
        Me.gbAdressdaten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbAdressdaten.Controls.Add(Me.tbSkonto)
        Me.gbAdressdaten.Controls.Add(Me.lblSkonto)
        Me.gbAdressdaten.Controls.Add(Me.tbNettoFaelligkeit)
        Me.gbAdressdaten.Controls.Add(Me.lblNettoFaelligkeit)
        Me.gbAdressdaten.Controls.Add(Me.tbOrt)
        Me.gbAdressdaten.Controls.Add(Me.tbPLZ)
        Me.gbAdressdaten.Controls.Add(Me.tbLand)
        Me.gbAdressdaten.Controls.Add(Me.tbStrasse)
        Me.gbAdressdaten.Controls.Add(Me.tbName3)
        Me.gbAdressdaten.Controls.Add(Me.tbName2)
        Me.gbAdressdaten.Controls.Add(Me.tbName1)
        Me.gbAdressdaten.Controls.Add(Me.lblOrt)
        Me.gbAdressdaten.Controls.Add(Me.lblPLZ)
        Me.gbAdressdaten.Controls.Add(Me.lblLand)
        Me.gbAdressdaten.Controls.Add(Me.lblStrasse)
        Me.gbAdressdaten.Controls.Add(Me.lblName3)
        Me.gbAdressdaten.Controls.Add(Me.lblName2)
        Me.gbAdressdaten.Controls.Add(Me.lblName1)
        Me.gbAdressdaten.Location = New System.Drawing.Point(710, 12)
        Me.gbAdressdaten.Name = "gbAdressdaten"
        Me.gbAdressdaten.Size = New System.Drawing.Size(354, 252)
        Me.gbAdressdaten.TabIndex = 20
        Me.gbAdressdaten.TabStop = false
        Me.gbAdressdaten.Text = "Adressdaten"
        '
        'tbSkonto
        '
        Me.tbSkonto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSkonto.Location = New System.Drawing.Point(127, 223)
        Me.tbSkonto.Name = "tbSkonto"
        Me.tbSkonto.ReadOnly = true
        Me.tbSkonto.Size = New System.Drawing.Size(221, 20)
        Me.tbSkonto.TabIndex = 36
        Me.tbSkonto.Visible = false
        '
        'lblSkonto
        '
        Me.lblSkonto.AutoSize = true
        Me.lblSkonto.Location = New System.Drawing.Point(11, 225)
        Me.lblSkonto.Name = "lblSkonto"
        Me.lblSkonto.Size = New System.Drawing.Size(110, 13)
        Me.lblSkonto.TabIndex = 35
        Me.lblSkonto.Text = "Skontofähiger Betrag:"
        Me.lblSkonto.Visible = false
        '
        'tbNettoFaelligkeit
        '
        Me.tbNettoFaelligkeit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNettoFaelligkeit.Location = New System.Drawing.Point(127, 199)
        Me.tbNettoFaelligkeit.Name = "tbNettoFaelligkeit"
        Me.tbNettoFaelligkeit.ReadOnly = true
        Me.tbNettoFaelligkeit.Size = New System.Drawing.Size(221, 20)
        Me.tbNettoFaelligkeit.TabIndex = 34
        Me.tbNettoFaelligkeit.Visible = false
        '
        'lblNettoFaelligkeit
        '
        Me.lblNettoFaelligkeit.AutoSize = true
        Me.lblNettoFaelligkeit.Location = New System.Drawing.Point(11, 201)
        Me.lblNettoFaelligkeit.Name = "lblNettoFaelligkeit"
        Me.lblNettoFaelligkeit.Size = New System.Drawing.Size(80, 13)
        Me.lblNettoFaelligkeit.TabIndex = 33
        Me.lblNettoFaelligkeit.Text = "Netto-Fälligkeit:"
        Me.lblNettoFaelligkeit.Visible = false
        '
        'tbOrt
        '
        Me.tbOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOrt.Location = New System.Drawing.Point(72, 175)
        Me.tbOrt.Name = "tbOrt"
        Me.tbOrt.ReadOnly = true
        Me.tbOrt.Size = New System.Drawing.Size(276, 20)
        Me.tbOrt.TabIndex = 32
        '
        'tbPLZ
        '
        Me.tbPLZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPLZ.Location = New System.Drawing.Point(72, 150)
        Me.tbPLZ.Name = "tbPLZ"
        Me.tbPLZ.ReadOnly = true
        Me.tbPLZ.Size = New System.Drawing.Size(276, 20)
        Me.tbPLZ.TabIndex = 31
        '
        'tbLand
        '
        Me.tbLand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbLand.Location = New System.Drawing.Point(72, 124)
        Me.tbLand.Name = "tbLand"
        Me.tbLand.ReadOnly = true
        Me.tbLand.Size = New System.Drawing.Size(276, 20)
        Me.tbLand.TabIndex = 30
        '
        'tbStrasse
        '
        Me.tbStrasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbStrasse.Location = New System.Drawing.Point(72, 99)
        Me.tbStrasse.Name = "tbStrasse"
        Me.tbStrasse.ReadOnly = true
        Me.tbStrasse.Size = New System.Drawing.Size(276, 20)
        Me.tbStrasse.TabIndex = 29
        '
        'tbName3
        '
        Me.tbName3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbName3.Location = New System.Drawing.Point(72, 73)
        Me.tbName3.Name = "tbName3"
        Me.tbName3.ReadOnly = true
        Me.tbName3.Size = New System.Drawing.Size(276, 20)
        Me.tbName3.TabIndex = 28
        '
        'tbName2
        '
        Me.tbName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbName2.Location = New System.Drawing.Point(72, 46)
        Me.tbName2.Name = "tbName2"
        Me.tbName2.ReadOnly = true
        Me.tbName2.Size = New System.Drawing.Size(276, 20)
        Me.tbName2.TabIndex = 27
        '
        'tbName1
        '
        Me.tbName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbName1.Location = New System.Drawing.Point(72, 18)
        Me.tbName1.Name = "tbName1"
        Me.tbName1.ReadOnly = true
        Me.tbName1.Size = New System.Drawing.Size(276, 20)
        Me.tbName1.TabIndex = 26
        '
        'lblOrt
        '
        Me.lblOrt.AutoSize = true
        Me.lblOrt.Location = New System.Drawing.Point(11, 177)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(24, 13)
        Me.lblOrt.TabIndex = 25
        Me.lblOrt.Text = "Ort:"
        '
        'lblPLZ
        '
        Me.lblPLZ.AutoSize = true
        Me.lblPLZ.Location = New System.Drawing.Point(11, 153)
        Me.lblPLZ.Name = "lblPLZ"
        Me.lblPLZ.Size = New System.Drawing.Size(30, 13)
        Me.lblPLZ.TabIndex = 24
        Me.lblPLZ.Text = "PLZ:"
        '
        'lblLand
        '
        Me.lblLand.AutoSize = true
        Me.lblLand.Location = New System.Drawing.Point(11, 127)
        Me.lblLand.Name = "lblLand"
        Me.lblLand.Size = New System.Drawing.Size(34, 13)
        Me.lblLand.TabIndex = 23
        Me.lblLand.Text = "Land:"
        '
        'lblStrasse
        '
        Me.lblStrasse.AutoSize = true
        Me.lblStrasse.Location = New System.Drawing.Point(11, 102)
        Me.lblStrasse.Name = "lblStrasse"
        Me.lblStrasse.Size = New System.Drawing.Size(41, 13)
        Me.lblStrasse.TabIndex = 22
        Me.lblStrasse.Text = "Straße:"
        '
        'lblName3
        '
        Me.lblName3.AutoSize = true
        Me.lblName3.Location = New System.Drawing.Point(11, 76)
        Me.lblName3.Name = "lblName3"
        Me.lblName3.Size = New System.Drawing.Size(44, 13)
        Me.lblName3.TabIndex = 21
        Me.lblName3.Text = "Name3:"
        '
        'lblName2
        '
        Me.lblName2.AutoSize = true
        Me.lblName2.Location = New System.Drawing.Point(11, 49)
        Me.lblName2.Name = "lblName2"
        Me.lblName2.Size = New System.Drawing.Size(44, 13)
        Me.lblName2.TabIndex = 20
        Me.lblName2.Text = "Name2:"
        '
        'lblName1
        '
        Me.lblName1.AutoSize = true
        Me.lblName1.Location = New System.Drawing.Point(11, 21)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(44, 13)
        Me.lblName1.TabIndex = 19
        Me.lblName1.Text = "Name1:"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = true
        Me.lblVersion.Location = New System.Drawing.Point(717, 273)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(70, 13)
        Me.lblVersion.TabIndex = 22
        Me.lblVersion.Text = "UGL Version:"
        '
        'lbDateien
        '
        Me.lbDateien.FormattingEnabled = true
        Me.lbDateien.HorizontalExtent = 3
        Me.lbDateien.HorizontalScrollbar = true
        Me.lbDateien.Location = New System.Drawing.Point(12, 42)
        Me.lbDateien.Name = "lbDateien"
        Me.lbDateien.Size = New System.Drawing.Size(260, 238)
        Me.lbDateien.Sorted = true
        Me.lbDateien.TabIndex = 18
        '
        'gbKopfdaten
        '
        Me.gbKopfdaten.Controls.Add(Me.tbVorgangsDat)
        Me.gbKopfdaten.Controls.Add(Me.tbSachbearbeiter)
        Me.gbKopfdaten.Controls.Add(Me.tbWaehrungsKz)
        Me.gbKopfdaten.Controls.Add(Me.tbLieferDat)
        Me.gbKopfdaten.Controls.Add(Me.tbVorgangsNr)
        Me.gbKopfdaten.Controls.Add(Me.tbKundenauftragstext)
        Me.gbKopfdaten.Controls.Add(Me.tbAnfrageNr)
        Me.gbKopfdaten.Controls.Add(Me.tbAnfrageart)
        Me.gbKopfdaten.Controls.Add(Me.tbLieferantenNr)
        Me.gbKopfdaten.Controls.Add(Me.tbKundenNr)
        Me.gbKopfdaten.Controls.Add(Me.lblVorgangsDat)
        Me.gbKopfdaten.Controls.Add(Me.lblSachbearbeiter)
        Me.gbKopfdaten.Controls.Add(Me.lblWaehrungsKz)
        Me.gbKopfdaten.Controls.Add(Me.lblLieferDat)
        Me.gbKopfdaten.Controls.Add(Me.lblVorgangsNr)
        Me.gbKopfdaten.Controls.Add(Me.lblKundenauftragstext)
        Me.gbKopfdaten.Controls.Add(Me.lblAnfrageNr)
        Me.gbKopfdaten.Controls.Add(Me.lblLieferantenNr)
        Me.gbKopfdaten.Controls.Add(Me.lblKundenNr)
        Me.gbKopfdaten.Controls.Add(Me.lblAnfrageart)
        Me.gbKopfdaten.Location = New System.Drawing.Point(278, 12)
        Me.gbKopfdaten.Name = "gbKopfdaten"
        Me.gbKopfdaten.Size = New System.Drawing.Size(426, 275)
        Me.gbKopfdaten.TabIndex = 19
        Me.gbKopfdaten.TabStop = false
        Me.gbKopfdaten.Text = "Kopfdaten"
        '
        'tbVorgangsDat
        '
        Me.tbVorgangsDat.Location = New System.Drawing.Point(131, 245)
        Me.tbVorgangsDat.Name = "tbVorgangsDat"
        Me.tbVorgangsDat.ReadOnly = true
        Me.tbVorgangsDat.Size = New System.Drawing.Size(284, 20)
        Me.tbVorgangsDat.TabIndex = 35
        '
        'tbSachbearbeiter
        '
        Me.tbSachbearbeiter.Location = New System.Drawing.Point(131, 221)
        Me.tbSachbearbeiter.Name = "tbSachbearbeiter"
        Me.tbSachbearbeiter.ReadOnly = true
        Me.tbSachbearbeiter.Size = New System.Drawing.Size(284, 20)
        Me.tbSachbearbeiter.TabIndex = 34
        '
        'tbWaehrungsKz
        '
        Me.tbWaehrungsKz.Location = New System.Drawing.Point(131, 198)
        Me.tbWaehrungsKz.Name = "tbWaehrungsKz"
        Me.tbWaehrungsKz.ReadOnly = true
        Me.tbWaehrungsKz.Size = New System.Drawing.Size(284, 20)
        Me.tbWaehrungsKz.TabIndex = 33
        '
        'tbLieferDat
        '
        Me.tbLieferDat.Location = New System.Drawing.Point(131, 174)
        Me.tbLieferDat.Name = "tbLieferDat"
        Me.tbLieferDat.ReadOnly = true
        Me.tbLieferDat.Size = New System.Drawing.Size(284, 20)
        Me.tbLieferDat.TabIndex = 32
        '
        'tbVorgangsNr
        '
        Me.tbVorgangsNr.Location = New System.Drawing.Point(131, 150)
        Me.tbVorgangsNr.Name = "tbVorgangsNr"
        Me.tbVorgangsNr.ReadOnly = true
        Me.tbVorgangsNr.Size = New System.Drawing.Size(284, 20)
        Me.tbVorgangsNr.TabIndex = 31
        '
        'tbKundenauftragstext
        '
        Me.tbKundenauftragstext.Location = New System.Drawing.Point(131, 124)
        Me.tbKundenauftragstext.Name = "tbKundenauftragstext"
        Me.tbKundenauftragstext.ReadOnly = true
        Me.tbKundenauftragstext.Size = New System.Drawing.Size(284, 20)
        Me.tbKundenauftragstext.TabIndex = 30
        '
        'tbAnfrageNr
        '
        Me.tbAnfrageNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbAnfrageNr.Location = New System.Drawing.Point(131, 99)
        Me.tbAnfrageNr.Name = "tbAnfrageNr"
        Me.tbAnfrageNr.ReadOnly = true
        Me.tbAnfrageNr.Size = New System.Drawing.Size(284, 20)
        Me.tbAnfrageNr.TabIndex = 29
        '
        'tbAnfrageart
        '
        Me.tbAnfrageart.BackColor = System.Drawing.SystemColors.Control
        Me.tbAnfrageart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbAnfrageart.Location = New System.Drawing.Point(131, 73)
        Me.tbAnfrageart.Name = "tbAnfrageart"
        Me.tbAnfrageart.ReadOnly = true
        Me.tbAnfrageart.Size = New System.Drawing.Size(284, 20)
        Me.tbAnfrageart.TabIndex = 28
        '
        'tbLieferantenNr
        '
        Me.tbLieferantenNr.Location = New System.Drawing.Point(131, 46)
        Me.tbLieferantenNr.Name = "tbLieferantenNr"
        Me.tbLieferantenNr.ReadOnly = true
        Me.tbLieferantenNr.Size = New System.Drawing.Size(284, 20)
        Me.tbLieferantenNr.TabIndex = 27
        '
        'tbKundenNr
        '
        Me.tbKundenNr.Location = New System.Drawing.Point(131, 18)
        Me.tbKundenNr.Name = "tbKundenNr"
        Me.tbKundenNr.ReadOnly = true
        Me.tbKundenNr.Size = New System.Drawing.Size(284, 20)
        Me.tbKundenNr.TabIndex = 16
        '
        'lblVorgangsDat
        '
        Me.lblVorgangsDat.AutoSize = true
        Me.lblVorgangsDat.Location = New System.Drawing.Point(6, 248)
        Me.lblVorgangsDat.Name = "lblVorgangsDat"
        Me.lblVorgangsDat.Size = New System.Drawing.Size(84, 13)
        Me.lblVorgangsDat.TabIndex = 26
        Me.lblVorgangsDat.Text = "Vorgangsdatum:"
        '
        'lblSachbearbeiter
        '
        Me.lblSachbearbeiter.AutoSize = true
        Me.lblSachbearbeiter.Location = New System.Drawing.Point(5, 226)
        Me.lblSachbearbeiter.Name = "lblSachbearbeiter"
        Me.lblSachbearbeiter.Size = New System.Drawing.Size(82, 13)
        Me.lblSachbearbeiter.TabIndex = 25
        Me.lblSachbearbeiter.Text = "Sachbearbeiter:"
        '
        'lblWaehrungsKz
        '
        Me.lblWaehrungsKz.AutoSize = true
        Me.lblWaehrungsKz.Location = New System.Drawing.Point(5, 202)
        Me.lblWaehrungsKz.Name = "lblWaehrungsKz"
        Me.lblWaehrungsKz.Size = New System.Drawing.Size(120, 13)
        Me.lblWaehrungsKz.TabIndex = 24
        Me.lblWaehrungsKz.Text = "Währungskennzeichen:"
        '
        'lblLieferDat
        '
        Me.lblLieferDat.AutoSize = true
        Me.lblLieferDat.Location = New System.Drawing.Point(5, 178)
        Me.lblLieferDat.Name = "lblLieferDat"
        Me.lblLieferDat.Size = New System.Drawing.Size(65, 13)
        Me.lblLieferDat.TabIndex = 23
        Me.lblLieferDat.Text = "Lieferdatum:"
        '
        'lblVorgangsNr
        '
        Me.lblVorgangsNr.AutoSize = true
        Me.lblVorgangsNr.Location = New System.Drawing.Point(5, 153)
        Me.lblVorgangsNr.Name = "lblVorgangsNr"
        Me.lblVorgangsNr.Size = New System.Drawing.Size(92, 13)
        Me.lblVorgangsNr.TabIndex = 22
        Me.lblVorgangsNr.Text = "Vorgangsnummer:"
        '
        'lblKundenauftragstext
        '
        Me.lblKundenauftragstext.AutoSize = true
        Me.lblKundenauftragstext.Location = New System.Drawing.Point(5, 127)
        Me.lblKundenauftragstext.Name = "lblKundenauftragstext"
        Me.lblKundenauftragstext.Size = New System.Drawing.Size(102, 13)
        Me.lblKundenauftragstext.TabIndex = 21
        Me.lblKundenauftragstext.Text = "Kundenauftragstext:"
        '
        'lblAnfrageNr
        '
        Me.lblAnfrageNr.AutoSize = true
        Me.lblAnfrageNr.Location = New System.Drawing.Point(5, 102)
        Me.lblAnfrageNr.Name = "lblAnfrageNr"
        Me.lblAnfrageNr.Size = New System.Drawing.Size(58, 13)
        Me.lblAnfrageNr.TabIndex = 20
        Me.lblAnfrageNr.Text = "AnfrageNr:"
        '
        'lblLieferantenNr
        '
        Me.lblLieferantenNr.AutoSize = true
        Me.lblLieferantenNr.Location = New System.Drawing.Point(5, 49)
        Me.lblLieferantenNr.Name = "lblLieferantenNr"
        Me.lblLieferantenNr.Size = New System.Drawing.Size(100, 13)
        Me.lblLieferantenNr.TabIndex = 19
        Me.lblLieferantenNr.Text = "Lieferantennummer:"
        '
        'lblKundenNr
        '
        Me.lblKundenNr.AutoSize = true
        Me.lblKundenNr.Location = New System.Drawing.Point(5, 21)
        Me.lblKundenNr.Name = "lblKundenNr"
        Me.lblKundenNr.Size = New System.Drawing.Size(84, 13)
        Me.lblKundenNr.TabIndex = 18
        Me.lblKundenNr.Text = "Kundennummer:"
        '
        'lblAnfrageart
        '
        Me.lblAnfrageart.AutoSize = true
        Me.lblAnfrageart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAnfrageart.Location = New System.Drawing.Point(5, 76)
        Me.lblAnfrageart.Name = "lblAnfrageart"
        Me.lblAnfrageart.Size = New System.Drawing.Size(59, 13)
        Me.lblAnfrageart.TabIndex = 17
        Me.lblAnfrageart.Text = "Anfrageart:"
        '
        'gbPositionsdaten
        '
        Me.gbPositionsdaten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbPositionsdaten.Controls.Add(Me.dgvPositionsdaten)
        Me.gbPositionsdaten.Location = New System.Drawing.Point(12, 293)
        Me.gbPositionsdaten.Name = "gbPositionsdaten"
        Me.gbPositionsdaten.Size = New System.Drawing.Size(1055, 411)
        Me.gbPositionsdaten.TabIndex = 23
        Me.gbPositionsdaten.TabStop = false
        Me.gbPositionsdaten.Text = "Positionsdaten"
        '
        'bindingSourcePosListe
        '
        Me.bindingSourcePosListe.DataSource = GetType(garriLix.PositionsDaten)
        '
        'dgvPositionsdaten
        '
        Me.dgvPositionsdaten.AllowUserToAddRows = false
        Me.dgvPositionsdaten.AllowUserToDeleteRows = false
        Me.dgvPositionsdaten.AllowUserToResizeRows = false
        Me.dgvPositionsdaten.AutoGenerateColumns = false
        Me.dgvPositionsdaten.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPositionsdaten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPositionsdaten.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PosNrHW, Me.PosNrGH, Me.Artikelnummer, Me.Positionstext, Me.PosMenge, Me.Einheit, Me.Listenpreis, Me.NettoEinzelpreis, Me.NettoGesamtpreis, Me.Rabatt, Me.LVNr, Me.PosKennz, Me.Positionstyp, Me.Lagerkennzeichen})
        Me.dgvPositionsdaten.DataSource = Me.bindingSourcePosListe
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPositionsdaten.DefaultCellStyle = DataGridViewCellStyle21
        Me.dgvPositionsdaten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPositionsdaten.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.dgvPositionsdaten.Location = New System.Drawing.Point(3, 16)
        Me.dgvPositionsdaten.MultiSelect = false
        Me.dgvPositionsdaten.Name = "dgvPositionsdaten"
        Me.dgvPositionsdaten.ReadOnly = true
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPositionsdaten.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgvPositionsdaten.RowHeadersVisible = false
        Me.dgvPositionsdaten.Size = New System.Drawing.Size(1049, 392)
        Me.dgvPositionsdaten.TabIndex = 14
        Me.dgvPositionsdaten.VirtualMode = true
        '
        'pbALVEDORLogo
        '
        Me.pbALVEDORLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbALVEDORLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbALVEDORLogo.Image = CType(resources.GetObject("pbALVEDORLogo.Image"),System.Drawing.Image)
        Me.pbALVEDORLogo.Location = New System.Drawing.Point(1071, 18)
        Me.pbALVEDORLogo.Name = "pbALVEDORLogo"
        Me.pbALVEDORLogo.Size = New System.Drawing.Size(125, 193)
        Me.pbALVEDORLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbALVEDORLogo.TabIndex = 24
        Me.pbALVEDORLogo.TabStop = false
        '
        'btnAuswahl
        '
        Me.btnAuswahl.Location = New System.Drawing.Point(248, 12)
        Me.btnAuswahl.Name = "btnAuswahl"
        Me.btnAuswahl.Size = New System.Drawing.Size(24, 23)
        Me.btnAuswahl.TabIndex = 25
        Me.btnAuswahl.Text = "..."
        Me.btnAuswahl.UseVisualStyleBackColor = true
        '
        'tbUglPfad
        '
        Me.tbUglPfad.Location = New System.Drawing.Point(12, 14)
        Me.tbUglPfad.Name = "tbUglPfad"
        Me.tbUglPfad.ReadOnly = true
        Me.tbUglPfad.Size = New System.Drawing.Size(230, 20)
        Me.tbUglPfad.TabIndex = 26
        '
        'btnSchließen
        '
        Me.btnSchließen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSchließen.Image = CType(resources.GetObject("btnSchließen.Image"),System.Drawing.Image)
        Me.btnSchließen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSchließen.Location = New System.Drawing.Point(1083, 675)
        Me.btnSchließen.Name = "btnSchließen"
        Me.btnSchließen.Size = New System.Drawing.Size(113, 29)
        Me.btnSchließen.TabIndex = 27
        Me.btnSchließen.Text = "Schli&eßen"
        Me.btnSchließen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSchließen.UseVisualStyleBackColor = true
        '
        'PosNrHW
        '
        Me.PosNrHW.DataPropertyName = "PosNrHw"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N0"
        DataGridViewCellStyle23.NullValue = Nothing
        Me.PosNrHW.DefaultCellStyle = DataGridViewCellStyle23
        Me.PosNrHW.FillWeight = 139.5812!
        Me.PosNrHW.HeaderText = "PosNr HW"
        Me.PosNrHW.MinimumWidth = 65
        Me.PosNrHW.Name = "PosNrHW"
        Me.PosNrHW.ReadOnly = true
        Me.PosNrHW.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PosNrHW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PosNrHW.Width = 65
        '
        'PosNrGH
        '
        Me.PosNrGH.DataPropertyName = "PosNrGH"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "N0"
        DataGridViewCellStyle24.NullValue = Nothing
        Me.PosNrGH.DefaultCellStyle = DataGridViewCellStyle24
        Me.PosNrGH.FillWeight = 130.7613!
        Me.PosNrGH.HeaderText = "PosNr GH"
        Me.PosNrGH.MinimumWidth = 65
        Me.PosNrGH.Name = "PosNrGH"
        Me.PosNrGH.ReadOnly = true
        Me.PosNrGH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PosNrGH.Width = 65
        '
        'Artikelnummer
        '
        Me.Artikelnummer.DataPropertyName = "ArtikelNr"
        Me.Artikelnummer.FillWeight = 122.8207!
        Me.Artikelnummer.HeaderText = "Artikelnummer"
        Me.Artikelnummer.MinimumWidth = 80
        Me.Artikelnummer.Name = "Artikelnummer"
        Me.Artikelnummer.ReadOnly = true
        Me.Artikelnummer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Artikelnummer.Width = 80
        '
        'Positionstext
        '
        Me.Positionstext.DataPropertyName = "Positionstext"
        Me.Positionstext.FillWeight = 115.6718!
        Me.Positionstext.HeaderText = "Positionstext"
        Me.Positionstext.MinimumWidth = 70
        Me.Positionstext.Name = "Positionstext"
        Me.Positionstext.ReadOnly = true
        Me.Positionstext.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Positionstext.Width = 72
        '
        'PosMenge
        '
        Me.PosMenge.DataPropertyName = "AuftragsMenge"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N3"
        DataGridViewCellStyle25.NullValue = Nothing
        Me.PosMenge.DefaultCellStyle = DataGridViewCellStyle25
        Me.PosMenge.FillWeight = 109.2356!
        Me.PosMenge.HeaderText = "PosMenge"
        Me.PosMenge.MinimumWidth = 65
        Me.PosMenge.Name = "PosMenge"
        Me.PosMenge.ReadOnly = true
        Me.PosMenge.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PosMenge.Width = 65
        '
        'Einheit
        '
        Me.Einheit.DataPropertyName = "Mengeneinheit"
        Me.Einheit.FillWeight = 103.4412!
        Me.Einheit.HeaderText = "Einheit"
        Me.Einheit.MinimumWidth = 40
        Me.Einheit.Name = "Einheit"
        Me.Einheit.ReadOnly = true
        Me.Einheit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Einheit.Width = 45
        '
        'Listenpreis
        '
        Me.Listenpreis.DataPropertyName = "EinzelpreisBruttoJePE"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "C2"
        DataGridViewCellStyle26.NullValue = Nothing
        Me.Listenpreis.DefaultCellStyle = DataGridViewCellStyle26
        Me.Listenpreis.FillWeight = 98.2244!
        Me.Listenpreis.HeaderText = "Listenpreis"
        Me.Listenpreis.MinimumWidth = 65
        Me.Listenpreis.Name = "Listenpreis"
        Me.Listenpreis.ReadOnly = true
        Me.Listenpreis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Listenpreis.Width = 65
        '
        'NettoEinzelpreis
        '
        Me.NettoEinzelpreis.DataPropertyName = "NettoPosWertEP"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "C4"
        DataGridViewCellStyle27.NullValue = Nothing
        Me.NettoEinzelpreis.DefaultCellStyle = DataGridViewCellStyle27
        Me.NettoEinzelpreis.FillWeight = 95.39832!
        Me.NettoEinzelpreis.HeaderText = "Netto Einzelpreis"
        Me.NettoEinzelpreis.MinimumWidth = 100
        Me.NettoEinzelpreis.Name = "NettoEinzelpreis"
        Me.NettoEinzelpreis.ReadOnly = true
        Me.NettoEinzelpreis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NettoGesamtpreis
        '
        Me.NettoGesamtpreis.DataPropertyName = "NettoPosWertGes"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "C2"
        DataGridViewCellStyle28.NullValue = Nothing
        Me.NettoGesamtpreis.DefaultCellStyle = DataGridViewCellStyle28
        Me.NettoGesamtpreis.FillWeight = 89.11292!
        Me.NettoGesamtpreis.HeaderText = "Netto Gesamtpreis"
        Me.NettoGesamtpreis.MinimumWidth = 100
        Me.NettoGesamtpreis.Name = "NettoGesamtpreis"
        Me.NettoGesamtpreis.ReadOnly = true
        Me.NettoGesamtpreis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Rabatt
        '
        Me.Rabatt.DataPropertyName = "Rabatt1"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "N2"
        DataGridViewCellStyle29.NullValue = Nothing
        Me.Rabatt.DefaultCellStyle = DataGridViewCellStyle29
        Me.Rabatt.FillWeight = 85.32468!
        Me.Rabatt.HeaderText = "Rabatt %"
        Me.Rabatt.MinimumWidth = 60
        Me.Rabatt.Name = "Rabatt"
        Me.Rabatt.ReadOnly = true
        Me.Rabatt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Rabatt.Width = 60
        '
        'LVNr
        '
        Me.LVNr.DataPropertyName = "LVNr"
        Me.LVNr.FillWeight = 81.91418!
        Me.LVNr.HeaderText = "LV-Nr."
        Me.LVNr.MinimumWidth = 50
        Me.LVNr.Name = "LVNr"
        Me.LVNr.ReadOnly = true
        Me.LVNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LVNr.Width = 50
        '
        'PosKennz
        '
        Me.PosKennz.DataPropertyName = "PositionsKZ"
        Me.PosKennz.FillWeight = 78.84367!
        Me.PosKennz.HeaderText = "Pos.Kennz."
        Me.PosKennz.MinimumWidth = 70
        Me.PosKennz.Name = "PosKennz"
        Me.PosKennz.ReadOnly = true
        Me.PosKennz.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PosKennz.Width = 70
        '
        'Positionstyp
        '
        Me.Positionstyp.DataPropertyName = "PosTyp"
        Me.Positionstyp.FillWeight = 76.07935!
        Me.Positionstyp.HeaderText = "Positionstyp"
        Me.Positionstyp.MinimumWidth = 70
        Me.Positionstyp.Name = "Positionstyp"
        Me.Positionstyp.ReadOnly = true
        Me.Positionstyp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Positionstyp.Width = 70
        '
        'Lagerkennzeichen
        '
        Me.Lagerkennzeichen.DataPropertyName = "LagerKz"
        Me.Lagerkennzeichen.FillWeight = 73.59058!
        Me.Lagerkennzeichen.HeaderText = "Lagerkennzeichen"
        Me.Lagerkennzeichen.MinimumWidth = 100
        Me.Lagerkennzeichen.Name = "Lagerkennzeichen"
        Me.Lagerkennzeichen.ReadOnly = true
        Me.Lagerkennzeichen.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Lagerkennzeichen.Width = 101
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 730)
        Me.Controls.Add(Me.btnSchließen)
        Me.Controls.Add(Me.tbUglPfad)
        Me.Controls.Add(Me.btnAuswahl)
        Me.Controls.Add(Me.pbALVEDORLogo)
        Me.Controls.Add(Me.gbPositionsdaten)
        Me.Controls.Add(Me.tbVersion)
        Me.Controls.Add(Me.gbAdressdaten)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lbDateien)
        Me.Controls.Add(Me.gbKopfdaten)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 768)
        Me.Name = "Form1"
        Me.Text = "ALVEDOR - UGL Viewer V2.0"
        Me.gbAdressdaten.ResumeLayout(false)
        Me.gbAdressdaten.PerformLayout
        Me.gbKopfdaten.ResumeLayout(false)
        Me.gbKopfdaten.PerformLayout
        Me.gbPositionsdaten.ResumeLayout(false)
        CType(Me.dgvPositionsdaten, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pbALVEDORLogo, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.bindingSourcePosListe, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents tbVersion As System.Windows.Forms.TextBox
    Friend WithEvents gbAdressdaten As System.Windows.Forms.GroupBox
    Friend WithEvents tbOrt As System.Windows.Forms.TextBox
    Friend WithEvents tbPLZ As System.Windows.Forms.TextBox
    Friend WithEvents tbLand As System.Windows.Forms.TextBox
    Friend WithEvents tbStrasse As System.Windows.Forms.TextBox
    Friend WithEvents tbName3 As System.Windows.Forms.TextBox
    Friend WithEvents tbName2 As System.Windows.Forms.TextBox
    Friend WithEvents tbName1 As System.Windows.Forms.TextBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents lblPLZ As System.Windows.Forms.Label
    Friend WithEvents lblLand As System.Windows.Forms.Label
    Friend WithEvents lblStrasse As System.Windows.Forms.Label
    Friend WithEvents lblName3 As System.Windows.Forms.Label
    Friend WithEvents lblName2 As System.Windows.Forms.Label
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lbDateien As System.Windows.Forms.ListBox
    Friend WithEvents gbKopfdaten As System.Windows.Forms.GroupBox
    Friend WithEvents tbVorgangsDat As System.Windows.Forms.TextBox
    Friend WithEvents tbSachbearbeiter As System.Windows.Forms.TextBox
    Friend WithEvents tbWaehrungsKz As System.Windows.Forms.TextBox
    Friend WithEvents tbLieferDat As System.Windows.Forms.TextBox
    Friend WithEvents tbVorgangsNr As System.Windows.Forms.TextBox
    Friend WithEvents tbKundenauftragstext As System.Windows.Forms.TextBox
    Friend WithEvents tbAnfrageNr As System.Windows.Forms.TextBox
    Friend WithEvents tbAnfrageart As System.Windows.Forms.TextBox
    Friend WithEvents tbLieferantenNr As System.Windows.Forms.TextBox
    Friend WithEvents tbKundenNr As System.Windows.Forms.TextBox
    Friend WithEvents lblVorgangsDat As System.Windows.Forms.Label
    Friend WithEvents lblSachbearbeiter As System.Windows.Forms.Label
    Friend WithEvents lblWaehrungsKz As System.Windows.Forms.Label
    Friend WithEvents lblLieferDat As System.Windows.Forms.Label
    Friend WithEvents lblVorgangsNr As System.Windows.Forms.Label
    Friend WithEvents lblKundenauftragstext As System.Windows.Forms.Label
    Friend WithEvents lblAnfrageNr As System.Windows.Forms.Label
    Friend WithEvents lblLieferantenNr As System.Windows.Forms.Label
    Friend WithEvents lblKundenNr As System.Windows.Forms.Label
    Friend WithEvents lblAnfrageart As System.Windows.Forms.Label
    Friend WithEvents gbPositionsdaten As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPositionsdaten As System.Windows.Forms.DataGridView
    Friend WithEvents fbdUGL As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents pbALVEDORLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnAuswahl As System.Windows.Forms.Button
    Friend WithEvents tbUglPfad As System.Windows.Forms.TextBox
    Friend WithEvents btnSchließen As System.Windows.Forms.Button
    Friend WithEvents tbSkonto As System.Windows.Forms.TextBox
    Friend WithEvents lblSkonto As System.Windows.Forms.Label
    Friend WithEvents tbNettoFaelligkeit As System.Windows.Forms.TextBox
    Friend WithEvents lblNettoFaelligkeit As System.Windows.Forms.Label
    Friend WithEvents bindingSourcePosListe As System.Windows.Forms.BindingSource
    Friend WithEvents PosNrHW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PosNrGH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Artikelnummer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Positionstext As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PosMenge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Einheit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Listenpreis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NettoEinzelpreis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NettoGesamtpreis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rabatt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LVNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PosKennz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Positionstyp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lagerkennzeichen As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
