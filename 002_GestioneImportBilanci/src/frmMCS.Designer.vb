<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCS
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
        Me.cmbSezione = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._txtDato_0 = New System.Windows.Forms.TextBox
        Me._txtDato_1 = New System.Windows.Forms.TextBox
        Me.lblFieldLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._lblFieldLabel_4 = New System.Windows.Forms.Label
        Me._lblFieldLabel_0 = New System.Windows.Forms.Label
        Me._lblFieldLabel_1 = New System.Windows.Forms.Label
        Me.txtDato = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.cmdOk = New Janus.Windows.EditControls.UIButton
        Me.cmdAnnulla = New Janus.Windows.EditControls.UIButton
        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbSezione
        '
        Me.cmbSezione.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSezione.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSezione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSezione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSezione.Items.AddRange(New Object() {"P", "E"})
        Me.cmbSezione.Location = New System.Drawing.Point(234, 9)
        Me.cmbSezione.Name = "cmbSezione"
        Me.cmbSezione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSezione.Size = New System.Drawing.Size(41, 21)
        Me.cmbSezione.TabIndex = 11
        '
        '_txtDato_0
        '
        Me._txtDato_0.AcceptsReturn = True
        Me._txtDato_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtDato_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDato_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me._txtDato_0, CType(0, Short))
        Me._txtDato_0.Location = New System.Drawing.Point(74, 9)
        Me._txtDato_0.MaxLength = 1
        Me._txtDato_0.Name = "_txtDato_0"
        Me._txtDato_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDato_0.Size = New System.Drawing.Size(57, 20)
        Me._txtDato_0.TabIndex = 9
        '
        '_txtDato_1
        '
        Me._txtDato_1.AcceptsReturn = True
        Me._txtDato_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtDato_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDato_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me._txtDato_1, CType(1, Short))
        Me._txtDato_1.Location = New System.Drawing.Point(74, 38)
        Me._txtDato_1.MaxLength = 50
        Me._txtDato_1.Name = "_txtDato_1"
        Me._txtDato_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDato_1.Size = New System.Drawing.Size(201, 20)
        Me._txtDato_1.TabIndex = 13
        '
        '_lblFieldLabel_4
        '
        Me._lblFieldLabel_4.AutoSize = True
        Me._lblFieldLabel_4.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_4, CType(4, Short))
        Me._lblFieldLabel_4.Location = New System.Drawing.Point(162, 9)
        Me._lblFieldLabel_4.Name = "_lblFieldLabel_4"
        Me._lblFieldLabel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_4.Size = New System.Drawing.Size(48, 13)
        Me._lblFieldLabel_4.TabIndex = 10
        Me._lblFieldLabel_4.Text = "Sezione:"
        Me._lblFieldLabel_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_0
        '
        Me._lblFieldLabel_0.AutoSize = True
        Me._lblFieldLabel_0.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_0, CType(0, Short))
        Me._lblFieldLabel_0.Location = New System.Drawing.Point(2, 9)
        Me._lblFieldLabel_0.Name = "_lblFieldLabel_0"
        Me._lblFieldLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_0.Size = New System.Drawing.Size(43, 13)
        Me._lblFieldLabel_0.TabIndex = 8
        Me._lblFieldLabel_0.Text = "Codice:"
        Me._lblFieldLabel_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_1
        '
        Me._lblFieldLabel_1.AutoSize = True
        Me._lblFieldLabel_1.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_1, CType(1, Short))
        Me._lblFieldLabel_1.Location = New System.Drawing.Point(2, 38)
        Me._lblFieldLabel_1.Name = "_lblFieldLabel_1"
        Me._lblFieldLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_1.Size = New System.Drawing.Size(68, 13)
        Me._lblFieldLabel_1.TabIndex = 12
        Me._lblFieldLabel_1.Text = "Descrizione :"
        Me._lblFieldLabel_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(298, 9)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 16
        Me.cmdOk.Text = "&Ok"
        Me.cmdOk.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Location = New System.Drawing.Point(298, 38)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.cmdAnnulla.TabIndex = 17
        Me.cmdAnnulla.Text = "&Annulla"
        Me.cmdAnnulla.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        '
        'frmMCS
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New System.Drawing.Size(384, 80)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmbSezione)
        Me.Controls.Add(Me._txtDato_0)
        Me.Controls.Add(Me._txtDato_1)
        Me.Controls.Add(Me._lblFieldLabel_4)
        Me.Controls.Add(Me._lblFieldLabel_0)
        Me.Controls.Add(Me._lblFieldLabel_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmMCS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserimento M.CC.SSS"
        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmbSezione As System.Windows.Forms.ComboBox
    Public WithEvents _txtDato_0 As System.Windows.Forms.TextBox
    Public WithEvents txtDato As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents _txtDato_1 As System.Windows.Forms.TextBox
    Public WithEvents _lblFieldLabel_4 As System.Windows.Forms.Label
    Public WithEvents lblFieldLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _lblFieldLabel_0 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_1 As System.Windows.Forms.Label
    Friend WithEvents cmdAnnulla As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdOk As Janus.Windows.EditControls.UIButton
#End Region 
End Class
