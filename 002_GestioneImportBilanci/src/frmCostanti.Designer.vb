<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostanti
#Region "Windows Form Designer generated code "
	<Global.System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<Global.System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _txtDato_5 As System.Windows.Forms.TextBox
	Public WithEvents txtDato As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents _txtDato_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtDato_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtDato_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtDato_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtDato_1 As System.Windows.Forms.TextBox
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Friend WithEvents cmdComando4 As Janus.Windows.EditControls.UIButton
	Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCostanti))
		Me._txtDato_5 = New System.Windows.Forms.TextBox()
		Me._txtDato_4 = New System.Windows.Forms.TextBox()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me._txtDato_3 = New System.Windows.Forms.TextBox()
		Me._txtDato_2 = New System.Windows.Forms.TextBox()
		Me._txtDato_0 = New System.Windows.Forms.TextBox()
		Me._txtDato_1 = New System.Windows.Forms.TextBox()
		Me._Label1_5 = New System.Windows.Forms.Label()
		Me._Label1_4 = New System.Windows.Forms.Label()
		Me._Label1_3 = New System.Windows.Forms.Label()
		Me._Label1_2 = New System.Windows.Forms.Label()
		Me._Label1_0 = New System.Windows.Forms.Label()
		Me._Label1_1 = New System.Windows.Forms.Label()
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtDato = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.cmdComando4 = New Janus.Windows.EditControls.UIButton()
		Me.cmdComando2 = New Janus.Windows.EditControls.UIButton()
		Me.Frame1.SuspendLayout()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_txtDato_5
		'
		Me._txtDato_5.AcceptsReturn = True
		Me._txtDato_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtDato_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDato_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDato.SetIndex(Me._txtDato_5, CType(5, Short))
		Me._txtDato_5.Location = New System.Drawing.Point(96, 112)
		Me._txtDato_5.MaxLength = 6
		Me._txtDato_5.Name = "_txtDato_5"
		Me._txtDato_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDato_5.Size = New System.Drawing.Size(65, 20)
		Me._txtDato_5.TabIndex = 13
		Me._txtDato_5.Text = "ZZIMPO"
		'
		'_txtDato_4
		'
		Me._txtDato_4.AcceptsReturn = True
		Me._txtDato_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtDato_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDato_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDato.SetIndex(Me._txtDato_4, CType(4, Short))
		Me._txtDato_4.Location = New System.Drawing.Point(256, 88)
		Me._txtDato_4.MaxLength = 6
		Me._txtDato_4.Name = "_txtDato_4"
		Me._txtDato_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDato_4.Size = New System.Drawing.Size(65, 20)
		Me._txtDato_4.TabIndex = 11
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.Color.White
		Me.Frame1.Controls.Add(Me._txtDato_5)
		Me.Frame1.Controls.Add(Me._txtDato_4)
		Me.Frame1.Controls.Add(Me._txtDato_3)
		Me.Frame1.Controls.Add(Me._txtDato_2)
		Me.Frame1.Controls.Add(Me._txtDato_0)
		Me.Frame1.Controls.Add(Me._txtDato_1)
		Me.Frame1.Controls.Add(Me._Label1_5)
		Me.Frame1.Controls.Add(Me._Label1_4)
		Me.Frame1.Controls.Add(Me._Label1_3)
		Me.Frame1.Controls.Add(Me._Label1_2)
		Me.Frame1.Controls.Add(Me._Label1_0)
		Me.Frame1.Controls.Add(Me._Label1_1)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(3, 5)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(353, 145)
		Me.Frame1.TabIndex = 7
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Costanti B.Point"
		'
		'_txtDato_3
		'
		Me._txtDato_3.AcceptsReturn = True
		Me._txtDato_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtDato_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDato_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDato.SetIndex(Me._txtDato_3, CType(3, Short))
		Me._txtDato_3.Location = New System.Drawing.Point(96, 88)
		Me._txtDato_3.MaxLength = 6
		Me._txtDato_3.Name = "_txtDato_3"
		Me._txtDato_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDato_3.Size = New System.Drawing.Size(65, 20)
		Me._txtDato_3.TabIndex = 9
		'
		'_txtDato_2
		'
		Me._txtDato_2.AcceptsReturn = True
		Me._txtDato_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtDato_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDato_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDato.SetIndex(Me._txtDato_2, CType(2, Short))
		Me._txtDato_2.Location = New System.Drawing.Point(216, 56)
		Me._txtDato_2.MaxLength = 4
		Me._txtDato_2.Name = "_txtDato_2"
		Me._txtDato_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDato_2.Size = New System.Drawing.Size(33, 20)
		Me._txtDato_2.TabIndex = 7
		'
		'_txtDato_0
		'
		Me._txtDato_0.AcceptsReturn = True
		Me._txtDato_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtDato_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDato_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDato.SetIndex(Me._txtDato_0, CType(0, Short))
		Me._txtDato_0.Location = New System.Drawing.Point(96, 24)
		Me._txtDato_0.MaxLength = 6
		Me._txtDato_0.Name = "_txtDato_0"
		Me._txtDato_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDato_0.Size = New System.Drawing.Size(65, 20)
		Me._txtDato_0.TabIndex = 2
		'
		'_txtDato_1
		'
		Me._txtDato_1.AcceptsReturn = True
		Me._txtDato_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtDato_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDato_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDato.SetIndex(Me._txtDato_1, CType(1, Short))
		Me._txtDato_1.Location = New System.Drawing.Point(96, 56)
		Me._txtDato_1.MaxLength = 2
		Me._txtDato_1.Name = "_txtDato_1"
		Me._txtDato_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDato_1.Size = New System.Drawing.Size(25, 20)
		Me._txtDato_1.TabIndex = 4
		'
		'_Label1_5
		'
		Me._Label1_5.BackColor = System.Drawing.Color.White
		Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
		Me._Label1_5.Location = New System.Drawing.Point(8, 112)
		Me._Label1_5.Name = "_Label1_5"
		Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_5.Size = New System.Drawing.Size(89, 25)
		Me._Label1_5.TabIndex = 14
		Me._Label1_5.Text = "Codice Anag. C/F"
		'
		'_Label1_4
		'
		Me._Label1_4.BackColor = System.Drawing.Color.White
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
		Me._Label1_4.Location = New System.Drawing.Point(176, 88)
		Me._Label1_4.Name = "_Label1_4"
		Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_4.Size = New System.Drawing.Size(81, 17)
		Me._Label1_4.TabIndex = 12
		Me._Label1_4.Text = "Conto Fornitore"
		'
		'_Label1_3
		'
		Me._Label1_3.BackColor = System.Drawing.Color.White
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
		Me._Label1_3.Location = New System.Drawing.Point(8, 88)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(89, 25)
		Me._Label1_3.TabIndex = 10
		Me._Label1_3.Text = "Conto Cliente"
		'
		'_Label1_2
		'
		Me._Label1_2.BackColor = System.Drawing.Color.White
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
		Me._Label1_2.Location = New System.Drawing.Point(128, 56)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(73, 17)
		Me._Label1_2.TabIndex = 8
		Me._Label1_2.Text = "Esercizio Coge"
		'
		'_Label1_0
		'
		Me._Label1_0.BackColor = System.Drawing.Color.White
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(8, 24)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(89, 25)
		Me._Label1_0.TabIndex = 1
		Me._Label1_0.Text = "Conto Transitorio"
		'
		'_Label1_1
		'
		Me._Label1_1.BackColor = System.Drawing.Color.White
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(8, 56)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(73, 17)
		Me._Label1_1.TabIndex = 3
		Me._Label1_1.Text = "Esercizio IVA"
		'
		'cmdComando4
		'
		Me.cmdComando4.Icon = CType(resources.GetObject("cmdComando4.Icon"), System.Drawing.Icon)
		Me.cmdComando4.Location = New System.Drawing.Point(362, 114)
		Me.cmdComando4.Name = "cmdComando4"
		Me.cmdComando4.Size = New System.Drawing.Size(75, 36)
		Me.cmdComando4.TabIndex = 18
		Me.cmdComando4.Text = "&Esci"
		Me.cmdComando4.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
		'
		'cmdComando2
		'
		Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
		Me.cmdComando2.Location = New System.Drawing.Point(362, 10)
		Me.cmdComando2.Name = "cmdComando2"
		Me.cmdComando2.Size = New System.Drawing.Size(75, 37)
		Me.cmdComando2.TabIndex = 17
		Me.cmdComando2.Text = "&Salva"
		Me.cmdComando2.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
		'
		'frmCostanti
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(445, 166)
		Me.Controls.Add(Me.cmdComando4)
		Me.Controls.Add(Me.cmdComando2)
		Me.Controls.Add(Me.Frame1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCostanti"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Costanti B.Point"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
