<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportP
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
	Public WithEvents cmdOpenFileTXTOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents chkAggiorna As System.Windows.Forms.CheckBox
	Public WithEvents cmbPDC As System.Windows.Forms.ComboBox
	Public WithEvents cmbStudio As System.Windows.Forms.ComboBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportP))
		Me.cmdOpenFileTXTOpen = New System.Windows.Forms.OpenFileDialog
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.chkAggiorna = New System.Windows.Forms.CheckBox
		Me.cmbPDC = New System.Windows.Forms.ComboBox
		Me.cmbStudio = New System.Windows.Forms.ComboBox
		Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
		Me.cmdComando1 = New Janus.Windows.EditControls.UIButton
		Me.cmdComando3 = New Janus.Windows.EditControls.UIButton
		Me.cmdComando0 = New Janus.Windows.EditControls.UIButton
		Me.pgbTempo = New Janus.Windows.EditControls.UIProgressBar
		Me.SuspendLayout()
		'
		'cmdOpenFileTXTOpen
		'
		Me.cmdOpenFileTXTOpen.Filter = "File (pdc)|*.txt"
		Me.cmdOpenFileTXTOpen.Title = "Import Pdc"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.White
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 36)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(65, 17)
		Me.Label2.TabIndex = 20
		Me.Label2.Text = "PDC B.Point:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.White
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(41, 17)
		Me.Label1.TabIndex = 18
		Me.Label1.Text = "Studio:"
		'
		'chkAggiorna
		'
		Me.chkAggiorna.BackColor = System.Drawing.Color.White
		Me.chkAggiorna.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAggiorna.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAggiorna.Location = New System.Drawing.Point(11, 63)
		Me.chkAggiorna.Name = "chkAggiorna"
		Me.chkAggiorna.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAggiorna.Size = New System.Drawing.Size(153, 17)
		Me.chkAggiorna.TabIndex = 24
		Me.chkAggiorna.Text = "Aggiorna Descrizioni"
		Me.chkAggiorna.UseVisualStyleBackColor = False
		'
		'cmbPDC
		'
		Me.cmbPDC.BackColor = System.Drawing.SystemColors.Window
		Me.cmbPDC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPDC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPDC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbPDC.Location = New System.Drawing.Point(80, 36)
		Me.cmbPDC.Name = "cmbPDC"
		Me.cmbPDC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbPDC.Size = New System.Drawing.Size(185, 21)
		Me.cmbPDC.TabIndex = 21
		'
		'cmbStudio
		'
		Me.cmbStudio.BackColor = System.Drawing.SystemColors.Window
		Me.cmbStudio.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbStudio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbStudio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbStudio.Location = New System.Drawing.Point(80, 12)
		Me.cmbStudio.Name = "cmbStudio"
		Me.cmbStudio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbStudio.Size = New System.Drawing.Size(185, 21)
		Me.cmbStudio.TabIndex = 19
		'
		'cmdComando2
		'
		Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
		Me.cmdComando2.Location = New System.Drawing.Point(271, 86)
		Me.cmdComando2.Name = "cmdComando2"
		Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
		Me.cmdComando2.TabIndex = 27
		Me.cmdComando2.Text = "&Esci"
		Me.cmdComando2.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
		'
		'cmdComando1
		'
		Me.cmdComando1.Icon = CType(resources.GetObject("cmdComando1.Icon"), System.Drawing.Icon)
		Me.cmdComando1.Location = New System.Drawing.Point(12, 86)
		Me.cmdComando1.Name = "cmdComando1"
		Me.cmdComando1.Size = New System.Drawing.Size(75, 29)
		Me.cmdComando1.TabIndex = 26
		Me.cmdComando1.Text = "&Importa"
		Me.cmdComando1.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
		'
		'cmdComando3
		'
		Me.cmdComando3.Location = New System.Drawing.Point(271, 12)
		Me.cmdComando3.Name = "cmdComando3"
		Me.cmdComando3.Size = New System.Drawing.Size(75, 21)
		Me.cmdComando3.TabIndex = 28
		Me.cmdComando3.Text = "Nuovo"
		Me.cmdComando3.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
		'
		'cmdComando0
		'
		Me.cmdComando0.Location = New System.Drawing.Point(271, 36)
		Me.cmdComando0.Name = "cmdComando0"
		Me.cmdComando0.Size = New System.Drawing.Size(75, 21)
		Me.cmdComando0.TabIndex = 29
		Me.cmdComando0.Text = "Nuovo"
		Me.cmdComando0.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
		'
		'pgbTempo
		'
		Me.pgbTempo.Location = New System.Drawing.Point(11, 127)
		Me.pgbTempo.Name = "pgbTempo"
		Me.pgbTempo.Size = New System.Drawing.Size(335, 15)
		Me.pgbTempo.TabIndex = 44
		Me.pgbTempo.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
		'
		'frmImportP
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(357, 154)
		Me.Controls.Add(Me.pgbTempo)
		Me.Controls.Add(Me.cmdComando0)
		Me.Controls.Add(Me.cmdComando3)
		Me.Controls.Add(Me.cmdComando2)
		Me.Controls.Add(Me.cmdComando1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.chkAggiorna)
		Me.Controls.Add(Me.cmbPDC)
		Me.Controls.Add(Me.cmbStudio)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmImportP"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Import PDC B.Point"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents cmdComando0 As Janus.Windows.EditControls.UIButton
	Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
	Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
	Friend WithEvents cmdComando1 As Janus.Windows.EditControls.UIButton
	Friend WithEvents pgbTempo As Janus.Windows.EditControls.UIProgressBar
#End Region 
End Class
