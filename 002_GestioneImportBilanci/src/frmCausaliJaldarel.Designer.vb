<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCausaliJaldarel
#Region "Windows Form Designer generated code "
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
    Public WithEvents lstvDatabase As System.Windows.Forms.ListView
    Public WithEvents _lstvDatabase_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Public WithEvents txtDato1 As System.Windows.Forms.TextBox
    Public WithEvents txtDato As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtDato0 As System.Windows.Forms.TextBox
    Public WithEvents _lblFieldLabel_2 As System.Windows.Forms.Label
    Public WithEvents lblFieldLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _lblFieldLabel_1 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_0 As System.Windows.Forms.Label
    Public WithEvents fraComandi As System.Windows.Forms.GroupBox
    Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCausaliJaldarel))
        Me._lstvDatabase_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me.lstvDatabase = New System.Windows.Forms.ListView
        Me._lstvDatabase_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.txtDato1 = New System.Windows.Forms.TextBox
        Me.lblFieldLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._lblFieldLabel_2 = New System.Windows.Forms.Label
        Me._lblFieldLabel_1 = New System.Windows.Forms.Label
        Me._lblFieldLabel_0 = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.txtDato0 = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraComandi = New System.Windows.Forms.GroupBox
        Me.cmdComando4 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando3 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando5 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
        Me.txtDato = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)

        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.fraComandi.SuspendLayout()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me._lstvDatabase_ColumnHeader_1.Text = "Codice"
        Me._lstvDatabase_ColumnHeader_1.Width = 118
        Me.lstvDatabase.AllowColumnReorder = True
        Me.lstvDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstvDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.lstvDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstvDatabase_ColumnHeader_1, Me._lstvDatabase_ColumnHeader_2, Me._lstvDatabase_ColumnHeader_3})
        Me.lstvDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvDatabase.FullRowSelect = True
        Me.lstvDatabase.Location = New System.Drawing.Point(4, 100)
        Me.lstvDatabase.Name = "lstvDatabase"
        Me.lstvDatabase.Size = New System.Drawing.Size(783, 468)
        Me.lstvDatabase.TabIndex = 15
        Me.lstvDatabase.UseCompatibleStateImageBehavior = False
        Me.lstvDatabase.View = System.Windows.Forms.View.Details
        Me._lstvDatabase_ColumnHeader_2.Text = "Descrizione"
        Me._lstvDatabase_ColumnHeader_2.Width = 177
        Me._lstvDatabase_ColumnHeader_3.Text = "Tipo"
        Me._lstvDatabase_ColumnHeader_3.Width = 177
        Me.txtDato1.AcceptsReturn = True
        Me.txtDato1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDato1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me.txtDato1, CType(1, Short))
        Me.txtDato1.Location = New System.Drawing.Point(83, 37)
        Me.txtDato1.MaxLength = 30
        Me.txtDato1.Name = "txtDato1"
        Me.txtDato1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato1.Size = New System.Drawing.Size(508, 20)
        Me.txtDato1.TabIndex = 4
        Me._lblFieldLabel_2.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_2, CType(2, Short))
        Me._lblFieldLabel_2.Location = New System.Drawing.Point(8, 64)
        Me._lblFieldLabel_2.Name = "_lblFieldLabel_2"
        Me._lblFieldLabel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_2.Size = New System.Drawing.Size(69, 13)
        Me._lblFieldLabel_2.TabIndex = 11
        Me._lblFieldLabel_2.Text = "Tipo:"
        Me._lblFieldLabel_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._lblFieldLabel_1.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_1, CType(1, Short))
        Me._lblFieldLabel_1.Location = New System.Drawing.Point(8, 40)
        Me._lblFieldLabel_1.Name = "_lblFieldLabel_1"
        Me._lblFieldLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_1.Size = New System.Drawing.Size(69, 13)
        Me._lblFieldLabel_1.TabIndex = 3
        Me._lblFieldLabel_1.Text = "Descrizione:"
        Me._lblFieldLabel_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._lblFieldLabel_0.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_0, CType(0, Short))
        Me._lblFieldLabel_0.Location = New System.Drawing.Point(8, 16)
        Me._lblFieldLabel_0.Name = "_lblFieldLabel_0"
        Me._lblFieldLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_0.Size = New System.Drawing.Size(69, 13)
        Me._lblFieldLabel_0.TabIndex = 1
        Me._lblFieldLabel_0.Text = "Codice:"
        Me._lblFieldLabel_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmbTipo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipo.Items.AddRange(New Object() {"Dare", "Avere", "Dare Cliente", "Avere Cliente", "Dare Fornitore", "Avere Fornitore", "Dare Apertura", "Avere Apertura", "Dare Cliente Apertura", "Avere Cliente Apertura", "Dare Fornitore Apertura", "Avere Fornitore Apertura"})
        Me.cmbTipo.Location = New System.Drawing.Point(83, 61)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipo.Size = New System.Drawing.Size(153, 21)
        Me.cmbTipo.TabIndex = 10
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me.cmbTipo)
        Me.Frame2.Controls.Add(Me.txtDato1)
        Me.Frame2.Controls.Add(Me.txtDato0)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_2)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_1)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_0)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(4, 3)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(605, 91)
        Me.Frame2.TabIndex = 13
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Causali B.Point"
        Me.txtDato0.AcceptsReturn = True
        Me.txtDato0.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me.txtDato0, CType(0, Short))
        Me.txtDato0.Location = New System.Drawing.Point(83, 13)
        Me.txtDato0.MaxLength = 3
        Me.txtDato0.Name = "txtDato0"
        Me.txtDato0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato0.Size = New System.Drawing.Size(33, 20)
        Me.txtDato0.TabIndex = 2
        Me.fraComandi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraComandi.BackColor = System.Drawing.Color.White
        Me.fraComandi.Controls.Add(Me.cmdComando4)
        Me.fraComandi.Controls.Add(Me.cmdComando3)
        Me.fraComandi.Controls.Add(Me.cmdComando5)
        Me.fraComandi.Controls.Add(Me.cmdComando2)
        Me.fraComandi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraComandi.Location = New System.Drawing.Point(608, 1)
        Me.fraComandi.Name = "fraComandi"
        Me.fraComandi.Padding = New System.Windows.Forms.Padding(0)
        Me.fraComandi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraComandi.Size = New System.Drawing.Size(179, 93)
        Me.fraComandi.TabIndex = 14
        Me.fraComandi.TabStop = False
        Me.cmdComando4.Icon = CType(resources.GetObject("cmdComando4.Icon"), System.Drawing.Icon)
        Me.cmdComando4.Location = New System.Drawing.Point(88, 46)
        Me.cmdComando4.Name = "cmdComando4"
        Me.cmdComando4.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando4.TabIndex = 16
        Me.cmdComando4.Text = "&Esci"
        Me.cmdComando4.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        Me.cmdComando3.Icon = CType(resources.GetObject("cmdComando3.Icon"), System.Drawing.Icon)
        Me.cmdComando3.Location = New System.Drawing.Point(88, 11)
        Me.cmdComando3.Name = "cmdComando3"
        Me.cmdComando3.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando3.TabIndex = 15
        Me.cmdComando3.Text = "&Annulla"
        Me.cmdComando3.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        Me.cmdComando5.Icon = CType(resources.GetObject("cmdComando5.Icon"), System.Drawing.Icon)
        Me.cmdComando5.Location = New System.Drawing.Point(7, 45)
        Me.cmdComando5.Name = "cmdComando5"
        Me.cmdComando5.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando5.TabIndex = 14
        Me.cmdComando5.Text = "E&limina"
        Me.cmdComando5.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
        Me.cmdComando2.Location = New System.Drawing.Point(7, 10)
        Me.cmdComando2.Name = "cmdComando2"
        Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando2.TabIndex = 13
        Me.cmdComando2.Text = "&Salva"
        Me.cmdComando2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003

        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.lstvDatabase)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.fraComandi)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCausaliJaldarel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Causali B.Point"
        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.fraComandi.ResumeLayout(False)
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents cmdComando4 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando5 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
#End Region 
End Class
