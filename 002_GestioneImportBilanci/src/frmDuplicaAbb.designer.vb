<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuplicaAbb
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuplicaAbb))
        Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me._cmbPDCE_0 = New System.Windows.Forms.ComboBox
        Me._cmbStudio_0 = New System.Windows.Forms.ComboBox
        Me._cmbPDC_0 = New System.Windows.Forms.ComboBox
        Me.cmbStudio = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me._cmbStudio_1 = New System.Windows.Forms.ComboBox
        Me.cmbPDCE = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me._cmbPDCE_1 = New System.Windows.Forms.ComboBox
        Me.cmbPDC = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me._cmbPDC_1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtaArchivio = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando1 = New Janus.Windows.EditControls.UIButton
        Me.pgbTempo = New Janus.Windows.EditControls.UIProgressBar
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStudio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPDCE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPDC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        CType(Me.dtaArchivio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_cmbPDCE_0
        '
        Me._cmbPDCE_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbPDCE_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbPDCE_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbPDCE_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPDCE.SetIndex(Me._cmbPDCE_0, CType(0, Short))
        Me._cmbPDCE_0.Location = New System.Drawing.Point(80, 64)
        Me._cmbPDCE_0.Name = "_cmbPDCE_0"
        Me._cmbPDCE_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbPDCE_0.Size = New System.Drawing.Size(185, 21)
        Me._cmbPDCE_0.TabIndex = 8
        '
        '_cmbStudio_0
        '
        Me._cmbStudio_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbStudio_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbStudio_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbStudio_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbStudio.SetIndex(Me._cmbStudio_0, CType(0, Short))
        Me._cmbStudio_0.Location = New System.Drawing.Point(80, 16)
        Me._cmbStudio_0.Name = "_cmbStudio_0"
        Me._cmbStudio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbStudio_0.Size = New System.Drawing.Size(185, 21)
        Me._cmbStudio_0.TabIndex = 5
        '
        '_cmbPDC_0
        '
        Me._cmbPDC_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbPDC_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbPDC_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbPDC_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPDC.SetIndex(Me._cmbPDC_0, CType(0, Short))
        Me._cmbPDC_0.Location = New System.Drawing.Point(80, 40)
        Me._cmbPDC_0.Name = "_cmbPDC_0"
        Me._cmbPDC_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbPDC_0.Size = New System.Drawing.Size(185, 21)
        Me._cmbPDC_0.TabIndex = 4
        '
        '_cmbStudio_1
        '
        Me._cmbStudio_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbStudio_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbStudio_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbStudio_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbStudio.SetIndex(Me._cmbStudio_1, CType(1, Short))
        Me._cmbStudio_1.Location = New System.Drawing.Point(80, 16)
        Me._cmbStudio_1.Name = "_cmbStudio_1"
        Me._cmbStudio_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbStudio_1.Size = New System.Drawing.Size(185, 21)
        Me._cmbStudio_1.TabIndex = 12
        '
        '_cmbPDCE_1
        '
        Me._cmbPDCE_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbPDCE_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbPDCE_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbPDCE_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPDCE.SetIndex(Me._cmbPDCE_1, CType(1, Short))
        Me._cmbPDCE_1.Location = New System.Drawing.Point(80, 64)
        Me._cmbPDCE_1.Name = "_cmbPDCE_1"
        Me._cmbPDCE_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbPDCE_1.Size = New System.Drawing.Size(185, 21)
        Me._cmbPDCE_1.TabIndex = 11
        '
        '_cmbPDC_1
        '
        Me._cmbPDC_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbPDC_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbPDC_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbPDC_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPDC.SetIndex(Me._cmbPDC_1, CType(1, Short))
        Me._cmbPDC_1.Location = New System.Drawing.Point(80, 40)
        Me._cmbPDC_1.Name = "_cmbPDC_1"
        Me._cmbPDC_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbPDC_1.Size = New System.Drawing.Size(185, 21)
        Me._cmbPDC_1.TabIndex = 13
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.Color.White
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(8, 16)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(41, 17)
        Me._Label1_1.TabIndex = 15
        Me._Label1_1.Text = "Studio:"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.Color.White
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(8, 16)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(41, 17)
        Me._Label1_0.TabIndex = 7
        Me._Label1_0.Text = "Studio:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "PDC Esterno:"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me._cmbPDC_1)
        Me.Frame2.Controls.Add(Me._cmbStudio_1)
        Me.Frame2.Controls.Add(Me._cmbPDCE_1)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me._Label1_1)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(14, 103)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(273, 97)
        Me.Frame2.TabIndex = 16
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "A..."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(65, 17)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "PDC B.Point:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 17)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "PDC Esterno:"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.White
        Me.Frame1.Controls.Add(Me._cmbPDCE_0)
        Me.Frame1.Controls.Add(Me._cmbStudio_0)
        Me.Frame1.Controls.Add(Me._cmbPDC_0)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me._Label1_0)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(14, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(273, 97)
        Me.Frame1.TabIndex = 15
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Da..."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "PDC B.Point:"
        '
        'cmdComando2
        '
        Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
        Me.cmdComando2.Location = New System.Drawing.Point(293, 167)
        Me.cmdComando2.Name = "cmdComando2"
        Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando2.TabIndex = 18
        Me.cmdComando2.Text = "&Esci"
        Me.cmdComando2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdComando1
        '
        Me.cmdComando1.Icon = CType(resources.GetObject("cmdComando1.Icon"), System.Drawing.Icon)
        Me.cmdComando1.Location = New System.Drawing.Point(293, 131)
        Me.cmdComando1.Name = "cmdComando1"
        Me.cmdComando1.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando1.TabIndex = 17
        Me.cmdComando1.Text = "&Duplica"
        Me.cmdComando1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'pgbTempo
        '
        Me.pgbTempo.Location = New System.Drawing.Point(14, 206)
        Me.pgbTempo.Name = "pgbTempo"
        Me.pgbTempo.Size = New System.Drawing.Size(354, 19)
        Me.pgbTempo.TabIndex = 40
        Me.pgbTempo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmDuplicaAbb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(380, 235)
        Me.Controls.Add(Me.pgbTempo)
        Me.Controls.Add(Me.cmdComando2)
        Me.Controls.Add(Me.cmdComando1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDuplicaAbb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Duplica abbinamenti"
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStudio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPDCE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPDC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        CType(Me.dtaArchivio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents _cmbPDCE_0 As System.Windows.Forms.ComboBox
    Public WithEvents cmbPDCE As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents _cmbStudio_0 As System.Windows.Forms.ComboBox
    Public WithEvents cmbStudio As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents _cmbPDC_0 As System.Windows.Forms.ComboBox
    Public WithEvents cmbPDC As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents dtaArchivio As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _cmbStudio_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cmbPDCE_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cmbPDC_1 As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents pgbTempo As Janus.Windows.EditControls.UIProgressBar
#End Region
End Class
