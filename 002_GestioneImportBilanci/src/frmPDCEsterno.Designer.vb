<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPDCEsterno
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPDCEsterno))
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.txtDato1 = New System.Windows.Forms.TextBox
        Me.txtDato0 = New System.Windows.Forms.TextBox
        Me.lblFieldLabel1 = New System.Windows.Forms.Label
        Me.lblFieldLabel0 = New System.Windows.Forms.Label
        Me._lstvDatabase_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lstvDatabase = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraComandi = New System.Windows.Forms.GroupBox
        Me.cmdComando4 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando3 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
        Me.Frame2.SuspendLayout()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.fraComandi.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me.txtDato1)
        Me.Frame2.Controls.Add(Me.txtDato0)
        Me.Frame2.Controls.Add(Me.lblFieldLabel1)
        Me.Frame2.Controls.Add(Me.lblFieldLabel0)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 12)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(592, 84)
        Me.Frame2.TabIndex = 15
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "P.D.C. Esterno"
        '
        'txtDato1
        '
        Me.txtDato1.AcceptsReturn = True
        Me.txtDato1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDato1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato1.Location = New System.Drawing.Point(112, 40)
        Me.txtDato1.MaxLength = 30
        Me.txtDato1.Name = "txtDato1"
        Me.txtDato1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato1.Size = New System.Drawing.Size(279, 20)
        Me.txtDato1.TabIndex = 4
        '
        'txtDato0
        '
        Me.txtDato0.AcceptsReturn = True
        Me.txtDato0.BackColor = System.Drawing.SystemColors.Window
        Me.txtDato0.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDato0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDato0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato0.Location = New System.Drawing.Point(112, 16)
        Me.txtDato0.MaxLength = 3
        Me.txtDato0.Name = "txtDato0"
        Me.txtDato0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDato0.Size = New System.Drawing.Size(33, 20)
        Me.txtDato0.TabIndex = 2
        '
        'lblFieldLabel1
        '
        Me.lblFieldLabel1.BackColor = System.Drawing.Color.White
        Me.lblFieldLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFieldLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel1.Location = New System.Drawing.Point(12, 43)
        Me.lblFieldLabel1.Name = "lblFieldLabel1"
        Me.lblFieldLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFieldLabel1.Size = New System.Drawing.Size(89, 13)
        Me.lblFieldLabel1.TabIndex = 3
        Me.lblFieldLabel1.Text = "Descrizione :"
        Me.lblFieldLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFieldLabel0
        '
        Me.lblFieldLabel0.BackColor = System.Drawing.Color.White
        Me.lblFieldLabel0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFieldLabel0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel0.Location = New System.Drawing.Point(12, 19)
        Me.lblFieldLabel0.Name = "lblFieldLabel0"
        Me.lblFieldLabel0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFieldLabel0.Size = New System.Drawing.Size(89, 13)
        Me.lblFieldLabel0.TabIndex = 1
        Me.lblFieldLabel0.Text = "Codice:"
        Me.lblFieldLabel0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_lstvDatabase_ColumnHeader_1
        '
        Me._lstvDatabase_ColumnHeader_1.Text = "Codice"
        Me._lstvDatabase_ColumnHeader_1.Width = 118
        '
        '_lstvDatabase_ColumnHeader_2
        '
        Me._lstvDatabase_ColumnHeader_2.Text = "Descrizione"
        Me._lstvDatabase_ColumnHeader_2.Width = 642
        '
        'lstvDatabase
        '
        Me.lstvDatabase.AllowColumnReorder = True
        Me.lstvDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.lstvDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstvDatabase_ColumnHeader_1, Me._lstvDatabase_ColumnHeader_2})
        Me.lstvDatabase.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstvDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvDatabase.FullRowSelect = True
        Me.lstvDatabase.Location = New System.Drawing.Point(10, 102)
        Me.lstvDatabase.Name = "lstvDatabase"
        Me.lstvDatabase.Size = New System.Drawing.Size(769, 459)
        Me.lstvDatabase.TabIndex = 17
        Me.lstvDatabase.UseCompatibleStateImageBehavior = False
        Me.lstvDatabase.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(108, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.ToolStripMenuItem1.Text = "Elimina"
        '
        'fraComandi
        '
        Me.fraComandi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraComandi.BackColor = System.Drawing.Color.White
        Me.fraComandi.Controls.Add(Me.cmdComando4)
        Me.fraComandi.Controls.Add(Me.cmdComando3)
        Me.fraComandi.Controls.Add(Me.cmdComando2)
        Me.fraComandi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraComandi.Location = New System.Drawing.Point(608, 12)
        Me.fraComandi.Name = "fraComandi"
        Me.fraComandi.Padding = New System.Windows.Forms.Padding(0)
        Me.fraComandi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraComandi.Size = New System.Drawing.Size(171, 83)
        Me.fraComandi.TabIndex = 19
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
        Me.cmdComando4.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'cmdComando3
        '
        Me.cmdComando3.Icon = CType(resources.GetObject("cmdComando3.Icon"), System.Drawing.Icon)
        Me.cmdComando3.Location = New System.Drawing.Point(88, 10)
        Me.cmdComando3.Name = "cmdComando3"
        Me.cmdComando3.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando3.TabIndex = 15
        Me.cmdComando3.Text = "&Annulla"
        Me.cmdComando3.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'cmdComando2
        '
        Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
        Me.cmdComando2.Location = New System.Drawing.Point(7, 10)
        Me.cmdComando2.Name = "cmdComando2"
        Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando2.TabIndex = 13
        Me.cmdComando2.Text = "&Salva"
        Me.cmdComando2.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'frmPDCEsterno
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.fraComandi)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.lstvDatabase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPDCEsterno"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "P.D.C. Esterno"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.fraComandi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents txtDato1 As System.Windows.Forms.TextBox
    Public WithEvents txtDato0 As System.Windows.Forms.TextBox
    Public WithEvents lblFieldLabel1 As System.Windows.Forms.Label
    Public WithEvents lblFieldLabel0 As System.Windows.Forms.Label
    Public WithEvents lstvDatabase As System.Windows.Forms.ListView
    Public WithEvents _lstvDatabase_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents fraComandi As System.Windows.Forms.GroupBox
    Friend WithEvents cmdComando4 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
