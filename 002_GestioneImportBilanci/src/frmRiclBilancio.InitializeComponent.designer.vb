Partial Class frmRiclBilancio
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRiclBilancio))
        Me.lblCF = New System.Windows.Forms.Label
        Me.lblPIVA = New System.Windows.Forms.Label
        Me._Label8_3 = New System.Windows.Forms.Label
        Me._Label8_4 = New System.Windows.Forms.Label
        Me.lblSbilancio3 = New System.Windows.Forms.Label
        Me.lblSbilancio2 = New System.Windows.Forms.Label
        Me.lblSbilancio1 = New System.Windows.Forms.Label
        Me.lblSbilancio0 = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPDCJaldarel1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me._lstvDatabase_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_6 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.lblStudio0 = New System.Windows.Forms.Label
        Me.lblStudio1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBilancio1 = New System.Windows.Forms.TextBox
        Me.lblPDCJaldarel0 = New System.Windows.Forms.Label
        Me.optScelta1 = New System.Windows.Forms.RadioButton
        Me.optScelta0 = New System.Windows.Forms.RadioButton
        Me.lblPDCEsterno0 = New System.Windows.Forms.Label
        Me.lblPDCEsterno1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me._lstvDatabase_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me.lstvDatabase = New System.Windows.Forms.ListView
        Me.cmdCreaFile = New Janus.Windows.EditControls.UIButton
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.pgbTempo = New Janus.Windows.EditControls.UIProgressBar
        Me.cmdCreaBilancio = New Janus.Windows.EditControls.UIButton
        Me.cmdRisultato = New Janus.Windows.EditControls.UIButton
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdEliminaBilancio = New Janus.Windows.EditControls.UIButton
        Me.udBilancio = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbAzienda = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdEsci = New Janus.Windows.EditControls.UIButton
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.udBilancio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCF
        '
        Me.lblCF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCF.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCF.Location = New System.Drawing.Point(90, 105)
        Me.lblCF.Name = "lblCF"
        Me.lblCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCF.Size = New System.Drawing.Size(113, 17)
        Me.lblCF.TabIndex = 78
        '
        'lblPIVA
        '
        Me.lblPIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPIVA.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPIVA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPIVA.Location = New System.Drawing.Point(249, 105)
        Me.lblPIVA.Name = "lblPIVA"
        Me.lblPIVA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPIVA.Size = New System.Drawing.Size(81, 17)
        Me.lblPIVA.TabIndex = 77
        '
        '_Label8_3
        '
        Me._Label8_3.BackColor = System.Drawing.Color.White
        Me._Label8_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_3.Location = New System.Drawing.Point(9, 105)
        Me._Label8_3.Name = "_Label8_3"
        Me._Label8_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_3.Size = New System.Drawing.Size(25, 17)
        Me._Label8_3.TabIndex = 76
        Me._Label8_3.Text = "C.F.:"
        '
        '_Label8_4
        '
        Me._Label8_4.BackColor = System.Drawing.Color.White
        Me._Label8_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_4.Location = New System.Drawing.Point(210, 105)
        Me._Label8_4.Name = "_Label8_4"
        Me._Label8_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_4.Size = New System.Drawing.Size(33, 17)
        Me._Label8_4.TabIndex = 75
        Me._Label8_4.Text = "P.Iva:"
        '
        'lblSbilancio3
        '
        Me.lblSbilancio3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSbilancio3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSbilancio3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSbilancio3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSbilancio3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSbilancio3.Location = New System.Drawing.Point(881, 638)
        Me.lblSbilancio3.Name = "lblSbilancio3"
        Me.lblSbilancio3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSbilancio3.Size = New System.Drawing.Size(98, 17)
        Me.lblSbilancio3.TabIndex = 73
        Me.lblSbilancio3.Text = "0"
        Me.lblSbilancio3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.lblSbilancio3, "Totale Saldo")
        '
        'lblSbilancio2
        '
        Me.lblSbilancio2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSbilancio2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSbilancio2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSbilancio2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSbilancio2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSbilancio2.Location = New System.Drawing.Point(777, 638)
        Me.lblSbilancio2.Name = "lblSbilancio2"
        Me.lblSbilancio2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSbilancio2.Size = New System.Drawing.Size(98, 17)
        Me.lblSbilancio2.TabIndex = 72
        Me.lblSbilancio2.Text = "0"
        Me.lblSbilancio2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.lblSbilancio2, "Totale Avere")
        '
        'lblSbilancio1
        '
        Me.lblSbilancio1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSbilancio1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSbilancio1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSbilancio1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSbilancio1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSbilancio1.Location = New System.Drawing.Point(673, 638)
        Me.lblSbilancio1.Name = "lblSbilancio1"
        Me.lblSbilancio1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSbilancio1.Size = New System.Drawing.Size(98, 17)
        Me.lblSbilancio1.TabIndex = 71
        Me.lblSbilancio1.Text = "0"
        Me.lblSbilancio1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.lblSbilancio1, "Totale Dare")
        '
        'lblSbilancio0
        '
        Me.lblSbilancio0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSbilancio0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSbilancio0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSbilancio0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSbilancio0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSbilancio0.Location = New System.Drawing.Point(569, 638)
        Me.lblSbilancio0.Name = "lblSbilancio0"
        Me.lblSbilancio0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSbilancio0.Size = New System.Drawing.Size(98, 17)
        Me.lblSbilancio0.TabIndex = 70
        Me.lblSbilancio0.Text = "0"
        Me.lblSbilancio0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.lblSbilancio0, "Totale Apertura")
        Me.ToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip.ToolTipTitle = "Importo"
        '
        'lblPDCJaldarel1
        '
        Me.lblPDCJaldarel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPDCJaldarel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCJaldarel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCJaldarel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel1.Location = New System.Drawing.Point(137, 57)
        Me.lblPDCJaldarel1.Name = "lblPDCJaldarel1"
        Me.lblPDCJaldarel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCJaldarel1.Size = New System.Drawing.Size(616, 17)
        Me.lblPDCJaldarel1.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 17)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Azienda:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(41, 17)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Studio:"
        '
        '_lstvDatabase_ColumnHeader_4
        '
        Me._lstvDatabase_ColumnHeader_4.Text = "Dare"
        Me._lstvDatabase_ColumnHeader_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lstvDatabase_ColumnHeader_4.Width = 109
        '
        '_lstvDatabase_ColumnHeader_5
        '
        Me._lstvDatabase_ColumnHeader_5.Text = "Avere"
        Me._lstvDatabase_ColumnHeader_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lstvDatabase_ColumnHeader_5.Width = 96
        '
        '_lstvDatabase_ColumnHeader_6
        '
        Me._lstvDatabase_ColumnHeader_6.Text = "Saldo"
        Me._lstvDatabase_ColumnHeader_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lstvDatabase_ColumnHeader_6.Width = 96
        '
        '_lstvDatabase_ColumnHeader_3
        '
        Me._lstvDatabase_ColumnHeader_3.Text = "Apertura"
        Me._lstvDatabase_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lstvDatabase_ColumnHeader_3.Width = 103
        '
        'lblStudio0
        '
        Me.lblStudio0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStudio0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio0.Location = New System.Drawing.Point(90, 33)
        Me.lblStudio0.Name = "lblStudio0"
        Me.lblStudio0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio0.Size = New System.Drawing.Size(41, 17)
        Me.lblStudio0.TabIndex = 61
        '
        'lblStudio1
        '
        Me.lblStudio1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStudio1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStudio1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio1.Location = New System.Drawing.Point(137, 33)
        Me.lblStudio1.Name = "lblStudio1"
        Me.lblStudio1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio1.Size = New System.Drawing.Size(616, 17)
        Me.lblStudio1.TabIndex = 56
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(75, 17)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "PDC B.Point:"
        '
        'txtBilancio1
        '
        Me.txtBilancio1.AcceptsReturn = True
        Me.txtBilancio1.BackColor = System.Drawing.SystemColors.Window
        Me.txtBilancio1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBilancio1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBilancio1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBilancio1.Location = New System.Drawing.Point(125, 22)
        Me.txtBilancio1.MaxLength = 30
        Me.txtBilancio1.Name = "txtBilancio1"
        Me.txtBilancio1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBilancio1.Size = New System.Drawing.Size(279, 20)
        Me.txtBilancio1.TabIndex = 16
        '
        'lblPDCJaldarel0
        '
        Me.lblPDCJaldarel0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCJaldarel0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCJaldarel0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel0.Location = New System.Drawing.Point(90, 57)
        Me.lblPDCJaldarel0.Name = "lblPDCJaldarel0"
        Me.lblPDCJaldarel0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCJaldarel0.Size = New System.Drawing.Size(41, 17)
        Me.lblPDCJaldarel0.TabIndex = 59
        '
        'optScelta1
        '
        Me.optScelta1.BackColor = System.Drawing.Color.White
        Me.optScelta1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optScelta1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optScelta1.Location = New System.Drawing.Point(8, 37)
        Me.optScelta1.Name = "optScelta1"
        Me.optScelta1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optScelta1.Size = New System.Drawing.Size(160, 15)
        Me.optScelta1.TabIndex = 22
        Me.optScelta1.TabStop = True
        Me.optScelta1.Text = "Progressivi Dare/Avere"
        Me.optScelta1.UseVisualStyleBackColor = False
        '
        'optScelta0
        '
        Me.optScelta0.BackColor = System.Drawing.Color.White
        Me.optScelta0.Checked = True
        Me.optScelta0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optScelta0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optScelta0.Location = New System.Drawing.Point(8, 16)
        Me.optScelta0.Name = "optScelta0"
        Me.optScelta0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optScelta0.Size = New System.Drawing.Size(210, 15)
        Me.optScelta0.TabIndex = 21
        Me.optScelta0.TabStop = True
        Me.optScelta0.Text = "Solo saldi"
        Me.optScelta0.UseVisualStyleBackColor = False
        '
        'lblPDCEsterno0
        '
        Me.lblPDCEsterno0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCEsterno0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCEsterno0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno0.Location = New System.Drawing.Point(90, 81)
        Me.lblPDCEsterno0.Name = "lblPDCEsterno0"
        Me.lblPDCEsterno0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCEsterno0.Size = New System.Drawing.Size(41, 17)
        Me.lblPDCEsterno0.TabIndex = 57
        '
        'lblPDCEsterno1
        '
        Me.lblPDCEsterno1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPDCEsterno1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCEsterno1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCEsterno1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno1.Location = New System.Drawing.Point(137, 81)
        Me.lblPDCEsterno1.Name = "lblPDCEsterno1"
        Me.lblPDCEsterno1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCEsterno1.Size = New System.Drawing.Size(616, 17)
        Me.lblPDCEsterno1.TabIndex = 55
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(9, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(75, 17)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "PDC Esterno:"
        '
        '_lstvDatabase_ColumnHeader_2
        '
        Me._lstvDatabase_ColumnHeader_2.Text = "Descrizione"
        Me._lstvDatabase_ColumnHeader_2.Width = 436
        '
        '_lstvDatabase_ColumnHeader_1
        '
        Me._lstvDatabase_ColumnHeader_1.Text = "Conto"
        Me._lstvDatabase_ColumnHeader_1.Width = 118
        '
        'lstvDatabase
        '
        Me.lstvDatabase.AllowColumnReorder = True
        Me.lstvDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.lstvDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstvDatabase_ColumnHeader_1, Me._lstvDatabase_ColumnHeader_2, Me._lstvDatabase_ColumnHeader_3, Me._lstvDatabase_ColumnHeader_4, Me._lstvDatabase_ColumnHeader_5, Me._lstvDatabase_ColumnHeader_6})
        Me.lstvDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvDatabase.FullRowSelect = True
        Me.lstvDatabase.GridLines = True
        Me.lstvDatabase.Location = New System.Drawing.Point(12, 182)
        Me.lstvDatabase.Name = "lstvDatabase"
        Me.lstvDatabase.Size = New System.Drawing.Size(968, 436)
        Me.lstvDatabase.TabIndex = 79
        Me.lstvDatabase.UseCompatibleStateImageBehavior = False
        Me.lstvDatabase.View = System.Windows.Forms.View.Details
        '
        'cmdCreaFile
        '
        Me.cmdCreaFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCreaFile.Icon = CType(resources.GetObject("cmdCreaFile.Icon"), System.Drawing.Icon)
        Me.cmdCreaFile.Location = New System.Drawing.Point(19, 634)
        Me.cmdCreaFile.Name = "cmdCreaFile"
        Me.cmdCreaFile.Size = New System.Drawing.Size(205, 23)
        Me.cmdCreaFile.TabIndex = 54
        Me.cmdCreaFile.Text = "Crea file movimenti per B.Point"
        Me.cmdCreaFile.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'Frame3
        '
        Me.Frame3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame3.BackColor = System.Drawing.Color.White
        Me.Frame3.Controls.Add(Me.pgbTempo)
        Me.Frame3.Controls.Add(Me.cmdCreaBilancio)
        Me.Frame3.Controls.Add(Me.optScelta1)
        Me.Frame3.Controls.Add(Me.optScelta0)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(759, 9)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(221, 110)
        Me.Frame3.TabIndex = 66
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Opzioni"
        '
        'pgbTempo
        '
        Me.pgbTempo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbTempo.Location = New System.Drawing.Point(8, 90)
        Me.pgbTempo.Name = "pgbTempo"
        Me.pgbTempo.Size = New System.Drawing.Size(199, 10)
        Me.pgbTempo.TabIndex = 81
        Me.pgbTempo.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'cmdCreaBilancio
        '
        Me.cmdCreaBilancio.Icon = CType(resources.GetObject("cmdCreaBilancio.Icon"), System.Drawing.Icon)
        Me.cmdCreaBilancio.Location = New System.Drawing.Point(8, 54)
        Me.cmdCreaBilancio.Name = "cmdCreaBilancio"
        Me.cmdCreaBilancio.Size = New System.Drawing.Size(120, 30)
        Me.cmdCreaBilancio.TabIndex = 56
        Me.cmdCreaBilancio.Text = "&Crea bilancio"
        Me.cmdCreaBilancio.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'cmdRisultato
        '
        Me.cmdRisultato.Icon = CType(resources.GetObject("cmdRisultato.Icon"), System.Drawing.Icon)
        Me.cmdRisultato.Location = New System.Drawing.Point(607, 14)
        Me.cmdRisultato.Name = "cmdRisultato"
        Me.cmdRisultato.Size = New System.Drawing.Size(120, 30)
        Me.cmdRisultato.TabIndex = 56
        Me.cmdRisultato.Text = "&Risultato"
        Me.cmdRisultato.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me.cmdEliminaBilancio)
        Me.Frame2.Controls.Add(Me.cmdRisultato)
        Me.Frame2.Controls.Add(Me.udBilancio)
        Me.Frame2.Controls.Add(Me.txtBilancio1)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 125)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(741, 51)
        Me.Frame2.TabIndex = 65
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Archivio Bilanci"
        '
        'cmdEliminaBilancio
        '
        Me.cmdEliminaBilancio.Icon = CType(resources.GetObject("cmdEliminaBilancio.Icon"), System.Drawing.Icon)
        Me.cmdEliminaBilancio.Location = New System.Drawing.Point(436, 14)
        Me.cmdEliminaBilancio.Name = "cmdEliminaBilancio"
        Me.cmdEliminaBilancio.Size = New System.Drawing.Size(120, 30)
        Me.cmdEliminaBilancio.TabIndex = 56
        Me.cmdEliminaBilancio.Text = "E&limina bilancio"
        Me.cmdEliminaBilancio.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'udBilancio
        '
        Me.udBilancio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.udBilancio.Location = New System.Drawing.Point(32, 23)
        Me.udBilancio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udBilancio.Name = "udBilancio"
        Me.udBilancio.Size = New System.Drawing.Size(53, 20)
        Me.udBilancio.TabIndex = 19
        Me.udBilancio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udBilancio.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.udBilancio.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(86, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(33, 17)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Titolo:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(25, 17)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "N.:"
        '
        'cmbAzienda
        '
        Me.cmbAzienda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAzienda.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAzienda.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAzienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAzienda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAzienda.Location = New System.Drawing.Point(93, 9)
        Me.cmbAzienda.Name = "cmbAzienda"
        Me.cmbAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAzienda.Size = New System.Drawing.Size(660, 21)
        Me.cmbAzienda.TabIndex = 54
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(512, 638)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 81
        Me.Label7.Text = "Totali:"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(569, 621)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 13)
        Me.Label9.TabIndex = 82
        Me.Label9.Text = "Apertura"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(673, 621)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 13)
        Me.Label10.TabIndex = 83
        Me.Label10.Text = "Dare"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(777, 621)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 13)
        Me.Label11.TabIndex = 84
        Me.Label11.Text = "Avere"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(881, 621)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 13)
        Me.Label12.TabIndex = 85
        Me.Label12.Text = "Saldo"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.Icon = CType(resources.GetObject("cmdEsci.Icon"), System.Drawing.Icon)
        Me.cmdEsci.Location = New System.Drawing.Point(859, 140)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(120, 29)
        Me.cmdEsci.TabIndex = 57
        Me.cmdEsci.Text = "&Esci"
        Me.cmdEsci.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'frmRiclBilancio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(992, 673)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmdCreaFile)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCF)
        Me.Controls.Add(Me.lblPIVA)
        Me.Controls.Add(Me._Label8_3)
        Me.Controls.Add(Me._Label8_4)
        Me.Controls.Add(Me.lblSbilancio3)
        Me.Controls.Add(Me.lblSbilancio2)
        Me.Controls.Add(Me.lblSbilancio1)
        Me.Controls.Add(Me.lblSbilancio0)
        Me.Controls.Add(Me.lblPDCJaldarel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblStudio0)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblPDCJaldarel0)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblPDCEsterno0)
        Me.Controls.Add(Me.lblStudio1)
        Me.Controls.Add(Me.lblPDCEsterno1)
        Me.Controls.Add(Me.lstvDatabase)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmbAzienda)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRiclBilancio"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Creazione bilancio per B.Point"
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.udBilancio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
