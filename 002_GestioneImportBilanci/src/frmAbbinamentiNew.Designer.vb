<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbbinamentiNew
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents rptcLista As Janus.Windows.GridEX.GridEX
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbbinamentiNew))
        Dim rptcLista_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.rptcLista = New Janus.Windows.GridEX.GridEX()
        Me.lblStudio0 = New System.Windows.Forms.Label()
        Me.cmbAzienda = New Janus.Windows.EditControls.UIComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPDCEsterno0 = New System.Windows.Forms.Label()
        Me.lblStudio1 = New System.Windows.Forms.Label()
        Me.lblPDCJaldarel1 = New System.Windows.Forms.Label()
        Me.lblPDCEsterno1 = New System.Windows.Forms.Label()
        Me.pgbTempo = New Janus.Windows.EditControls.UIProgressBar()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.chkBloccaRicerca = New Janus.Windows.EditControls.UICheckBox()
        Me.txtFiltroContatti = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblContoInTrattamento = New System.Windows.Forms.Label()
        Me.cmdAdd0 = New Janus.Windows.EditControls.UIButton()
        Me.cmdAdd1 = New Janus.Windows.EditControls.UIButton()
        Me.lstvNoAbbinati = New System.Windows.Forms.ListView()
        Me._ListView2_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lstvAbbinati = New System.Windows.Forms.ListView()
        Me._ListView1_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me.cmdComando3 = New Janus.Windows.EditControls.UIButton()
        Me.cmdComando1 = New Janus.Windows.EditControls.UIButton()
        Me.cmdInsert2 = New Janus.Windows.EditControls.UIButton()
        Me.cmdInsert0 = New Janus.Windows.EditControls.UIButton()
        Me.cmdInsert1 = New Janus.Windows.EditControls.UIButton()
        Me.lblPDCJaldarel0 = New System.Windows.Forms.Label()
        CType(Me.rptcLista, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'rptcLista
        '
        Me.rptcLista.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.rptcLista.AlternatingColors = True
        Me.rptcLista.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptcLista.BoundMode = Janus.Windows.GridEX.BoundMode.Unbound
        Me.rptcLista.CenterSingleCard = False
        Me.rptcLista.ColumnAutoResize = True
        rptcLista_DesignTimeLayout.LayoutString = "<GridEXLayoutData><RootTable><GroupCondition /></RootTable></GridEXLayoutData>"
        Me.rptcLista.DesignTimeLayout = rptcLista_DesignTimeLayout
        Me.rptcLista.DynamicFiltering = True
        Me.rptcLista.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.rptcLista.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhenValueChanges
        Me.rptcLista.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rptcLista.GroupByBoxVisible = False
        Me.rptcLista.Location = New System.Drawing.Point(555, 107)
        Me.rptcLista.Name = "rptcLista"
        Me.rptcLista.SettingsKey = "rptcLista"
        Me.rptcLista.Size = New System.Drawing.Size(425, 488)
        Me.rptcLista.TabIndex = 2
        Me.rptcLista.UseCompatibleTextRendering = True
        Me.rptcLista.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'lblStudio0
        '
        Me.lblStudio0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStudio0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio0.Location = New System.Drawing.Point(374, 12)
        Me.lblStudio0.Name = "lblStudio0"
        Me.lblStudio0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio0.Size = New System.Drawing.Size(41, 17)
        Me.lblStudio0.TabIndex = 35
        '
        'cmbAzienda
        '
        Me.cmbAzienda.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cmbAzienda.Location = New System.Drawing.Point(69, 12)
        Me.cmbAzienda.Name = "cmbAzienda"
        Me.cmbAzienda.Size = New System.Drawing.Size(235, 20)
        Me.cmbAzienda.TabIndex = 34
        Me.cmbAzienda.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 17)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Azienda:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(310, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(41, 17)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Studio:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(6, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "PDC B.Point:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(310, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "PDC Est.:"
        '
        'lblPDCEsterno0
        '
        Me.lblPDCEsterno0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCEsterno0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCEsterno0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno0.Location = New System.Drawing.Point(374, 36)
        Me.lblPDCEsterno0.Name = "lblPDCEsterno0"
        Me.lblPDCEsterno0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCEsterno0.Size = New System.Drawing.Size(41, 17)
        Me.lblPDCEsterno0.TabIndex = 29
        '
        'lblStudio1
        '
        Me.lblStudio1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStudio1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStudio1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio1.Location = New System.Drawing.Point(414, 12)
        Me.lblStudio1.Name = "lblStudio1"
        Me.lblStudio1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio1.Size = New System.Drawing.Size(566, 17)
        Me.lblStudio1.TabIndex = 28
        '
        'lblPDCJaldarel1
        '
        Me.lblPDCJaldarel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCJaldarel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCJaldarel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel1.Location = New System.Drawing.Point(102, 36)
        Me.lblPDCJaldarel1.Name = "lblPDCJaldarel1"
        Me.lblPDCJaldarel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCJaldarel1.Size = New System.Drawing.Size(202, 17)
        Me.lblPDCJaldarel1.TabIndex = 27
        '
        'lblPDCEsterno1
        '
        Me.lblPDCEsterno1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPDCEsterno1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCEsterno1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCEsterno1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno1.Location = New System.Drawing.Point(414, 36)
        Me.lblPDCEsterno1.Name = "lblPDCEsterno1"
        Me.lblPDCEsterno1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCEsterno1.Size = New System.Drawing.Size(566, 17)
        Me.lblPDCEsterno1.TabIndex = 26
        '
        'pgbTempo
        '
        Me.pgbTempo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbTempo.Location = New System.Drawing.Point(9, 634)
        Me.pgbTempo.Name = "pgbTempo"
        Me.pgbTempo.Size = New System.Drawing.Size(971, 15)
        Me.pgbTempo.TabIndex = 42
        Me.pgbTempo.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.UiGroupBox2.Controls.Add(Me.chkBloccaRicerca)
        Me.UiGroupBox2.Controls.Add(Me.txtFiltroContatti)
        Me.UiGroupBox2.Location = New System.Drawing.Point(555, 56)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(425, 45)
        Me.UiGroupBox2.TabIndex = 43
        Me.UiGroupBox2.Text = "Cerca..."
        Me.UiGroupBox2.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        '
        'chkBloccaRicerca
        '
        Me.chkBloccaRicerca.Checked = True
        Me.chkBloccaRicerca.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBloccaRicerca.Location = New System.Drawing.Point(224, 16)
        Me.chkBloccaRicerca.Name = "chkBloccaRicerca"
        Me.chkBloccaRicerca.Size = New System.Drawing.Size(182, 23)
        Me.chkBloccaRicerca.TabIndex = 5
        Me.chkBloccaRicerca.Text = "Blocca Filtro Ricerca"
        Me.chkBloccaRicerca.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'txtFiltroContatti
        '
        Me.txtFiltroContatti.Location = New System.Drawing.Point(6, 16)
        Me.txtFiltroContatti.Name = "txtFiltroContatti"
        Me.txtFiltroContatti.Size = New System.Drawing.Size(198, 20)
        Me.txtFiltroContatti.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 491)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Conto Selezionato:"
        '
        'lblContoInTrattamento
        '
        Me.lblContoInTrattamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblContoInTrattamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContoInTrattamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContoInTrattamento.Location = New System.Drawing.Point(105, 491)
        Me.lblContoInTrattamento.Name = "lblContoInTrattamento"
        Me.lblContoInTrattamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContoInTrattamento.Size = New System.Drawing.Size(441, 17)
        Me.lblContoInTrattamento.TabIndex = 46
        '
        'cmdAdd0
        '
        Me.cmdAdd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd0.Image = CType(resources.GetObject("cmdAdd0.Image"), System.Drawing.Image)
        Me.cmdAdd0.Location = New System.Drawing.Point(397, 457)
        Me.cmdAdd0.Name = "cmdAdd0"
        Me.cmdAdd0.Size = New System.Drawing.Size(152, 31)
        Me.cmdAdd0.TabIndex = 49
        Me.cmdAdd0.Text = "Elimina Abbinamento"
        Me.cmdAdd0.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cmdAdd1
        '
        Me.cmdAdd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd1.Image = CType(resources.GetObject("cmdAdd1.Image"), System.Drawing.Image)
        Me.cmdAdd1.Location = New System.Drawing.Point(239, 457)
        Me.cmdAdd1.Name = "cmdAdd1"
        Me.cmdAdd1.Size = New System.Drawing.Size(152, 31)
        Me.cmdAdd1.TabIndex = 48
        Me.cmdAdd1.Text = "Abbina"
        Me.cmdAdd1.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'lstvNoAbbinati
        '
        Me.lstvNoAbbinati.AllowDrop = True
        Me.lstvNoAbbinati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvNoAbbinati.BackColor = System.Drawing.SystemColors.Window
        Me.lstvNoAbbinati.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ListView2_ColumnHeader_1})
        Me.lstvNoAbbinati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvNoAbbinati.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstvNoAbbinati.HideSelection = False
        Me.lstvNoAbbinati.Location = New System.Drawing.Point(9, 56)
        Me.lstvNoAbbinati.Name = "lstvNoAbbinati"
        Me.lstvNoAbbinati.ShowGroups = False
        Me.lstvNoAbbinati.Size = New System.Drawing.Size(540, 395)
        Me.lstvNoAbbinati.SmallImageList = Me.ImageList1
        Me.lstvNoAbbinati.StateImageList = Me.ImageList1
        Me.lstvNoAbbinati.TabIndex = 45
        Me.lstvNoAbbinati.UseCompatibleStateImageBehavior = False
        Me.lstvNoAbbinati.View = System.Windows.Forms.View.Details
        '
        '_ListView2_ColumnHeader_1
        '
        Me._ListView2_ColumnHeader_1.Text = "Conti PDC Esterno Non Abbinati"
        Me._ListView2_ColumnHeader_1.Width = 465
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'lstvAbbinati
        '
        Me.lstvAbbinati.AllowDrop = True
        Me.lstvAbbinati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvAbbinati.BackColor = System.Drawing.SystemColors.Window
        Me.lstvAbbinati.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ListView1_ColumnHeader_1})
        Me.lstvAbbinati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvAbbinati.FullRowSelect = True
        Me.lstvAbbinati.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstvAbbinati.HideSelection = False
        Me.lstvAbbinati.Location = New System.Drawing.Point(9, 511)
        Me.lstvAbbinati.Name = "lstvAbbinati"
        Me.lstvAbbinati.ShowGroups = False
        Me.lstvAbbinati.Size = New System.Drawing.Size(537, 117)
        Me.lstvAbbinati.SmallImageList = Me.ImageList1
        Me.lstvAbbinati.StateImageList = Me.ImageList1
        Me.lstvAbbinati.TabIndex = 44
        Me.lstvAbbinati.UseCompatibleStateImageBehavior = False
        Me.lstvAbbinati.View = System.Windows.Forms.View.Details
        '
        '_ListView1_ColumnHeader_1
        '
        Me._ListView1_ColumnHeader_1.Text = "Conti PDC Esterno Abbinati"
        Me._ListView1_ColumnHeader_1.Width = 443
        '
        'cmdComando3
        '
        Me.cmdComando3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdComando3.Icon = CType(resources.GetObject("cmdComando3.Icon"), System.Drawing.Icon)
        Me.cmdComando3.Location = New System.Drawing.Point(900, 601)
        Me.cmdComando3.Name = "cmdComando3"
        Me.cmdComando3.Size = New System.Drawing.Size(80, 27)
        Me.cmdComando3.TabIndex = 54
        Me.cmdComando3.Text = "&Esci"
        Me.cmdComando3.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cmdComando1
        '
        Me.cmdComando1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdComando1.Icon = CType(resources.GetObject("cmdComando1.Icon"), System.Drawing.Icon)
        Me.cmdComando1.Location = New System.Drawing.Point(814, 601)
        Me.cmdComando1.Name = "cmdComando1"
        Me.cmdComando1.Size = New System.Drawing.Size(80, 27)
        Me.cmdComando1.TabIndex = 53
        Me.cmdComando1.Text = "S&tampa"
        Me.cmdComando1.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cmdInsert2
        '
        Me.cmdInsert2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInsert2.Location = New System.Drawing.Point(726, 601)
        Me.cmdInsert2.Name = "cmdInsert2"
        Me.cmdInsert2.Size = New System.Drawing.Size(80, 27)
        Me.cmdInsert2.TabIndex = 52
        Me.cmdInsert2.Text = "Sottoconto"
        Me.cmdInsert2.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cmdInsert0
        '
        Me.cmdInsert0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInsert0.Location = New System.Drawing.Point(554, 601)
        Me.cmdInsert0.Name = "cmdInsert0"
        Me.cmdInsert0.Size = New System.Drawing.Size(80, 27)
        Me.cmdInsert0.TabIndex = 51
        Me.cmdInsert0.Text = "Mastro"
        Me.cmdInsert0.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cmdInsert1
        '
        Me.cmdInsert1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInsert1.Location = New System.Drawing.Point(640, 601)
        Me.cmdInsert1.Name = "cmdInsert1"
        Me.cmdInsert1.Size = New System.Drawing.Size(80, 27)
        Me.cmdInsert1.TabIndex = 50
        Me.cmdInsert1.Text = "Conto"
        Me.cmdInsert1.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'lblPDCJaldarel0
        '
        Me.lblPDCJaldarel0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCJaldarel0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCJaldarel0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel0.Location = New System.Drawing.Point(66, 36)
        Me.lblPDCJaldarel0.Name = "lblPDCJaldarel0"
        Me.lblPDCJaldarel0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCJaldarel0.Size = New System.Drawing.Size(33, 17)
        Me.lblPDCJaldarel0.TabIndex = 55
        '
        'frmAbbinamentiNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(992, 673)
        Me.Controls.Add(Me.lblPDCJaldarel0)
        Me.Controls.Add(Me.lblContoInTrattamento)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdComando3)
        Me.Controls.Add(Me.cmdComando1)
        Me.Controls.Add(Me.cmdInsert2)
        Me.Controls.Add(Me.cmdInsert0)
        Me.Controls.Add(Me.cmdInsert1)
        Me.Controls.Add(Me.cmdAdd0)
        Me.Controls.Add(Me.cmdAdd1)
        Me.Controls.Add(Me.lstvNoAbbinati)
        Me.Controls.Add(Me.lstvAbbinati)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.pgbTempo)
        Me.Controls.Add(Me.lblStudio0)
        Me.Controls.Add(Me.cmbAzienda)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblPDCEsterno0)
        Me.Controls.Add(Me.lblStudio1)
        Me.Controls.Add(Me.lblPDCJaldarel1)
        Me.Controls.Add(Me.lblPDCEsterno1)
        Me.Controls.Add(Me.rptcLista)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAbbinamentiNew"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Abbinamento Piano dei Conti"
        CType(Me.rptcLista, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiGroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblStudio0 As System.Windows.Forms.Label
    Friend WithEvents cmbAzienda As Janus.Windows.EditControls.UIComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblPDCEsterno0 As System.Windows.Forms.Label
    Public WithEvents lblStudio1 As System.Windows.Forms.Label
    Public WithEvents lblPDCJaldarel1 As System.Windows.Forms.Label
    Public WithEvents lblPDCEsterno1 As System.Windows.Forms.Label
    Friend WithEvents pgbTempo As Janus.Windows.EditControls.UIProgressBar
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents txtFiltroContatti As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd0 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdAdd1 As Janus.Windows.EditControls.UIButton
    Public WithEvents lstvNoAbbinati As System.Windows.Forms.ListView
    Public WithEvents _ListView2_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents lstvAbbinati As System.Windows.Forms.ListView
    Public WithEvents _ListView1_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblContoInTrattamento As System.Windows.Forms.Label
    Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdInsert2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdInsert0 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdInsert1 As Janus.Windows.EditControls.UIButton
    Public WithEvents lblPDCJaldarel0 As System.Windows.Forms.Label
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chkBloccaRicerca As Janus.Windows.EditControls.UICheckBox
#End Region
End Class
