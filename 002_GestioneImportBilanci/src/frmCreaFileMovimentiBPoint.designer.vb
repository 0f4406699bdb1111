<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCreaFileMovimentiBPoint
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents optExport1 As System.Windows.Forms.RadioButton
	Public WithEvents optExport0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtDato5 As System.Windows.Forms.TextBox
	Public WithEvents txtDato4 As System.Windows.Forms.TextBox
	Public WithEvents txtDato3 As System.Windows.Forms.TextBox
	Public WithEvents txtDato2 As System.Windows.Forms.TextBox
	Public WithEvents txtDato0 As System.Windows.Forms.TextBox
	Public WithEvents txtDato1 As System.Windows.Forms.TextBox
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Friend WithEvents dtpData As Janus.Windows.CalendarCombo.CalendarCombo
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdCancel As Janus.Windows.EditControls.UIButton
	Friend WithEvents cmdOK As Janus.Windows.EditControls.UIButton
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreaFileMovimentiBPoint))
        Me.optExport1 = New System.Windows.Forms.RadioButton
        Me.optExport0 = New System.Windows.Forms.RadioButton
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtDato5 = New System.Windows.Forms.TextBox
        Me.txtDato4 = New System.Windows.Forms.TextBox
        Me.txtDato3 = New System.Windows.Forms.TextBox
        Me.txtDato2 = New System.Windows.Forms.TextBox
        Me.txtDato0 = New System.Windows.Forms.TextBox
        Me.txtDato1 = New System.Windows.Forms.TextBox
        Me._Label1_5 = New System.Windows.Forms.Label
        Me._Label1_4 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpData = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdOK = New Janus.Windows.EditControls.UIButton
        Me.cmdCancel = New Janus.Windows.EditControls.UIButton
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'optExport1
        '
        Me.optExport1.BackColor = System.Drawing.Color.White
        Me.optExport1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optExport1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExport1.Location = New System.Drawing.Point(103, 19)
        Me.optExport1.Name = "optExport1"
        Me.optExport1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optExport1.Size = New System.Drawing.Size(129, 17)
        Me.optExport1.TabIndex = 47
        Me.optExport1.TabStop = True
        Me.optExport1.Text = "Apertura e Progr. D/A"
        Me.optExport1.UseVisualStyleBackColor = False
        '
        'optExport0
        '
        Me.optExport0.BackColor = System.Drawing.Color.White
        Me.optExport0.Checked = True
        Me.optExport0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optExport0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExport0.Location = New System.Drawing.Point(15, 19)
        Me.optExport0.Name = "optExport0"
        Me.optExport0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optExport0.Size = New System.Drawing.Size(73, 17)
        Me.optExport0.TabIndex = 46
        Me.optExport0.TabStop = True
        Me.optExport0.Text = "Solo Saldi"
        Me.optExport0.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.White
        Me.Frame1.Controls.Add(Me.txtDato5)
        Me.Frame1.Controls.Add(Me.txtDato4)
        Me.Frame1.Controls.Add(Me.txtDato3)
        Me.Frame1.Controls.Add(Me.txtDato2)
        Me.Frame1.Controls.Add(Me.txtDato0)
        Me.Frame1.Controls.Add(Me.txtDato1)
        Me.Frame1.Controls.Add(Me._Label1_5)
        Me.Frame1.Controls.Add(Me._Label1_4)
        Me.Frame1.Controls.Add(Me._Label1_3)
        Me.Frame1.Controls.Add(Me._Label1_2)
        Me.Frame1.Controls.Add(Me._Label1_0)
        Me.Frame1.Controls.Add(Me._Label1_1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(348, 145)
        Me.Frame1.TabIndex = 48
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Costanti B.Point"
        '
        'txtDato5
        '
        Me.txtDato5.AcceptsReturn = True
        Me.txtDato5.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato5.Location = New System.Drawing.Point(106, 94)
        Me.txtDato5.MaxLength = 6
        Me.txtDato5.Name = "txtDato5"
        Me.txtDato5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato5.Size = New System.Drawing.Size(65, 20)
        Me.txtDato5.TabIndex = 13
        Me.txtDato5.Text = "ZZIMPO"
        '
        'txtDato4
        '
        Me.txtDato4.AcceptsReturn = True
        Me.txtDato4.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato4.Location = New System.Drawing.Point(262, 68)
        Me.txtDato4.MaxLength = 6
        Me.txtDato4.Name = "txtDato4"
        Me.txtDato4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato4.Size = New System.Drawing.Size(65, 20)
        Me.txtDato4.TabIndex = 11
        '
        'txtDato3
        '
        Me.txtDato3.AcceptsReturn = True
        Me.txtDato3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato3.Location = New System.Drawing.Point(106, 68)
        Me.txtDato3.MaxLength = 6
        Me.txtDato3.Name = "txtDato3"
        Me.txtDato3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato3.Size = New System.Drawing.Size(65, 20)
        Me.txtDato3.TabIndex = 9
        '
        'txtDato2
        '
        Me.txtDato2.AcceptsReturn = True
        Me.txtDato2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato2.Location = New System.Drawing.Point(220, 16)
        Me.txtDato2.MaxLength = 4
        Me.txtDato2.Name = "txtDato2"
        Me.txtDato2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato2.Size = New System.Drawing.Size(33, 20)
        Me.txtDato2.TabIndex = 7
        '
        'txtDato0
        '
        Me.txtDato0.AcceptsReturn = True
        Me.txtDato0.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato0.Location = New System.Drawing.Point(106, 42)
        Me.txtDato0.MaxLength = 6
        Me.txtDato0.Name = "txtDato0"
        Me.txtDato0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato0.Size = New System.Drawing.Size(65, 20)
        Me.txtDato0.TabIndex = 2
        '
        'txtDato1
        '
        Me.txtDato1.AcceptsReturn = True
        Me.txtDato1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato1.Location = New System.Drawing.Point(106, 16)
        Me.txtDato1.MaxLength = 2
        Me.txtDato1.Name = "txtDato1"
        Me.txtDato1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato1.Size = New System.Drawing.Size(25, 20)
        Me.txtDato1.TabIndex = 4
        '
        '_Label1_5
        '
        Me._Label1_5.AutoSize = True
        Me._Label1_5.BackColor = System.Drawing.Color.White
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_5.Location = New System.Drawing.Point(8, 97)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(92, 13)
        Me._Label1_5.TabIndex = 14
        Me._Label1_5.Text = "Codice Anag. C/F"
        '
        '_Label1_4
        '
        Me._Label1_4.AutoSize = True
        Me._Label1_4.BackColor = System.Drawing.Color.White
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_4.Location = New System.Drawing.Point(177, 71)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(79, 13)
        Me._Label1_4.TabIndex = 12
        Me._Label1_4.Text = "Conto Fornitore"
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.Color.White
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.Location = New System.Drawing.Point(8, 71)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(70, 13)
        Me._Label1_3.TabIndex = 10
        Me._Label1_3.Text = "Conto Cliente"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.Color.White
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Location = New System.Drawing.Point(137, 19)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(77, 13)
        Me._Label1_2.TabIndex = 8
        Me._Label1_2.Text = "Esercizio Coge"
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.Color.White
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(8, 45)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(87, 13)
        Me._Label1_0.TabIndex = 1
        Me._Label1_0.Text = "Conto Transitorio"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.Color.White
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(8, 19)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(69, 13)
        Me._Label1_1.TabIndex = 3
        Me._Label1_1.Text = "Esercizio IVA"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 215)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(144, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Data Generazione Movimenti"
        '
        'dtpData
        '
        '
        '
        '
        Me.dtpData.DropDownCalendar.Name = ""
        Me.dtpData.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2003
        Me.dtpData.Location = New System.Drawing.Point(192, 211)
        Me.dtpData.Name = "dtpData"
        Me.dtpData.Size = New System.Drawing.Size(120, 20)
        Me.dtpData.TabIndex = 50
        Me.dtpData.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2003
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optExport1)
        Me.GroupBox1.Controls.Add(Me.optExport0)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 163)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(348, 40)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tipo movimenti"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.cmdOK.Icon = CType(resources.GetObject("cmdOK.Icon"), System.Drawing.Icon)
        Me.cmdOK.Location = New System.Drawing.Point(240, 245)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(120, 29)
        Me.cmdOK.TabIndex = 58
        Me.cmdOK.Text = "&Prosegui"
        Me.cmdOK.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Icon = CType(resources.GetObject("cmdCancel.Icon"), System.Drawing.Icon)
        Me.cmdCancel.Location = New System.Drawing.Point(12, 245)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(120, 29)
        Me.cmdCancel.TabIndex = 59
        Me.cmdCancel.Text = "&Annulla"
        Me.cmdCancel.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'frmCreaFileMovimentiBPoint
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(377, 286)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dtpData)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Frame1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreaFileMovimentiBPoint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crea file movimenti per B.Point"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
