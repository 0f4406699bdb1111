<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmStudi
	Inherits System.Windows.Forms.Form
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
    Public WithEvents lblFieldLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
   
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStudi))
Me.lblFieldLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me._lblFieldLabel_1 = New System.Windows.Forms.Label
Me._lblFieldLabel_0 = New System.Windows.Forms.Label
Me._txtDato_1 = New System.Windows.Forms.TextBox
Me.lstvDatabase = New System.Windows.Forms.ListView
Me._lstvDatabase_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
Me._lstvDatabase_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
Me.Frame2 = New System.Windows.Forms.GroupBox
Me._txtDato_0 = New System.Windows.Forms.TextBox
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.txtDato = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
Me.fraComandi = New System.Windows.Forms.GroupBox
Me.cmdComando4 = New Janus.Windows.EditControls.UIButton
Me.cmdComando3 = New Janus.Windows.EditControls.UIButton
Me.cmdComando5 = New Janus.Windows.EditControls.UIButton
Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
Me.Frame2.SuspendLayout()
CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
Me.fraComandi.SuspendLayout()
Me.SuspendLayout()
'
'_lblFieldLabel_1
'
Me._lblFieldLabel_1.BackColor = System.Drawing.Color.White
Me._lblFieldLabel_1.Cursor = System.Windows.Forms.Cursors.Default
Me._lblFieldLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_1, CType(1, Short))
Me._lblFieldLabel_1.Location = New System.Drawing.Point(8, 45)
Me._lblFieldLabel_1.Name = "_lblFieldLabel_1"
Me._lblFieldLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblFieldLabel_1.Size = New System.Drawing.Size(68, 13)
Me._lblFieldLabel_1.TabIndex = 3
Me._lblFieldLabel_1.Text = "Descrizione :"
Me._lblFieldLabel_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'_lblFieldLabel_0
'
Me._lblFieldLabel_0.BackColor = System.Drawing.Color.White
Me._lblFieldLabel_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblFieldLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_0, CType(0, Short))
Me._lblFieldLabel_0.Location = New System.Drawing.Point(8, 21)
Me._lblFieldLabel_0.Name = "_lblFieldLabel_0"
Me._lblFieldLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblFieldLabel_0.Size = New System.Drawing.Size(68, 13)
Me._lblFieldLabel_0.TabIndex = 1
Me._lblFieldLabel_0.Text = "Codice:"
Me._lblFieldLabel_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'_txtDato_1
'
Me._txtDato_1.AcceptsReturn = True
Me._txtDato_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me._txtDato_1.BackColor = System.Drawing.SystemColors.Window
Me._txtDato_1.Cursor = System.Windows.Forms.Cursors.IBeam
Me._txtDato_1.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtDato.SetIndex(Me._txtDato_1, CType(1, Short))
Me._txtDato_1.Location = New System.Drawing.Point(82, 42)
Me._txtDato_1.MaxLength = 30
Me._txtDato_1.Name = "_txtDato_1"
Me._txtDato_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._txtDato_1.Size = New System.Drawing.Size(494, 20)
Me._txtDato_1.TabIndex = 4
'
'lstvDatabase
'
Me.lstvDatabase.AllowColumnReorder = True
Me.lstvDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lstvDatabase.BackColor = System.Drawing.SystemColors.Window
Me.lstvDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstvDatabase_ColumnHeader_1, Me._lstvDatabase_ColumnHeader_2})
Me.lstvDatabase.ForeColor = System.Drawing.SystemColors.WindowText
Me.lstvDatabase.FullRowSelect = True
Me.lstvDatabase.Location = New System.Drawing.Point(12, 93)
Me.lstvDatabase.Name = "lstvDatabase"
Me.lstvDatabase.Size = New System.Drawing.Size(768, 468)
Me.lstvDatabase.TabIndex = 13
Me.lstvDatabase.UseCompatibleStateImageBehavior = False
Me.lstvDatabase.View = System.Windows.Forms.View.Details
'
'_lstvDatabase_ColumnHeader_1
'
Me._lstvDatabase_ColumnHeader_1.Text = "Codice"
Me._lstvDatabase_ColumnHeader_1.Width = 80
'
'_lstvDatabase_ColumnHeader_2
'
Me._lstvDatabase_ColumnHeader_2.Text = "Descrizione"
Me._lstvDatabase_ColumnHeader_2.Width = 270
'
'Frame2
'
Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.Frame2.BackColor = System.Drawing.Color.White
Me.Frame2.Controls.Add(Me._txtDato_1)
Me.Frame2.Controls.Add(Me._txtDato_0)
Me.Frame2.Controls.Add(Me._lblFieldLabel_1)
Me.Frame2.Controls.Add(Me._lblFieldLabel_0)
Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Frame2.Location = New System.Drawing.Point(12, 1)
Me.Frame2.Name = "Frame2"
Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Frame2.Size = New System.Drawing.Size(590, 86)
Me.Frame2.TabIndex = 11
Me.Frame2.TabStop = False
Me.Frame2.Text = "Studi"
'
'_txtDato_0
'
Me._txtDato_0.AcceptsReturn = True
Me._txtDato_0.BackColor = System.Drawing.SystemColors.Window
Me._txtDato_0.Cursor = System.Windows.Forms.Cursors.IBeam
Me._txtDato_0.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtDato.SetIndex(Me._txtDato_0, CType(0, Short))
Me._txtDato_0.Location = New System.Drawing.Point(82, 16)
Me._txtDato_0.MaxLength = 3
Me._txtDato_0.Name = "_txtDato_0"
Me._txtDato_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._txtDato_0.Size = New System.Drawing.Size(33, 20)
Me._txtDato_0.TabIndex = 2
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
Me.fraComandi.Location = New System.Drawing.Point(608, 1)
Me.fraComandi.Name = "fraComandi"
Me.fraComandi.Padding = New System.Windows.Forms.Padding(0)
Me.fraComandi.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraComandi.Size = New System.Drawing.Size(171, 86)
Me.fraComandi.TabIndex = 21
Me.fraComandi.TabStop = False
'
'cmdComando4
'
Me.cmdComando4.Icon = CType(resources.GetObject("cmdComando4.Icon"), System.Drawing.Icon)
Me.cmdComando4.Location = New System.Drawing.Point(88, 45)
Me.cmdComando4.Name = "cmdComando4"
Me.cmdComando4.Size = New System.Drawing.Size(75, 29)
Me.cmdComando4.TabIndex = 16
Me.cmdComando4.Text = "&Esci"
Me.cmdComando4.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
'
'cmdComando3
'
Me.cmdComando3.Icon = CType(resources.GetObject("cmdComando3.Icon"), System.Drawing.Icon)
Me.cmdComando3.Location = New System.Drawing.Point(88, 10)
Me.cmdComando3.Name = "cmdComando3"
Me.cmdComando3.Size = New System.Drawing.Size(75, 29)
Me.cmdComando3.TabIndex = 15
Me.cmdComando3.Text = "&Annulla"
Me.cmdComando3.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
'
'cmdComando5
'
Me.cmdComando5.Icon = CType(resources.GetObject("cmdComando5.Icon"), System.Drawing.Icon)
Me.cmdComando5.Location = New System.Drawing.Point(7, 45)
Me.cmdComando5.Name = "cmdComando5"
Me.cmdComando5.Size = New System.Drawing.Size(75, 29)
Me.cmdComando5.TabIndex = 14
Me.cmdComando5.Text = "E&limina"
Me.cmdComando5.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
'
'cmdComando2
'
Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
Me.cmdComando2.Location = New System.Drawing.Point(7, 10)
Me.cmdComando2.Name = "cmdComando2"
Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
Me.cmdComando2.TabIndex = 13
Me.cmdComando2.Text = "&Salva"
Me.cmdComando2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
'
'frmStudi
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.White
Me.ClientSize = New System.Drawing.Size(792, 573)
Me.Controls.Add(Me.fraComandi)
Me.Controls.Add(Me.lstvDatabase)
Me.Controls.Add(Me.Frame2)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Name = "frmStudi"
Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Studi"
CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
Me.Frame2.ResumeLayout(False)
Me.Frame2.PerformLayout()
CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
Me.fraComandi.ResumeLayout(False)
Me.ResumeLayout(False)

End Sub
    Public WithEvents _lblFieldLabel_1 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_0 As System.Windows.Forms.Label
    Public WithEvents _txtDato_1 As System.Windows.Forms.TextBox
    Public WithEvents txtDato As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents lstvDatabase As System.Windows.Forms.ListView
    Public WithEvents _lstvDatabase_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents _txtDato_0 As System.Windows.Forms.TextBox
    Public WithEvents fraComandi As System.Windows.Forms.GroupBox
    Friend WithEvents cmdComando4 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando5 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
#End Region
End Class
