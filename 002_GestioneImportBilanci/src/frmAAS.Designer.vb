<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAAS
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form. 
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDato1 = New Janus.Windows.GridEX.EditControls.NumericEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDato0 = New Janus.Windows.GridEX.EditControls.NumericEditBox
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me.cmbSezione = New System.Windows.Forms.ComboBox
        Me.OKButton = New Janus.Windows.EditControls.UIButton
        Me.AnnullaButton = New Janus.Windows.EditControls.UIButton
        Me.lblDato1 = New System.Windows.Forms.Label
        Me.lblDato0 = New System.Windows.Forms.Label
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Controls.Add(Me.Label2)
        Me.UiGroupBox1.Controls.Add(Me.txtDato1)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.txtDato0)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 9)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(122, 54)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.Text = "Mastro:"
        Me.UiGroupBox1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(65, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "A:"
        '
        'txtDato1
        '
        Me.txtDato1.Location = New System.Drawing.Point(88, 20)
        Me.txtDato1.Name = "txtDato1"
        Me.txtDato1.Size = New System.Drawing.Size(21, 20)
        Me.txtDato1.TabIndex = 2
        Me.txtDato1.Text = "1"
        Me.txtDato1.Value = CShort(1)
        Me.txtDato1.ValueType = Janus.Windows.GridEX.NumericEditValueType.Int16
        Me.txtDato1.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Da:"
        '
        'txtDato0
        '
        Me.txtDato0.Location = New System.Drawing.Point(38, 20)
        Me.txtDato0.Name = "txtDato0"
        Me.txtDato0.Size = New System.Drawing.Size(21, 20)
        Me.txtDato0.TabIndex = 0
        Me.txtDato0.Text = "1"
        Me.txtDato0.Value = CShort(1)
        Me.txtDato0.ValueType = Janus.Windows.GridEX.NumericEditValueType.Int16
        Me.txtDato0.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.Controls.Add(Me.cmbSezione)
        Me.UiGroupBox2.Location = New System.Drawing.Point(141, 9)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(76, 54)
        Me.UiGroupBox2.TabIndex = 1
        Me.UiGroupBox2.Text = "Sezione:"
        Me.UiGroupBox2.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'cmbSezione
        '
        Me.cmbSezione.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSezione.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSezione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSezione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSezione.Items.AddRange(New Object() {"P", "E", "O"})
        Me.cmbSezione.Location = New System.Drawing.Point(16, 21)
        Me.cmbSezione.Name = "cmbSezione"
        Me.cmbSezione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSezione.Size = New System.Drawing.Size(41, 21)
        Me.cmbSezione.TabIndex = 15
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(224, 12)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "&Ok"
        Me.OKButton.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'AnnullaButton
        '
        Me.AnnullaButton.Location = New System.Drawing.Point(224, 41)
        Me.AnnullaButton.Name = "AnnullaButton"
        Me.AnnullaButton.Size = New System.Drawing.Size(75, 23)
        Me.AnnullaButton.TabIndex = 3
        Me.AnnullaButton.Text = "&Annulla"
        Me.AnnullaButton.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'lblDato1
        '
        Me.lblDato1.AutoSize = True
        Me.lblDato1.Location = New System.Drawing.Point(144, 66)
        Me.lblDato1.Name = "lblDato1"
        Me.lblDato1.Size = New System.Drawing.Size(13, 13)
        Me.lblDato1.TabIndex = 5
        Me.lblDato1.Text = "0"
        '
        'lblDato0
        '
        Me.lblDato0.AutoSize = True
        Me.lblDato0.Location = New System.Drawing.Point(32, 66)
        Me.lblDato0.Name = "lblDato0"
        Me.lblDato0.Size = New System.Drawing.Size(92, 13)
        Me.lblDato0.TabIndex = 4
        Me.lblDato0.Text = "Record modificati:"
        '
        'frmAAS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(313, 96)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDato1)
        Me.Controls.Add(Me.lblDato0)
        Me.Controls.Add(Me.AnnullaButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmAAS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aggiornamento Automatico Sezione"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDato1 As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDato0 As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents lblDato1 As System.Windows.Forms.Label
    Friend WithEvents lblDato0 As System.Windows.Forms.Label
    Friend WithEvents AnnullaButton As Janus.Windows.EditControls.UIButton
    Friend WithEvents OKButton As Janus.Windows.EditControls.UIButton
    Public WithEvents cmbSezione As System.Windows.Forms.ComboBox
End Class
