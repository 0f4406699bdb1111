<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContiEsterni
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContiEsterni))
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._cmbDato_1 = New System.Windows.Forms.ComboBox
        Me._txtDato_1 = New System.Windows.Forms.TextBox
        Me._txtDato_0 = New System.Windows.Forms.TextBox
        Me._lblFieldLabel_3 = New System.Windows.Forms.Label
        Me._lblFieldLabel_1 = New System.Windows.Forms.Label
        Me._lblFieldLabel_0 = New System.Windows.Forms.Label
        Me._lstvDatabase_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lstvDatabase_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me.lblFieldLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._lstvDatabase_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmbDato = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstvDatabase = New System.Windows.Forms.ListView
        Me.txtDato = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.fraComandi = New System.Windows.Forms.GroupBox
        Me.cmdComando4 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando3 = New Janus.Windows.EditControls.UIButton
        Me.cmdComando2 = New Janus.Windows.EditControls.UIButton
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Frame2.SuspendLayout()
        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraComandi.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.White
        Me.Frame2.Controls.Add(Me._cmbDato_1)
        Me.Frame2.Controls.Add(Me._txtDato_1)
        Me.Frame2.Controls.Add(Me._txtDato_0)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_3)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_1)
        Me.Frame2.Controls.Add(Me._lblFieldLabel_0)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 1)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(596, 97)
        Me.Frame2.TabIndex = 13
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Conti Esterni"
        '
        '_cmbDato_1
        '
        Me._cmbDato_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cmbDato_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbDato_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbDato_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbDato_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDato.SetIndex(Me._cmbDato_1, CType(1, Short))
        Me._cmbDato_1.Location = New System.Drawing.Point(78, 18)
        Me._cmbDato_1.Name = "_cmbDato_1"
        Me._cmbDato_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbDato_1.Size = New System.Drawing.Size(504, 21)
        Me._cmbDato_1.TabIndex = 10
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
        Me._txtDato_1.Location = New System.Drawing.Point(78, 66)
        Me._txtDato_1.MaxLength = 50
        Me._txtDato_1.Name = "_txtDato_1"
        Me._txtDato_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDato_1.Size = New System.Drawing.Size(504, 20)
        Me._txtDato_1.TabIndex = 4
        '
        '_txtDato_0
        '
        Me._txtDato_0.AcceptsReturn = True
        Me._txtDato_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtDato_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDato_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDato.SetIndex(Me._txtDato_0, CType(0, Short))
        Me._txtDato_0.Location = New System.Drawing.Point(78, 42)
        Me._txtDato_0.MaxLength = 20
        Me._txtDato_0.Name = "_txtDato_0"
        Me._txtDato_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDato_0.Size = New System.Drawing.Size(191, 20)
        Me._txtDato_0.TabIndex = 2
        '
        '_lblFieldLabel_3
        '
        Me._lblFieldLabel_3.AutoSize = True
        Me._lblFieldLabel_3.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_3, CType(3, Short))
        Me._lblFieldLabel_3.Location = New System.Drawing.Point(6, 18)
        Me._lblFieldLabel_3.Name = "_lblFieldLabel_3"
        Me._lblFieldLabel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_3.Size = New System.Drawing.Size(71, 13)
        Me._lblFieldLabel_3.TabIndex = 11
        Me._lblFieldLabel_3.Text = "PDC Esterno:"
        Me._lblFieldLabel_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_1
        '
        Me._lblFieldLabel_1.AutoSize = True
        Me._lblFieldLabel_1.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_1, CType(1, Short))
        Me._lblFieldLabel_1.Location = New System.Drawing.Point(6, 66)
        Me._lblFieldLabel_1.Name = "_lblFieldLabel_1"
        Me._lblFieldLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_1.Size = New System.Drawing.Size(68, 13)
        Me._lblFieldLabel_1.TabIndex = 3
        Me._lblFieldLabel_1.Text = "Descrizione :"
        Me._lblFieldLabel_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblFieldLabel_0
        '
        Me._lblFieldLabel_0.AutoSize = True
        Me._lblFieldLabel_0.BackColor = System.Drawing.Color.White
        Me._lblFieldLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFieldLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFieldLabel.SetIndex(Me._lblFieldLabel_0, CType(0, Short))
        Me._lblFieldLabel_0.Location = New System.Drawing.Point(6, 42)
        Me._lblFieldLabel_0.Name = "_lblFieldLabel_0"
        Me._lblFieldLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFieldLabel_0.Size = New System.Drawing.Size(43, 13)
        Me._lblFieldLabel_0.TabIndex = 1
        Me._lblFieldLabel_0.Text = "Codice:"
        Me._lblFieldLabel_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lstvDatabase_ColumnHeader_1
        '
        Me._lstvDatabase_ColumnHeader_1.Text = "Codice PDC"
        Me._lstvDatabase_ColumnHeader_1.Width = 118
        '
        '_lstvDatabase_ColumnHeader_2
        '
        Me._lstvDatabase_ColumnHeader_2.Text = "Conto"
        Me._lstvDatabase_ColumnHeader_2.Width = 177
        '
        '_lstvDatabase_ColumnHeader_3
        '
        Me._lstvDatabase_ColumnHeader_3.Text = "Descrizione"
        Me._lstvDatabase_ColumnHeader_3.Width = 236
        '
        'lstvDatabase
        '
        Me.lstvDatabase.AllowColumnReorder = True
        Me.lstvDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.lstvDatabase.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstvDatabase_ColumnHeader_1, Me._lstvDatabase_ColumnHeader_2, Me._lstvDatabase_ColumnHeader_3})
        Me.lstvDatabase.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstvDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvDatabase.FullRowSelect = True
        Me.lstvDatabase.Location = New System.Drawing.Point(6, 104)
        Me.lstvDatabase.Name = "lstvDatabase"
        Me.lstvDatabase.Size = New System.Drawing.Size(774, 457)
        Me.lstvDatabase.TabIndex = 15
        Me.lstvDatabase.UseCompatibleStateImageBehavior = False
        Me.lstvDatabase.View = System.Windows.Forms.View.Details
        '
        'fraComandi
        '
        Me.fraComandi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraComandi.BackColor = System.Drawing.Color.White
        Me.fraComandi.Controls.Add(Me.cmdComando4)
        Me.fraComandi.Controls.Add(Me.cmdComando3)
        Me.fraComandi.Controls.Add(Me.cmdComando2)
        Me.fraComandi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraComandi.Location = New System.Drawing.Point(608, 1)
        Me.fraComandi.Name = "fraComandi"
        Me.fraComandi.Padding = New System.Windows.Forms.Padding(0)
        Me.fraComandi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraComandi.Size = New System.Drawing.Size(172, 97)
        Me.fraComandi.TabIndex = 16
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
        Me.cmdComando4.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'cmdComando3
        '
        Me.cmdComando3.Icon = CType(resources.GetObject("cmdComando3.Icon"), System.Drawing.Icon)
        Me.cmdComando3.Location = New System.Drawing.Point(88, 10)
        Me.cmdComando3.Name = "cmdComando3"
        Me.cmdComando3.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando3.TabIndex = 15
        Me.cmdComando3.Text = "&Annulla"
        Me.cmdComando3.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'cmdComando2
        '
        Me.cmdComando2.Icon = CType(resources.GetObject("cmdComando2.Icon"), System.Drawing.Icon)
        Me.cmdComando2.Location = New System.Drawing.Point(7, 10)
        Me.cmdComando2.Name = "cmdComando2"
        Me.cmdComando2.Size = New System.Drawing.Size(75, 29)
        Me.cmdComando2.TabIndex = 13
        Me.cmdComando2.Text = "&Salva"
        Me.cmdComando2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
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
        'frmContiEsterni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.fraComandi)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.lstvDatabase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmContiEsterni"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conti esterni"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.lblFieldLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraComandi.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents _cmbDato_1 As System.Windows.Forms.ComboBox
    Public WithEvents cmbDato As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents _txtDato_1 As System.Windows.Forms.TextBox
    Public WithEvents txtDato As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents _txtDato_0 As System.Windows.Forms.TextBox
    Public WithEvents _lblFieldLabel_3 As System.Windows.Forms.Label
    Public WithEvents lblFieldLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _lblFieldLabel_1 As System.Windows.Forms.Label
    Public WithEvents _lblFieldLabel_0 As System.Windows.Forms.Label
    Public WithEvents _lstvDatabase_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lstvDatabase As System.Windows.Forms.ListView
    Public WithEvents fraComandi As System.Windows.Forms.GroupBox
    Friend WithEvents cmdComando4 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
