<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImpBilancio
	Inherits System.Windows.Forms.Form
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
	Public WithEvents ToolTip As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpBilancio))
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmbAzienda = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblStudio0 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPDCJaldarel0 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPDCEsterno0 = New System.Windows.Forms.Label
        Me.lblStudio1 = New System.Windows.Forms.Label
        Me.lblPDCJaldarel1 = New System.Windows.Forms.Label
        Me.lblPDCEsterno1 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdGeneraFileEsempio = New Janus.Windows.EditControls.UIButton
        Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
        Me.pgbTempo = New Janus.Windows.EditControls.UIProgressBar
        Me.cmdComando1 = New Janus.Windows.EditControls.UIButton
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOpenFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.grpCSV = New System.Windows.Forms.GroupBox
        Me.chkEsempioContatto = New System.Windows.Forms.CheckBox
        Me.chkIntestazioneSuPrimaRigaCSV = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.SaveFileDialogCSV = New System.Windows.Forms.SaveFileDialog
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.grpCSV.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me.cmbAzienda)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.lblStudio0)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.lblPDCJaldarel0)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me.lblPDCEsterno0)
        Me.Frame2.Controls.Add(Me.lblStudio1)
        Me.Frame2.Controls.Add(Me.lblPDCJaldarel1)
        Me.Frame2.Controls.Add(Me.lblPDCEsterno1)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(7, 3)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(667, 122)
        Me.Frame2.TabIndex = 31
        Me.Frame2.TabStop = False
        '
        'cmbAzienda
        '
        Me.cmbAzienda.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAzienda.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAzienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAzienda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAzienda.Location = New System.Drawing.Point(100, 16)
        Me.cmbAzienda.Name = "cmbAzienda"
        Me.cmbAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAzienda.Size = New System.Drawing.Size(553, 21)
        Me.cmbAzienda.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(49, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Azienda:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(41, 17)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Studio:"
        '
        'lblStudio0
        '
        Me.lblStudio0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStudio0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStudio0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio0.Location = New System.Drawing.Point(100, 40)
        Me.lblStudio0.Name = "lblStudio0"
        Me.lblStudio0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio0.Size = New System.Drawing.Size(41, 17)
        Me.lblStudio0.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "PDC B.Point:"
        '
        'lblPDCJaldarel0
        '
        Me.lblPDCJaldarel0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCJaldarel0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPDCJaldarel0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCJaldarel0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel0.Location = New System.Drawing.Point(100, 66)
        Me.lblPDCJaldarel0.Name = "lblPDCJaldarel0"
        Me.lblPDCJaldarel0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCJaldarel0.Size = New System.Drawing.Size(33, 17)
        Me.lblPDCJaldarel0.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "PDC Est.:"
        '
        'lblPDCEsterno0
        '
        Me.lblPDCEsterno0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCEsterno0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPDCEsterno0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCEsterno0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno0.Location = New System.Drawing.Point(100, 94)
        Me.lblPDCEsterno0.Name = "lblPDCEsterno0"
        Me.lblPDCEsterno0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCEsterno0.Size = New System.Drawing.Size(41, 17)
        Me.lblPDCEsterno0.TabIndex = 8
        '
        'lblStudio1
        '
        Me.lblStudio1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStudio1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStudio1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStudio1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio1.Location = New System.Drawing.Point(140, 40)
        Me.lblStudio1.Name = "lblStudio1"
        Me.lblStudio1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStudio1.Size = New System.Drawing.Size(513, 17)
        Me.lblStudio1.TabIndex = 7
        '
        'lblPDCJaldarel1
        '
        Me.lblPDCJaldarel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCJaldarel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPDCJaldarel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCJaldarel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel1.Location = New System.Drawing.Point(132, 66)
        Me.lblPDCJaldarel1.Name = "lblPDCJaldarel1"
        Me.lblPDCJaldarel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCJaldarel1.Size = New System.Drawing.Size(521, 17)
        Me.lblPDCJaldarel1.TabIndex = 6
        '
        'lblPDCEsterno1
        '
        Me.lblPDCEsterno1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPDCEsterno1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPDCEsterno1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPDCEsterno1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno1.Location = New System.Drawing.Point(140, 94)
        Me.lblPDCEsterno1.Name = "lblPDCEsterno1"
        Me.lblPDCEsterno1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPDCEsterno1.Size = New System.Drawing.Size(513, 17)
        Me.lblPDCEsterno1.TabIndex = 5
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.White
        Me.Frame1.Controls.Add(Me.cmdGeneraFileEsempio)
        Me.Frame1.Controls.Add(Me.cmdComando2)
        Me.Frame1.Controls.Add(Me.pgbTempo)
        Me.Frame1.Controls.Add(Me.cmdComando1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(7, 204)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(667, 49)
        Me.Frame1.TabIndex = 32
        Me.Frame1.TabStop = False
        '
        'cmdGeneraFileEsempio
        '
        Me.cmdGeneraFileEsempio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGeneraFileEsempio.Location = New System.Drawing.Point(362, 10)
        Me.cmdGeneraFileEsempio.Name = "cmdGeneraFileEsempio"
        Me.cmdGeneraFileEsempio.Size = New System.Drawing.Size(129, 29)
        Me.cmdGeneraFileEsempio.TabIndex = 40
        Me.cmdGeneraFileEsempio.Text = "&File vuoto di esempio"
        Me.ToolTip.SetToolTip(Me.cmdGeneraFileEsempio, "Genera un file vuoto compilabile.")
        Me.cmdGeneraFileEsempio.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdComando2
        '
        Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
        Me.cmdComando2.Location = New System.Drawing.Point(578, 10)
        Me.cmdComando2.Name = "cmdComando2"
        Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando2.TabIndex = 38
        Me.cmdComando2.Text = "&Esci"
        Me.cmdComando2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'pgbTempo
        '
        Me.pgbTempo.Location = New System.Drawing.Point(7, 10)
        Me.pgbTempo.Name = "pgbTempo"
        Me.pgbTempo.Size = New System.Drawing.Size(349, 29)
        Me.pgbTempo.TabIndex = 39
        Me.pgbTempo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdComando1
        '
        Me.cmdComando1.Icon = CType(resources.GetObject("cmdComando1.Icon"), System.Drawing.Icon)
        Me.cmdComando1.Location = New System.Drawing.Point(497, 10)
        Me.cmdComando1.Name = "cmdComando1"
        Me.cmdComando1.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando1.TabIndex = 37
        Me.cmdComando1.Text = "&Importa"
        Me.cmdComando1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'ToolTip
        '
        Me.ToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip.ToolTipTitle = "Informazioni"
        '
        'cmdOpenFileOpen
        '
        Me.cmdOpenFileOpen.DefaultExt = "txt"
        Me.cmdOpenFileOpen.Filter = "Testo delimitato (*.csv)|*.csv"
        Me.cmdOpenFileOpen.Title = "Import Bilancio "
        '
        'grpCSV
        '
        Me.grpCSV.Controls.Add(Me.chkEsempioContatto)
        Me.grpCSV.Controls.Add(Me.chkIntestazioneSuPrimaRigaCSV)
        Me.grpCSV.Controls.Add(Me.Label7)
        Me.grpCSV.Location = New System.Drawing.Point(7, 131)
        Me.grpCSV.Name = "grpCSV"
        Me.grpCSV.Size = New System.Drawing.Size(667, 67)
        Me.grpCSV.TabIndex = 37
        Me.grpCSV.TabStop = False
        Me.grpCSV.Text = "Struttura file bilancio in formato delimitato (.CSV)"
        '
        'chkEsempioContatto
        '
        Me.chkEsempioContatto.AutoSize = True
        Me.chkEsempioContatto.Checked = True
        Me.chkEsempioContatto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEsempioContatto.Location = New System.Drawing.Point(211, 20)
        Me.chkEsempioContatto.Name = "chkEsempioContatto"
        Me.chkEsempioContatto.Size = New System.Drawing.Size(298, 17)
        Me.chkEsempioContatto.TabIndex = 2
        Me.chkEsempioContatto.Text = "Visualizza un'anteprima del primo record prima di importare"
        Me.chkEsempioContatto.UseVisualStyleBackColor = True
        '
        'chkIntestazioneSuPrimaRigaCSV
        '
        Me.chkIntestazioneSuPrimaRigaCSV.AutoSize = True
        Me.chkIntestazioneSuPrimaRigaCSV.Checked = True
        Me.chkIntestazioneSuPrimaRigaCSV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIntestazioneSuPrimaRigaCSV.Location = New System.Drawing.Point(9, 20)
        Me.chkIntestazioneSuPrimaRigaCSV.Name = "chkIntestazioneSuPrimaRigaCSV"
        Me.chkIntestazioneSuPrimaRigaCSV.Size = New System.Drawing.Size(187, 17)
        Me.chkIntestazioneSuPrimaRigaCSV.TabIndex = 1
        Me.chkIntestazioneSuPrimaRigaCSV.Text = "Escludi prima riga (Titoli dei campi)"
        Me.chkIntestazioneSuPrimaRigaCSV.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(301, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Conto ; Descrizione ; Apertura (0,00) ; Dare(0,00) ; Avere(0,00)"
        '
        'SaveFileDialogCSV
        '
        Me.SaveFileDialogCSV.FileName = "Bilancio Esterno"
        Me.SaveFileDialogCSV.Filter = "Testo delimitato (*.csv)|*.csv"
        '
        'frmImpBilancio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(687, 262)
        Me.Controls.Add(Me.grpCSV)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImpBilancio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import bilancio esterno"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.grpCSV.ResumeLayout(False)
        Me.grpCSV.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmbAzienda As System.Windows.Forms.ComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblStudio0 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents lblPDCJaldarel0 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblPDCEsterno0 As System.Windows.Forms.Label
	Public WithEvents lblStudio1 As System.Windows.Forms.Label
	Public WithEvents lblPDCJaldarel1 As System.Windows.Forms.Label
	Public WithEvents lblPDCEsterno1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdOpenFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents pgbTempo As Janus.Windows.EditControls.UIProgressBar
    Friend WithEvents grpCSV As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkIntestazioneSuPrimaRigaCSV As System.Windows.Forms.CheckBox
    Friend WithEvents chkEsempioContatto As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGeneraFileEsempio As Janus.Windows.EditControls.UIButton
    Friend WithEvents SaveFileDialogCSV As System.Windows.Forms.SaveFileDialog
#End Region
End Class
