<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAziende
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAziende))
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.txtDato3 = New System.Windows.Forms.TextBox
        Me.txtDato2 = New System.Windows.Forms.TextBox
        Me.cmbDato2 = New System.Windows.Forms.ComboBox
        Me.cmbDato1 = New System.Windows.Forms.ComboBox
        Me.cmbDato0 = New System.Windows.Forms.ComboBox
        Me.txtDato1 = New System.Windows.Forms.TextBox
        Me.txtDato0 = New System.Windows.Forms.TextBox
        Me._lblFieldLabel_7 = New System.Windows.Forms.Label
        Me._lblFieldLabel_6 = New System.Windows.Forms.Label
        Me._lblFieldLabel_4 = New System.Windows.Forms.Label
        Me._lblFieldLabel_3 = New System.Windows.Forms.Label
        Me._lblFieldLabel_2 = New System.Windows.Forms.Label
        Me._lblFieldLabel_1 = New System.Windows.Forms.Label
        Me._lblFieldLabel_0 = New System.Windows.Forms.Label
        Me._lstvDatabase_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_6 = New System.Windows.Forms.ColumnHeader
        Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblFieldLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cmbDato = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me._lstvDatabase_ColumnHeader_7 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraComandi = New System.Windows.Forms.GroupBox
        Me.cmdComando4 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando3 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando5 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
        Me.lstvDatabase = New System.Windows.Forms.ListView
        Me.txtDato = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Frame2.SuspendLayout()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraComandi.SuspendLayout()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me.txtDato3)
        Me.Frame2.Controls.Add(Me.txtDato2)
        Me.Frame2.Controls.Add(Me.cmbDato2)
        Me.Frame2.Controls.Add(Me.cmbDato1)
        Me.Frame2.Controls.Add(Me.cmbDato0)
        Me.Frame2.Controls.Add(Me.txtDato1)
        Me.Frame2.Controls.Add(Me.txtDato0)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_7)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_6)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_4)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_3)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_2)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_1)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_0)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(5, 3)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(681, 178)
        Me.Frame2.TabIndex = 23
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Azienda"
        '
        'txtDato3
        '
        Me.txtDato3.AcceptsReturn = True
        Me.txtDato3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me.txtDato3, CType(3, Short))
        Me.txtDato3.Location = New System.Drawing.Point(278, 68)
        Me.txtDato3.MaxLength = 11
        Me.txtDato3.Name = "txtDato3"
        Me.txtDato3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato3.Size = New System.Drawing.Size(81, 20)
        Me.txtDato3.TabIndex = 20
        '
        'txtDato2
        '
        Me.txtDato2.AcceptsReturn = True
        Me.txtDato2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me.txtDato2, CType(2, Short))
        Me.txtDato2.Location = New System.Drawing.Point(100, 68)
        Me.txtDato2.MaxLength = 16
        Me.txtDato2.Name = "txtDato2"
        Me.txtDato2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato2.Size = New System.Drawing.Size(113, 20)
        Me.txtDato2.TabIndex = 18
        '
        'cmbDato2
        '
        Me.cmbDato2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDato2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDato2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDato2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDato2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDato.SetIndex(Me.cmbDato2, CType(2, Short))
        Me.cmbDato2.Location = New System.Drawing.Point(100, 148)
        Me.cmbDato2.Name = "cmbDato2"
        Me.cmbDato2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDato2.Size = New System.Drawing.Size(569, 21)
        Me.cmbDato2.TabIndex = 14
        '
        'cmbDato1
        '
        Me.cmbDato1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDato1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDato1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDato1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDato1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDato.SetIndex(Me.cmbDato1, CType(1, Short))
        Me.cmbDato1.Location = New System.Drawing.Point(100, 121)
        Me.cmbDato1.Name = "cmbDato1"
        Me.cmbDato1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDato1.Size = New System.Drawing.Size(569, 21)
        Me.cmbDato1.TabIndex = 12
        '
        'cmbDato0
        '
        Me.cmbDato0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDato0.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDato0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDato0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDato0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDato.SetIndex(Me.cmbDato0, CType(0, Short))
        Me.cmbDato0.Location = New System.Drawing.Point(100, 94)
        Me.cmbDato0.Name = "cmbDato0"
        Me.cmbDato0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDato0.Size = New System.Drawing.Size(569, 21)
        Me.cmbDato0.TabIndex = 10
        '
        'txtDato1
        '
        Me.txtDato1.AcceptsReturn = True
        Me.txtDato1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDato1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me.txtDato1, CType(1, Short))
        Me.txtDato1.Location = New System.Drawing.Point(100, 42)
        Me.txtDato1.MaxLength = 50
        Me.txtDato1.Name = "txtDato1"
        Me.txtDato1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato1.Size = New System.Drawing.Size(569, 20)
        Me.txtDato1.TabIndex = 4
        '
        'txtDato0
        '
        Me.txtDato0.AcceptsReturn = True
        Me.txtDato0.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me.txtDato0, CType(0, Short))
        Me.txtDato0.Location = New System.Drawing.Point(100, 16)
        Me.txtDato0.MaxLength = 6
        Me.txtDato0.Name = "txtDato0"
        Me.txtDato0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato0.Size = New System.Drawing.Size(49, 20)
        Me.txtDato0.TabIndex = 2
        '
        '_lblFieldLabel_7
        '
        Me._lblFieldLabel_7.AutoSize = True
        Me._lblFieldLabel_7.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_7, CType(7, Short))
        Me._lblFieldLabel_7.Location = New System.Drawing.Point(232, 71)
        Me._lblFieldLabel_7.Name = "_lblFieldLabel_7"
        Me._lblFieldLabel_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_7.Size = New System.Drawing.Size(40, 13)
        Me._lblFieldLabel_7.TabIndex = 21
        Me._lblFieldLabel_7.Text = "P. IVA:"
        Me._lblFieldLabel_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_6
        '
        Me._lblFieldLabel_6.AutoSize = True
        Me._lblFieldLabel_6.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_6, CType(6, Short))
        Me._lblFieldLabel_6.Location = New System.Drawing.Point(7, 71)
        Me._lblFieldLabel_6.Name = "_lblFieldLabel_6"
        Me._lblFieldLabel_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_6.Size = New System.Drawing.Size(54, 13)
        Me._lblFieldLabel_6.TabIndex = 19
        Me._lblFieldLabel_6.Text = "Cod Fisc.:"
        Me._lblFieldLabel_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_4
        '
        Me._lblFieldLabel_4.AutoSize = True
        Me._lblFieldLabel_4.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_4, CType(4, Short))
        Me._lblFieldLabel_4.Location = New System.Drawing.Point(8, 151)
        Me._lblFieldLabel_4.Name = "_lblFieldLabel_4"
        Me._lblFieldLabel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_4.Size = New System.Drawing.Size(71, 13)
        Me._lblFieldLabel_4.TabIndex = 15
        Me._lblFieldLabel_4.Text = "PDC Esterno:"
        Me._lblFieldLabel_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_3
        '
        Me._lblFieldLabel_3.AutoSize = True
        Me._lblFieldLabel_3.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_3, CType(3, Short))
        Me._lblFieldLabel_3.Location = New System.Drawing.Point(8, 124)
        Me._lblFieldLabel_3.Name = "_lblFieldLabel_3"
        Me._lblFieldLabel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_3.Size = New System.Drawing.Size(69, 13)
        Me._lblFieldLabel_3.TabIndex = 13
        Me._lblFieldLabel_3.Text = "PDC B.Point:"
        Me._lblFieldLabel_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_2
        '
        Me._lblFieldLabel_2.AutoSize = True
        Me._lblFieldLabel_2.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_2, CType(2, Short))
        Me._lblFieldLabel_2.Location = New System.Drawing.Point(7, 97)
        Me._lblFieldLabel_2.Name = "_lblFieldLabel_2"
        Me._lblFieldLabel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_2.Size = New System.Drawing.Size(40, 13)
        Me._lblFieldLabel_2.TabIndex = 11
        Me._lblFieldLabel_2.Text = "Studio:"
        Me._lblFieldLabel_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_1
        '
        Me._lblFieldLabel_1.AutoSize = True
        Me._lblFieldLabel_1.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_1, CType(1, Short))
        Me._lblFieldLabel_1.Location = New System.Drawing.Point(6, 45)
        Me._lblFieldLabel_1.Name = "_lblFieldLabel_1"
        Me._lblFieldLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_1.Size = New System.Drawing.Size(88, 13)
        Me._lblFieldLabel_1.TabIndex = 3
        Me._lblFieldLabel_1.Text = "Ragione Sociale:"
        Me._lblFieldLabel_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_0
        '
        Me._lblFieldLabel_0.AutoSize = True
        Me._lblFieldLabel_0.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_0, CType(0, Short))
        Me._lblFieldLabel_0.Location = New System.Drawing.Point(8, 19)
        Me._lblFieldLabel_0.Name = "_lblFieldLabel_0"
        Me._lblFieldLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_0.Size = New System.Drawing.Size(43, 13)
        Me._lblFieldLabel_0.TabIndex = 1
        Me._lblFieldLabel_0.Text = "Codice:"
        Me._lblFieldLabel_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lstvDatabase_ColumnHeader_4
        '
        Me._lstvDatabase_ColumnHeader_4.Text = "C.F."
        Me._lstvDatabase_ColumnHeader_4.Width = 100
        '
        '_lstvDatabase_ColumnHeader_3
        '
        Me._lstvDatabase_ColumnHeader_3.Text = "Ragione Sociale"
        Me._lstvDatabase_ColumnHeader_3.Width = 150
        '
        '_lstvDatabase_ColumnHeader_2
        '
        Me._lstvDatabase_ColumnHeader_2.Text = "Cod Azienda"
        Me._lstvDatabase_ColumnHeader_2.Width = 77
        '
        '_lstvDatabase_ColumnHeader_5
        '
        Me._lstvDatabase_ColumnHeader_5.Text = "P.I."
        Me._lstvDatabase_ColumnHeader_5.Width = 100
        '
        '_lstvDatabase_ColumnHeader_6
        '
        Me._lstvDatabase_ColumnHeader_6.Text = "Cod. PDC B.Point"
        Me._lstvDatabase_ColumnHeader_6.Width = 100
        '
        '_lstvDatabase_ColumnHeader_7
        '
        Me._lstvDatabase_ColumnHeader_7.Text = "Cod. PDC Esterno"
        Me._lstvDatabase_ColumnHeader_7.Width = 100
        '
        '_lstvDatabase_ColumnHeader_1
        '
        Me._lstvDatabase_ColumnHeader_1.Text = "Studio"
        Me._lstvDatabase_ColumnHeader_1.Width = 44
        '
        'fraComandi
        '
        Me.fraComandi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraComandi.BackColor = System.Drawing.Color.White
        Me.fraComandi.Controls.Add(Me.cmdComando4)
        Me.fraComandi.Controls.Add(Me.cmdComando3)
        Me.fraComandi.Controls.Add(Me.cmdComando5)
        Me.fraComandi.Controls.Add(Me.cmdComando2)
        Me.fraComandi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraComandi.Location = New System.Drawing.Point(692, 3)
        Me.fraComandi.Name = "fraComandi"
        Me.fraComandi.Padding = New System.Windows.Forms.Padding(0)
        Me.fraComandi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraComandi.Size = New System.Drawing.Size(88, 178)
        Me.fraComandi.TabIndex = 24
        Me.fraComandi.TabStop = False
        '
        'cmdComando4
        '
        Me.cmdComando4.Icon = CType(resources.GetObject("cmdComando4.Icon"), System.Drawing.Icon)
        Me.cmdComando4.Location = New System.Drawing.Point(8, 121)
        Me.cmdComando4.Name = "cmdComando4"
        Me.cmdComando4.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando4.TabIndex = 12
        Me.cmdComando4.Text = "&Esci"
        Me.cmdComando4.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        '
        'cmdComando3
        '
        Me.cmdComando3.Icon = CType(resources.GetObject("cmdComando3.Icon"), System.Drawing.Icon)
        Me.cmdComando3.Location = New System.Drawing.Point(8, 86)
        Me.cmdComando3.Name = "cmdComando3"
        Me.cmdComando3.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando3.TabIndex = 11
        Me.cmdComando3.Text = "&Annulla"
        Me.cmdComando3.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        '
        'cmdComando5
        '
        Me.cmdComando5.Icon = CType(resources.GetObject("cmdComando5.Icon"), System.Drawing.Icon)
        Me.cmdComando5.Location = New System.Drawing.Point(8, 51)
        Me.cmdComando5.Name = "cmdComando5"
        Me.cmdComando5.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando5.TabIndex = 10
        Me.cmdComando5.Text = "E&limina"
        Me.cmdComando5.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        '
        'cmdComando2
        '
        Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
        Me.cmdComando2.Location = New System.Drawing.Point(8, 16)
        Me.cmdComando2.Name = "cmdComando2"
        Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando2.TabIndex = 9
        Me.cmdComando2.Text = "&Salva"
        Me.cmdComando2.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        '
        'lstvDatabase
        '
        Me.lstvDatabase.AllowColumnReorder = True
        Me.lstvDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.lstvDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstvDatabase_ColumnHeader_1, Me._lstvDatabase_ColumnHeader_2, Me._lstvDatabase_ColumnHeader_3, Me._lstvDatabase_ColumnHeader_4, Me._lstvDatabase_ColumnHeader_5, Me._lstvDatabase_ColumnHeader_6, Me._lstvDatabase_ColumnHeader_7})
        Me.lstvDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvDatabase.FullRowSelect = True
        Me.lstvDatabase.Location = New System.Drawing.Point(5, 187)
        Me.lstvDatabase.Name = "lstvDatabase"
        Me.lstvDatabase.Size = New System.Drawing.Size(776, 374)
        Me.lstvDatabase.TabIndex = 25
        Me.lstvDatabase.UseCompatibleStateImageBehavior = False
        Me.lstvDatabase.View = System.Windows.Forms.View.Details
        '
        'frmAziende
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.fraComandi)
        Me.Controls.Add(Me.lstvDatabase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAziende"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aziende"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraComandi.ResumeLayout(False)
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents txtDato3 As System.Windows.Forms.TextBox
    Public WithEvents txtDato As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtDato2 As System.Windows.Forms.TextBox
    Public WithEvents cmbDato As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cmbDato2 As System.Windows.Forms.ComboBox
    Public WithEvents cmbDato1 As System.Windows.Forms.ComboBox
    Public WithEvents cmbDato0 As System.Windows.Forms.ComboBox
    Public WithEvents txtDato1 As System.Windows.Forms.TextBox
    Public WithEvents txtDato0 As System.Windows.Forms.TextBox
    Public WithEvents _lblFieldLabel_7 As System.Windows.Forms.Label
    Public WithEvents lblFieldLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _lblFieldLabel_6 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_4 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_3 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_2 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_1 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_0 As System.Windows.Forms.Label
    Public WithEvents fraComandi As System.Windows.Forms.GroupBox
    Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lstvDatabase As System.Windows.Forms.ListView
    Public WithEvents _lstvDatabase_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_6 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdComando4 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando5 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
#End Region
End Class
