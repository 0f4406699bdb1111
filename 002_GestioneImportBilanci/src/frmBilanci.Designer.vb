<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBilanci
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBilanci))
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.MENUABACO = New Janus.Windows.UI.CommandBars.UICommandBar
        Me.UiCommand2 = New Janus.Windows.UI.CommandBars.UICommand("&File")
        Me.UiCommand6 = New Janus.Windows.UI.CommandBars.UICommand("&Tabelle")
        Me.UiCommand11 = New Janus.Windows.UI.CommandBars.UICommand("&Utilità e controlli")
        Me.UiCommand12 = New Janus.Windows.UI.CommandBars.UICommand("&Gestione bilanci")
        Me.UiCommand10 = New Janus.Windows.UI.CommandBars.UICommand("&?")
        Me.BARRABACO = New Janus.Windows.UI.CommandBars.UICommandBar
        Me.UiCommand54 = New Janus.Windows.UI.CommandBars.UICommand("&Studi")
        Me.UiCommand55 = New Janus.Windows.UI.CommandBars.UICommand("Anagrafica P.D.C. &B.Point")
        Me.UiCommand56 = New Janus.Windows.UI.CommandBars.UICommand("Anagrafica P.D.C. &Esterno")
        Me.UiCommand57 = New Janus.Windows.UI.CommandBars.UICommand("&Import PDC B.Point")
        Me.UiCommand58 = New Janus.Windows.UI.CommandBars.UICommand("&Aziende")
        Me.UiCommand59 = New Janus.Windows.UI.CommandBars.UICommand("Co&stanti")
        Me.UiCommand60 = New Janus.Windows.UI.CommandBars.UICommand("&Import Bilanci Esterni")
        Me.UiCommand61 = New Janus.Windows.UI.CommandBars.UICommand("&Abbinamenti")
        Me.UiCommand62 = New Janus.Windows.UI.CommandBars.UICommand("&Controllo Abbinamenti")
        Me.UiCommand63 = New Janus.Windows.UI.CommandBars.UICommand("&Creazione Bilancio Per B.Point")
        Me.UiCommand1 = New Janus.Windows.UI.CommandBars.UICommand("&File")
        Me.UiCommand4 = New Janus.Windows.UI.CommandBars.UICommand("Esci dal programma")
        Me.UiCommand3 = New Janus.Windows.UI.CommandBars.UICommand("Esci dal programma")
        Me.UiCommand5 = New Janus.Windows.UI.CommandBars.UICommand("&Tabelle")
        Me.UiCommand14 = New Janus.Windows.UI.CommandBars.UICommand("&Aziende")
        Me.UiCommand16 = New Janus.Windows.UI.CommandBars.UICommand("&Studi")
        Me.UiCommand18 = New Janus.Windows.UI.CommandBars.UICommand("Anagrafica P.D.C. &B.Point")
        Me.UiCommand20 = New Janus.Windows.UI.CommandBars.UICommand("Anagrafica P.D.C. &Esterno")
        Me.UiCommand22 = New Janus.Windows.UI.CommandBars.UICommand("&Gestione P.D.C. B.Point")
        Me.Separator3 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.UiCommand34 = New Janus.Windows.UI.CommandBars.UICommand("&Abbinamenti")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.UiCommand30 = New Janus.Windows.UI.CommandBars.UICommand("&Gestione P.D.C. Esterno")
        Me.UiCommand35 = New Janus.Windows.UI.CommandBars.UICommand("&Causali B.Point per export movimenti")
        Me.UiCommand37 = New Janus.Windows.UI.CommandBars.UICommand("Co&stanti")
        Me.UiCommand7 = New Janus.Windows.UI.CommandBars.UICommand("&Utilità e controlli")
        Me.UiCommand39 = New Janus.Windows.UI.CommandBars.UICommand("&Controllo Abbinamenti")
        Me.UiCommand41 = New Janus.Windows.UI.CommandBars.UICommand("&Import PDC B.Point")
        Me.UiCommand43 = New Janus.Windows.UI.CommandBars.UICommand("&Duplica Abbinamenti")
        Me.UiCommand8 = New Janus.Windows.UI.CommandBars.UICommand("&Gestione bilanci")
        Me.UiCommand45 = New Janus.Windows.UI.CommandBars.UICommand("&Import Bilanci Esterni")
        Me.UiCommand47 = New Janus.Windows.UI.CommandBars.UICommand("&Creazione Bilancio Per B.Point")
        Me.UiCommand49 = New Janus.Windows.UI.CommandBars.UICommand("&Stampa Bilancio per abbinamenti")
        Me.UiCommand9 = New Janus.Windows.UI.CommandBars.UICommand("&?")
        Me.UiCommand51 = New Janus.Windows.UI.CommandBars.UICommand("&Informazioni su .....")
        Me.UiCommand53 = New Janus.Windows.UI.CommandBars.UICommand("Verifica aggiornameni in linea")
        Me.UiCommand13 = New Janus.Windows.UI.CommandBars.UICommand("&Aziende")
        Me.UiCommand15 = New Janus.Windows.UI.CommandBars.UICommand("&Studi")
        Me.UiCommand17 = New Janus.Windows.UI.CommandBars.UICommand("Anagrafica P.D.C. &B.Point")
        Me.UiCommand19 = New Janus.Windows.UI.CommandBars.UICommand("Anagrafica P.D.C. &Esterno")
        Me.UiCommand21 = New Janus.Windows.UI.CommandBars.UICommand("&Gestione P.D.C. B.Point")
        Me.UiCommand24 = New Janus.Windows.UI.CommandBars.UICommand("&Mastri")
        Me.UiCommand26 = New Janus.Windows.UI.CommandBars.UICommand("&Conti")
        Me.UiCommand28 = New Janus.Windows.UI.CommandBars.UICommand("&Sottoconti")
        Me.UiCommand23 = New Janus.Windows.UI.CommandBars.UICommand("&Mastri")
        Me.UiCommand25 = New Janus.Windows.UI.CommandBars.UICommand("&Conti")
        Me.UiCommand27 = New Janus.Windows.UI.CommandBars.UICommand("&Sottoconti")
        Me.UiCommand29 = New Janus.Windows.UI.CommandBars.UICommand("&Gestione P.D.C. Esterno")
        Me.UiCommand31 = New Janus.Windows.UI.CommandBars.UICommand("-")
        Me.UiCommand33 = New Janus.Windows.UI.CommandBars.UICommand("&Abbinamenti")
        Me.UiCommand32 = New Janus.Windows.UI.CommandBars.UICommand("&Causali B.Point per export movimenti")
        Me.UiCommand36 = New Janus.Windows.UI.CommandBars.UICommand("Co&stanti")
        Me.UiCommand38 = New Janus.Windows.UI.CommandBars.UICommand("&Controllo Abbinamenti")
        Me.UiCommand40 = New Janus.Windows.UI.CommandBars.UICommand("&Import PDC B.Point")
        Me.UiCommand42 = New Janus.Windows.UI.CommandBars.UICommand("&Duplica Abbinamenti")
        Me.UiCommand44 = New Janus.Windows.UI.CommandBars.UICommand("&Import Bilanci Esterni")
        Me.UiCommand46 = New Janus.Windows.UI.CommandBars.UICommand("&Creazione Bilancio Per B.Point")
        Me.UiCommand48 = New Janus.Windows.UI.CommandBars.UICommand("&Stampa Bilancio per abbinamenti")
        Me.UiCommand50 = New Janus.Windows.UI.CommandBars.UICommand("&Informazioni su .....")
        Me.UiCommand52 = New Janus.Windows.UI.CommandBars.UICommand("Verifica aggiornameni in linea")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MENUABACO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BARRABACO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopRebar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.MENUABACO, Me.BARRABACO})
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand1, Me.UiCommand3, Me.UiCommand5, Me.UiCommand7, Me.UiCommand8, Me.UiCommand9, Me.UiCommand13, Me.UiCommand15, Me.UiCommand17, Me.UiCommand19, Me.UiCommand21, Me.UiCommand23, Me.UiCommand25, Me.UiCommand27, Me.UiCommand29, Me.UiCommand31, Me.UiCommand33, Me.UiCommand32, Me.UiCommand36, Me.UiCommand38, Me.UiCommand40, Me.UiCommand42, Me.UiCommand44, Me.UiCommand46, Me.UiCommand48, Me.UiCommand50, Me.UiCommand52})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.Id = New System.Guid("1c3b11cd-ca92-4b2a-90f1-12698764063f")
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        Me.UiCommandManager1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.UiCommandManager1
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 477)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(575, 0)
        '
        'MENUABACO
        '
        Me.MENUABACO.CommandBarType = Janus.Windows.UI.CommandBars.CommandBarType.MenuBar
        Me.MENUABACO.CommandManager = Me.UiCommandManager1
        Me.MENUABACO.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand2, Me.UiCommand6, Me.UiCommand11, Me.UiCommand12, Me.UiCommand10})
        Me.MENUABACO.Key = "MENUABACO"
        Me.MENUABACO.Location = New System.Drawing.Point(0, 0)
        Me.MENUABACO.Name = "MENUABACO"
        Me.MENUABACO.RowIndex = 0
        Me.MENUABACO.Size = New System.Drawing.Size(992, 26)
        Me.MENUABACO.Text = "MENUABACO"
        '
        'UiCommand2
        '
        Me.UiCommand2.Key = "&File"
        Me.UiCommand2.Name = "UiCommand2"
        '
        'UiCommand6
        '
        Me.UiCommand6.Key = "&Tabelle"
        Me.UiCommand6.Name = "UiCommand6"
        '
        'UiCommand11
        '
        Me.UiCommand11.Key = "&Utilità e controlli"
        Me.UiCommand11.Name = "UiCommand11"
        '
        'UiCommand12
        '
        Me.UiCommand12.Key = "&Gestione bilanci"
        Me.UiCommand12.Name = "UiCommand12"
        '
        'UiCommand10
        '
        Me.UiCommand10.Key = "&?"
        Me.UiCommand10.Name = "UiCommand10"
        '
        'BARRABACO
        '
        Me.BARRABACO.AllowClose = Janus.Windows.UI.InheritableBoolean.[False]
        Me.BARRABACO.AllowCustomize = Janus.Windows.UI.InheritableBoolean.[False]
        Me.BARRABACO.AllowMerge = Janus.Windows.UI.InheritableBoolean.[False]
        Me.BARRABACO.CommandManager = Me.UiCommandManager1
        Me.BARRABACO.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand54, Me.UiCommand55, Me.UiCommand56, Me.UiCommand57, Me.UiCommand58, Me.UiCommand59, Me.UiCommand60, Me.UiCommand61, Me.UiCommand62, Me.UiCommand63})
        Me.BARRABACO.CommandsStyle = Janus.Windows.UI.CommandBars.CommandStyle.ImageAndText
        Me.BARRABACO.Key = "BARRABACO"
        Me.BARRABACO.Location = New System.Drawing.Point(0, 26)
        Me.BARRABACO.LockCommandBar = Janus.Windows.UI.InheritableBoolean.[True]
        Me.BARRABACO.Name = "BARRABACO"
        Me.BARRABACO.RowIndex = 1
        Me.BARRABACO.ShowAddRemoveButton = Janus.Windows.UI.InheritableBoolean.[False]
        Me.BARRABACO.ShowCustomizeButton = Janus.Windows.UI.InheritableBoolean.[False]
        Me.BARRABACO.ShowToolTips = Janus.Windows.UI.InheritableBoolean.[True]
        Me.BARRABACO.Size = New System.Drawing.Size(232, 28)
        Me.BARRABACO.Text = "BARRABACO"
        '
        'UiCommand54
        '
        Me.UiCommand54.Image = CType(resources.GetObject("UiCommand54.Image"), System.Drawing.Image)
        Me.UiCommand54.Key = "&Studi"
        Me.UiCommand54.Name = "UiCommand54"
        Me.UiCommand54.ToolTipText = "Studi"
        '
        'UiCommand55
        '
        Me.UiCommand55.Image = CType(resources.GetObject("UiCommand55.Image"), System.Drawing.Image)
        Me.UiCommand55.Key = "Anagrafica P.D.C. &B.Point"
        Me.UiCommand55.Name = "UiCommand55"
        Me.UiCommand55.ToolTipText = "Anagrafica P.D.C. B.Point"
        '
        'UiCommand56
        '
        Me.UiCommand56.Image = CType(resources.GetObject("UiCommand56.Image"), System.Drawing.Image)
        Me.UiCommand56.Key = "Anagrafica P.D.C. &Esterno"
        Me.UiCommand56.Name = "UiCommand56"
        Me.UiCommand56.ToolTipText = "Anagrafica P.D.C. Esterno"
        '
        'UiCommand57
        '
        Me.UiCommand57.Image = CType(resources.GetObject("UiCommand57.Image"), System.Drawing.Image)
        Me.UiCommand57.Key = "&Import PDC B.Point"
        Me.UiCommand57.Name = "UiCommand57"
        Me.UiCommand57.ToolTipText = "Import PDC B.Point"
        '
        'UiCommand58
        '
        Me.UiCommand58.Image = CType(resources.GetObject("UiCommand58.Image"), System.Drawing.Image)
        Me.UiCommand58.Key = "&Aziende"
        Me.UiCommand58.Name = "UiCommand58"
        Me.UiCommand58.ToolTipText = "Aziende"
        '
        'UiCommand59
        '
        Me.UiCommand59.Image = CType(resources.GetObject("UiCommand59.Image"), System.Drawing.Image)
        Me.UiCommand59.Key = "Co&stanti"
        Me.UiCommand59.Name = "UiCommand59"
        Me.UiCommand59.ToolTipText = "Costanti"
        '
        'UiCommand60
        '
        Me.UiCommand60.Image = CType(resources.GetObject("UiCommand60.Image"), System.Drawing.Image)
        Me.UiCommand60.Key = "&Import Bilanci Esterni"
        Me.UiCommand60.Name = "UiCommand60"
        Me.UiCommand60.ToolTipText = "Import Bilanci Esterni"
        '
        'UiCommand61
        '
        Me.UiCommand61.Image = CType(resources.GetObject("UiCommand61.Image"), System.Drawing.Image)
        Me.UiCommand61.Key = "&Abbinamenti"
        Me.UiCommand61.Name = "UiCommand61"
        Me.UiCommand61.ToolTipText = "Abbinamenti"
        '
        'UiCommand62
        '
        Me.UiCommand62.Image = CType(resources.GetObject("UiCommand62.Image"), System.Drawing.Image)
        Me.UiCommand62.Key = "&Controllo Abbinamenti"
        Me.UiCommand62.Name = "UiCommand62"
        Me.UiCommand62.ToolTipText = "Controllo Abbinamenti"
        '
        'UiCommand63
        '
        Me.UiCommand63.Image = CType(resources.GetObject("UiCommand63.Image"), System.Drawing.Image)
        Me.UiCommand63.Key = "&Creazione Bilancio Per B.Point"
        Me.UiCommand63.Name = "UiCommand63"
        Me.UiCommand63.ToolTipText = "Creazione Bilancio Per B.Point"
        '
        'UiCommand1
        '
        Me.UiCommand1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand4})
        Me.UiCommand1.Key = "&File"
        Me.UiCommand1.Name = "UiCommand1"
        Me.UiCommand1.Text = "&File"
        '
        'UiCommand4
        '
        Me.UiCommand4.Key = "Esci dal programma"
        Me.UiCommand4.Name = "UiCommand4"
        '
        'UiCommand3
        '
        Me.UiCommand3.Icon = CType(resources.GetObject("UiCommand3.Icon"), System.Drawing.Icon)
        Me.UiCommand3.Key = "Esci dal programma"
        Me.UiCommand3.Name = "UiCommand3"
        Me.UiCommand3.Text = "Esci dal programma"
        '
        'UiCommand5
        '
        Me.UiCommand5.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand14, Me.UiCommand16, Me.UiCommand18, Me.UiCommand20, Me.UiCommand22, Me.Separator3, Me.UiCommand34, Me.Separator1, Me.UiCommand30, Me.UiCommand35, Me.UiCommand37})
        Me.UiCommand5.Key = "&Tabelle"
        Me.UiCommand5.Name = "UiCommand5"
        Me.UiCommand5.Text = "&Tabelle"
        '
        'UiCommand14
        '
        Me.UiCommand14.Image = CType(resources.GetObject("UiCommand14.Image"), System.Drawing.Image)
        Me.UiCommand14.Key = "&Aziende"
        Me.UiCommand14.Name = "UiCommand14"
        '
        'UiCommand16
        '
        Me.UiCommand16.Image = CType(resources.GetObject("UiCommand16.Image"), System.Drawing.Image)
        Me.UiCommand16.Key = "&Studi"
        Me.UiCommand16.Name = "UiCommand16"
        '
        'UiCommand18
        '
        Me.UiCommand18.Image = CType(resources.GetObject("UiCommand18.Image"), System.Drawing.Image)
        Me.UiCommand18.Key = "Anagrafica P.D.C. &B.Point"
        Me.UiCommand18.Name = "UiCommand18"
        '
        'UiCommand20
        '
        Me.UiCommand20.Image = CType(resources.GetObject("UiCommand20.Image"), System.Drawing.Image)
        Me.UiCommand20.Key = "Anagrafica P.D.C. &Esterno"
        Me.UiCommand20.Name = "UiCommand20"
        '
        'UiCommand22
        '
        Me.UiCommand22.Key = "&Gestione P.D.C. B.Point"
        Me.UiCommand22.Name = "UiCommand22"
        '
        'Separator3
        '
        Me.Separator3.CommandType = Janus.Windows.UI.CommandBars.CommandType.MenuSeparator
        Me.Separator3.Key = "Separator"
        Me.Separator3.Name = "Separator3"
        '
        'UiCommand34
        '
        Me.UiCommand34.Image = CType(resources.GetObject("UiCommand34.Image"), System.Drawing.Image)
        Me.UiCommand34.Key = "&Abbinamenti"
        Me.UiCommand34.Name = "UiCommand34"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.MenuSeparator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'UiCommand30
        '
        Me.UiCommand30.Key = "&Gestione P.D.C. Esterno"
        Me.UiCommand30.Name = "UiCommand30"
        '
        'UiCommand35
        '
        Me.UiCommand35.Key = "&Causali B.Point per export movimenti"
        Me.UiCommand35.Name = "UiCommand35"
        '
        'UiCommand37
        '
        Me.UiCommand37.Image = CType(resources.GetObject("UiCommand37.Image"), System.Drawing.Image)
        Me.UiCommand37.Key = "Co&stanti"
        Me.UiCommand37.Name = "UiCommand37"
        '
        'UiCommand7
        '
        Me.UiCommand7.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand39, Me.UiCommand41, Me.UiCommand43})
        Me.UiCommand7.Key = "&Utilità e controlli"
        Me.UiCommand7.Name = "UiCommand7"
        Me.UiCommand7.Text = "&Utilità e controlli"
        '
        'UiCommand39
        '
        Me.UiCommand39.Image = CType(resources.GetObject("UiCommand39.Image"), System.Drawing.Image)
        Me.UiCommand39.Key = "&Controllo Abbinamenti"
        Me.UiCommand39.Name = "UiCommand39"
        '
        'UiCommand41
        '
        Me.UiCommand41.Key = "&Import PDC B.Point"
        Me.UiCommand41.Name = "UiCommand41"
        '
        'UiCommand43
        '
        Me.UiCommand43.Key = "&Duplica Abbinamenti"
        Me.UiCommand43.Name = "UiCommand43"
        '
        'UiCommand8
        '
        Me.UiCommand8.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand45, Me.UiCommand47, Me.UiCommand49})
        Me.UiCommand8.Key = "&Gestione bilanci"
        Me.UiCommand8.Name = "UiCommand8"
        Me.UiCommand8.Text = "&Gestione bilanci"
        '
        'UiCommand45
        '
        Me.UiCommand45.Image = CType(resources.GetObject("UiCommand45.Image"), System.Drawing.Image)
        Me.UiCommand45.Key = "&Import Bilanci Esterni"
        Me.UiCommand45.Name = "UiCommand45"
        '
        'UiCommand47
        '
        Me.UiCommand47.Image = CType(resources.GetObject("UiCommand47.Image"), System.Drawing.Image)
        Me.UiCommand47.Key = "&Creazione Bilancio Per B.Point"
        Me.UiCommand47.Name = "UiCommand47"
        '
        'UiCommand49
        '
        Me.UiCommand49.Key = "&Stampa Bilancio per abbinamenti"
        Me.UiCommand49.Name = "UiCommand49"
        '
        'UiCommand9
        '
        Me.UiCommand9.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand51, Me.UiCommand53})
        Me.UiCommand9.Key = "&?"
        Me.UiCommand9.Name = "UiCommand9"
        Me.UiCommand9.Text = "&?"
        '
        'UiCommand51
        '
        Me.UiCommand51.Key = "&Informazioni su ....."
        Me.UiCommand51.Name = "UiCommand51"
        '
        'UiCommand53
        '
        Me.UiCommand53.Key = "Verifica aggiornameni in linea"
        Me.UiCommand53.Name = "UiCommand53"
        '
        'UiCommand13
        '
        Me.UiCommand13.Key = "&Aziende"
        Me.UiCommand13.Name = "UiCommand13"
        Me.UiCommand13.Text = "&Aziende"
        '
        'UiCommand15
        '
        Me.UiCommand15.Key = "&Studi"
        Me.UiCommand15.Name = "UiCommand15"
        Me.UiCommand15.Text = "&Studi"
        '
        'UiCommand17
        '
        Me.UiCommand17.Key = "Anagrafica P.D.C. &B.Point"
        Me.UiCommand17.Name = "UiCommand17"
        Me.UiCommand17.Text = "Anagrafica P.D.C. &B.Point"
        '
        'UiCommand19
        '
        Me.UiCommand19.Key = "Anagrafica P.D.C. &Esterno"
        Me.UiCommand19.Name = "UiCommand19"
        Me.UiCommand19.Text = "Anagrafica P.D.C. &Esterno"
        '
        'UiCommand21
        '
        Me.UiCommand21.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.UiCommand24, Me.UiCommand26, Me.UiCommand28})
        Me.UiCommand21.Key = "&Gestione P.D.C. B.Point"
        Me.UiCommand21.Name = "UiCommand21"
        Me.UiCommand21.Text = "&Gestione P.D.C. B.Point"
        '
        'UiCommand24
        '
        Me.UiCommand24.Key = "&Mastri"
        Me.UiCommand24.Name = "UiCommand24"
        '
        'UiCommand26
        '
        Me.UiCommand26.Key = "&Conti"
        Me.UiCommand26.Name = "UiCommand26"
        '
        'UiCommand28
        '
        Me.UiCommand28.Key = "&Sottoconti"
        Me.UiCommand28.Name = "UiCommand28"
        '
        'UiCommand23
        '
        Me.UiCommand23.Key = "&Mastri"
        Me.UiCommand23.Name = "UiCommand23"
        Me.UiCommand23.Text = "&Mastri"
        '
        'UiCommand25
        '
        Me.UiCommand25.Key = "&Conti"
        Me.UiCommand25.Name = "UiCommand25"
        Me.UiCommand25.Text = "&Conti"
        '
        'UiCommand27
        '
        Me.UiCommand27.Key = "&Sottoconti"
        Me.UiCommand27.Name = "UiCommand27"
        Me.UiCommand27.Text = "&Sottoconti"
        '
        'UiCommand29
        '
        Me.UiCommand29.Key = "&Gestione P.D.C. Esterno"
        Me.UiCommand29.Name = "UiCommand29"
        Me.UiCommand29.Text = "&Gestione P.D.C. Esterno"
        '
        'UiCommand31
        '
        Me.UiCommand31.Key = "-"
        Me.UiCommand31.Name = "UiCommand31"
        Me.UiCommand31.Text = "-"
        '
        'UiCommand33
        '
        Me.UiCommand33.Key = "&Abbinamenti"
        Me.UiCommand33.Name = "UiCommand33"
        Me.UiCommand33.Text = "&Abbinamenti"
        '
        'UiCommand32
        '
        Me.UiCommand32.Key = "&Causali B.Point per export movimenti"
        Me.UiCommand32.Name = "UiCommand32"
        Me.UiCommand32.Text = "&Causali B.Point per export movimenti"
        '
        'UiCommand36
        '
        Me.UiCommand36.Key = "Co&stanti"
        Me.UiCommand36.Name = "UiCommand36"
        Me.UiCommand36.Text = "Co&stanti"
        '
        'UiCommand38
        '
        Me.UiCommand38.Key = "&Controllo Abbinamenti"
        Me.UiCommand38.Name = "UiCommand38"
        Me.UiCommand38.Text = "&Controllo Abbinamenti"
        '
        'UiCommand40
        '
        Me.UiCommand40.Key = "&Import PDC B.Point"
        Me.UiCommand40.Name = "UiCommand40"
        Me.UiCommand40.Text = "&Import PDC B.Point"
        '
        'UiCommand42
        '
        Me.UiCommand42.Key = "&Duplica Abbinamenti"
        Me.UiCommand42.Name = "UiCommand42"
        Me.UiCommand42.Text = "&Duplica Abbinamenti"
        '
        'UiCommand44
        '
        Me.UiCommand44.Image = CType(resources.GetObject("UiCommand44.Image"), System.Drawing.Image)
        Me.UiCommand44.Key = "&Import Bilanci Esterni"
        Me.UiCommand44.Name = "UiCommand44"
        Me.UiCommand44.Text = "&Import Bilanci Esterni"
        '
        'UiCommand46
        '
        Me.UiCommand46.Key = "&Creazione Bilancio Per B.Point"
        Me.UiCommand46.Name = "UiCommand46"
        Me.UiCommand46.Text = "&Creazione Bilancio Per B.Point"
        '
        'UiCommand48
        '
        Me.UiCommand48.Key = "&Stampa Bilancio per abbinamenti"
        Me.UiCommand48.Name = "UiCommand48"
        Me.UiCommand48.Text = "&Stampa Bilancio per abbinamenti"
        '
        'UiCommand50
        '
        Me.UiCommand50.Key = "&Informazioni su ....."
        Me.UiCommand50.Name = "UiCommand50"
        Me.UiCommand50.Text = "&Informazioni su ....."
        '
        'UiCommand52
        '
        Me.UiCommand52.Key = "Verifica aggiornameni in linea"
        Me.UiCommand52.Name = "UiCommand52"
        Me.UiCommand52.Text = "Verifica aggiornamenti in linea"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 54)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 423)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(575, 54)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 423)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.MENUABACO, Me.BARRABACO})
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Controls.Add(Me.MENUABACO)
        Me.TopRebar1.Controls.Add(Me.BARRABACO)
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(992, 54)
        '
        'frmBilanci
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(992, 673)
        Me.Controls.Add(Me.TopRebar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBilanci"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione Import Bilanci per B.Point"
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MENUABACO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BARRABACO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopRebar1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents MENUABACO As Janus.Windows.UI.CommandBars.UICommandBar
    Friend WithEvents UiCommand2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand6 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand11 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand12 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand10 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand4 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand5 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand7 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand8 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand9 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand14 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand16 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand18 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand20 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand22 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand34 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand30 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand35 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand37 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand39 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand41 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand13 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand15 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand17 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand19 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand21 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand24 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand26 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand28 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand23 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand25 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand27 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand29 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand31 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand33 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand32 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand36 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand38 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand40 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand43 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand45 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand47 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand49 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand51 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand53 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand42 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand44 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand46 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand48 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand50 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand52 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BARRABACO As Janus.Windows.UI.CommandBars.UICommandBar
    Friend WithEvents UiCommand54 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand55 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand56 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand57 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand58 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand59 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand60 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand61 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand62 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents UiCommand63 As Janus.Windows.UI.CommandBars.UICommand
End Class
