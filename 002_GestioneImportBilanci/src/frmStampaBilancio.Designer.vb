<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStampaBilancio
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
	Public WithEvents _lblStudio_1 As System.Windows.Forms.Label
	Public WithEvents lblStudio As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _txtBilancio_0 As System.Windows.Forms.TextBox
	Public WithEvents txtBilancio As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents _txtBilancio_1 As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents _lblPDCEsterno_0 As System.Windows.Forms.Label
	Public WithEvents lblPDCEsterno As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents _lblPDCJaldarel_0 As System.Windows.Forms.Label
	Public WithEvents lblPDCJaldarel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents _lblStudio_0 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents _lblPDCJaldarel_1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents _lblPDCEsterno_1 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents listvBilacio As System.Windows.Forms.ListView
	Public WithEvents _listvBilacio_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _listvBilacio_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents cmbAzienda As System.Windows.Forms.ComboBox
	Public WithEvents lblstampa As System.Windows.Forms.Label
	Public WithEvents fraSTBilancio As System.Windows.Forms.GroupBox
	Friend WithEvents ProgressBar As Janus.Windows.EditControls.UIProgressBar
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
	Friend WithEvents cmdComando1 As Janus.Windows.EditControls.UIButton
	Friend WithEvents cmdComando0 As Janus.Windows.EditControls.UIButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStampaBilancio))
        Me._lblStudio_1 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._txtBilancio_0 = New System.Windows.Forms.TextBox
        Me._txtBilancio_1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._lblPDCEsterno_0 = New System.Windows.Forms.Label
        Me._lblPDCJaldarel_0 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me._lblStudio_0 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPDCJaldarel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._lblPDCJaldarel_1 = New System.Windows.Forms.Label
        Me.lblStudio = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPDCEsterno = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._lblPDCEsterno_1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.listvBilacio = New System.Windows.Forms.ListView
        Me._listvBilacio_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._listvBilacio_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me.cmbAzienda = New System.Windows.Forms.ComboBox
        Me.lblstampa = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraSTBilancio = New System.Windows.Forms.GroupBox
        Me.txtBilancio = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.ProgressBar = New Janus.Windows.EditControls.UIProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando1 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando0 = New Janus.Windows.EditControls.UIButton
        Me.Frame2.SuspendLayout()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPDCJaldarel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStudio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPDCEsterno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSTBilancio.SuspendLayout()
        CType(Me.txtBilancio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_lblStudio_1
        '
        Me._lblStudio_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._lblStudio_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblStudio_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStudio_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio.SetIndex(Me._lblStudio_1, CType(1, Short))
        Me._lblStudio_1.Location = New System.Drawing.Point(121, 40)
        Me._lblStudio_1.Name = "_lblStudio_1"
        Me._lblStudio_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStudio_1.Size = New System.Drawing.Size(530, 17)
        Me._lblStudio_1.TabIndex = 5
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me._txtBilancio_0)
        Me.Frame2.Controls.Add(Me._txtBilancio_1)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 128)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(667, 41)
        Me.Frame2.TabIndex = 25
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Archivio Bilanci:"
        '
        '_txtBilancio_0
        '
        Me._txtBilancio_0.AcceptsReturn = True
        Me._txtBilancio_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtBilancio_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBilancio_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBilancio.SetIndex(Me._txtBilancio_0, CType(0, Short))
        Me._txtBilancio_0.Location = New System.Drawing.Point(30, 16)
        Me._txtBilancio_0.MaxLength = 6
        Me._txtBilancio_0.Name = "_txtBilancio_0"
        Me._txtBilancio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBilancio_0.Size = New System.Drawing.Size(49, 20)
        Me._txtBilancio_0.TabIndex = 14
        '
        '_txtBilancio_1
        '
        Me._txtBilancio_1.AcceptsReturn = True
        Me._txtBilancio_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtBilancio_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtBilancio_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBilancio_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBilancio.SetIndex(Me._txtBilancio_1, CType(1, Short))
        Me._txtBilancio_1.Location = New System.Drawing.Point(118, 16)
        Me._txtBilancio_1.MaxLength = 30
        Me._txtBilancio_1.Name = "_txtBilancio_1"
        Me._txtBilancio_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBilancio_1.Size = New System.Drawing.Size(533, 20)
        Me._txtBilancio_1.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(25, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "N.:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(85, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(33, 17)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Titolo:"
        '
        '_lblPDCEsterno_0
        '
        Me._lblPDCEsterno_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPDCEsterno_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPDCEsterno_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno.SetIndex(Me._lblPDCEsterno_0, CType(0, Short))
        Me._lblPDCEsterno_0.Location = New System.Drawing.Point(77, 88)
        Me._lblPDCEsterno_0.Name = "_lblPDCEsterno_0"
        Me._lblPDCEsterno_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPDCEsterno_0.Size = New System.Drawing.Size(41, 17)
        Me._lblPDCEsterno_0.TabIndex = 10
        '
        '_lblPDCJaldarel_0
        '
        Me._lblPDCJaldarel_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPDCJaldarel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPDCJaldarel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel.SetIndex(Me._lblPDCJaldarel_0, CType(0, Short))
        Me._lblPDCJaldarel_0.Location = New System.Drawing.Point(77, 64)
        Me._lblPDCJaldarel_0.Name = "_lblPDCJaldarel_0"
        Me._lblPDCJaldarel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPDCJaldarel_0.Size = New System.Drawing.Size(41, 17)
        Me._lblPDCJaldarel_0.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "PDC Est.:"
        '
        '_lblStudio_0
        '
        Me._lblStudio_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblStudio_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStudio_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStudio.SetIndex(Me._lblStudio_0, CType(0, Short))
        Me._lblStudio_0.Location = New System.Drawing.Point(77, 40)
        Me._lblStudio_0.Name = "_lblStudio_0"
        Me._lblStudio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStudio_0.Size = New System.Drawing.Size(41, 17)
        Me._lblStudio_0.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(41, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Studio:"
        '
        '_lblPDCJaldarel_1
        '
        Me._lblPDCJaldarel_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._lblPDCJaldarel_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPDCJaldarel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPDCJaldarel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCJaldarel.SetIndex(Me._lblPDCJaldarel_1, CType(1, Short))
        Me._lblPDCJaldarel_1.Location = New System.Drawing.Point(121, 64)
        Me._lblPDCJaldarel_1.Name = "_lblPDCJaldarel_1"
        Me._lblPDCJaldarel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPDCJaldarel_1.Size = New System.Drawing.Size(530, 17)
        Me._lblPDCJaldarel_1.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Azienda:"
        '
        '_lblPDCEsterno_1
        '
        Me._lblPDCEsterno_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._lblPDCEsterno_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPDCEsterno_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPDCEsterno_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPDCEsterno.SetIndex(Me._lblPDCEsterno_1, CType(1, Short))
        Me._lblPDCEsterno_1.Location = New System.Drawing.Point(124, 88)
        Me._lblPDCEsterno_1.Name = "_lblPDCEsterno_1"
        Me._lblPDCEsterno_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPDCEsterno_1.Size = New System.Drawing.Size(527, 17)
        Me._lblPDCEsterno_1.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(71, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "PDC B.Point:"
        '
        'listvBilacio
        '
        Me.listvBilacio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listvBilacio.BackColor = System.Drawing.SystemColors.Window
        Me.listvBilacio.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._listvBilacio_ColumnHeader_1, Me._listvBilacio_ColumnHeader_2})
        Me.listvBilacio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listvBilacio.FullRowSelect = True
        Me.listvBilacio.GridLines = True
        Me.listvBilacio.Location = New System.Drawing.Point(6, 175)
        Me.listvBilacio.Name = "listvBilacio"
        Me.listvBilacio.Size = New System.Drawing.Size(761, 336)
        Me.listvBilacio.TabIndex = 27
        Me.listvBilacio.UseCompatibleStateImageBehavior = False
        Me.listvBilacio.View = System.Windows.Forms.View.Details
        '
        '_listvBilacio_ColumnHeader_1
        '
        Me._listvBilacio_ColumnHeader_1.Text = "Nr.Bilancio"
        Me._listvBilacio_ColumnHeader_1.Width = 100
        '
        '_listvBilacio_ColumnHeader_2
        '
        Me._listvBilacio_ColumnHeader_2.Text = "Descrizione"
        Me._listvBilacio_ColumnHeader_2.Width = 666
        '
        'cmbAzienda
        '
        Me.cmbAzienda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAzienda.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAzienda.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAzienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAzienda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAzienda.Location = New System.Drawing.Point(64, 16)
        Me.cmbAzienda.Name = "cmbAzienda"
        Me.cmbAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAzienda.Size = New System.Drawing.Size(587, 21)
        Me.cmbAzienda.TabIndex = 2
        '
        'lblstampa
        '
        Me.lblstampa.BackColor = System.Drawing.Color.White
        Me.lblstampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblstampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblstampa.Location = New System.Drawing.Point(3, 346)
        Me.lblstampa.Name = "lblstampa"
        Me.lblstampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblstampa.Size = New System.Drawing.Size(409, 17)
        Me.lblstampa.TabIndex = 29
        '
        'fraSTBilancio
        '
        Me.fraSTBilancio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraSTBilancio.BackColor = System.Drawing.Color.White
        Me.fraSTBilancio.Controls.Add(Me.cmbAzienda)
        Me.fraSTBilancio.Controls.Add(Me._lblPDCEsterno_1)
        Me.fraSTBilancio.Controls.Add(Me._lblStudio_1)
        Me.fraSTBilancio.Controls.Add(Me._lblPDCEsterno_0)
        Me.fraSTBilancio.Controls.Add(Me.Label5)
        Me.fraSTBilancio.Controls.Add(Me._lblPDCJaldarel_0)
        Me.fraSTBilancio.Controls.Add(Me.Label4)
        Me.fraSTBilancio.Controls.Add(Me._lblStudio_0)
        Me.fraSTBilancio.Controls.Add(Me.Label3)
        Me.fraSTBilancio.Controls.Add(Me.Label2)
        Me.fraSTBilancio.Controls.Add(Me._lblPDCJaldarel_1)
        Me.fraSTBilancio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSTBilancio.Location = New System.Drawing.Point(6, 12)
        Me.fraSTBilancio.Name = "fraSTBilancio"
        Me.fraSTBilancio.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSTBilancio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSTBilancio.Size = New System.Drawing.Size(667, 113)
        Me.fraSTBilancio.TabIndex = 24
        Me.fraSTBilancio.TabStop = False
        Me.fraSTBilancio.Text = "Dati azienda:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(6, 517)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(761, 23)
        Me.ProgressBar.TabIndex = 30
        Me.ProgressBar.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.cmdComando2)
        Me.GroupBox1.Controls.Add(Me.cmdComando1)
        Me.GroupBox1.Controls.Add(Me.cmdComando0)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(679, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(88, 157)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        '
        'cmdComando2
        '
        Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
        Me.cmdComando2.Location = New System.Drawing.Point(7, 123)
        Me.cmdComando2.Name = "cmdComando2"
        Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando2.TabIndex = 16
        Me.cmdComando2.Text = "&Esci"
        Me.cmdComando2.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'cmdComando1
        '
        Me.cmdComando1.Icon = CType(resources.GetObject("cmdComando1.Icon"), System.Drawing.Icon)
        Me.cmdComando1.Location = New System.Drawing.Point(7, 45)
        Me.cmdComando1.Name = "cmdComando1"
        Me.cmdComando1.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando1.TabIndex = 15
        Me.cmdComando1.Text = "&Annulla"
        Me.cmdComando1.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'cmdComando0
        '
        Me.cmdComando0.Icon = CType(resources.GetObject("cmdComando0.Icon"), System.Drawing.Icon)
        Me.cmdComando0.Location = New System.Drawing.Point(7, 10)
        Me.cmdComando0.Name = "cmdComando0"
        Me.cmdComando0.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando0.TabIndex = 13
        Me.cmdComando0.Text = "&Stampa"
        Me.cmdComando0.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'frmStampaBilancio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(779, 552)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.listvBilacio)
        Me.Controls.Add(Me.lblstampa)
        Me.Controls.Add(Me.fraSTBilancio)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStampaBilancio"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stampa bilancio per abbinamenti"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPDCJaldarel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStudio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPDCEsterno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSTBilancio.ResumeLayout(False)
        CType(Me.txtBilancio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
