<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmVerAbbinamenti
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerAbbinamenti))
Me.lblPDCJaldarel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me._lblPDCJaldarel_1 = New System.Windows.Forms.Label
Me._lblPDCJaldarel_0 = New System.Windows.Forms.Label
Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me._Label1_1 = New System.Windows.Forms.Label
Me.cmdComando = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
Me.cmbAzienda = New System.Windows.Forms.ComboBox
Me.lblPDCEsterno = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me._lblPDCEsterno_1 = New System.Windows.Forms.Label
Me._lblPDCEsterno_0 = New System.Windows.Forms.Label
Me.Frame1 = New System.Windows.Forms.GroupBox
Me.lstvDatabase = New System.Windows.Forms.ListView
Me._lstvDatabase_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
Me._lstvDatabase_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.lblStudio = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me._lblStudio_1 = New System.Windows.Forms.Label
Me._lblStudio_0 = New System.Windows.Forms.Label
Me.Label5 = New System.Windows.Forms.Label
Me.Label4 = New System.Windows.Forms.Label
Me.Label3 = New System.Windows.Forms.Label
Me.Label2 = New System.Windows.Forms.Label
Me.cmdComando3 = New Janus.Windows.EditControls.UIButton
Me.cmdComando1 = New Janus.Windows.EditControls.UIButton
Me.cmdComando0 = New Janus.Windows.EditControls.UIButton
Me.PrintDialog = New System.Windows.Forms.PrintDialog
Me.GroupBox1 = New System.Windows.Forms.GroupBox
CType(Me.lblPDCJaldarel, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.lblPDCEsterno, System.ComponentModel.ISupportInitialize).BeginInit()
Me.Frame1.SuspendLayout()
CType(Me.lblStudio, System.ComponentModel.ISupportInitialize).BeginInit()
Me.GroupBox1.SuspendLayout()
Me.SuspendLayout()
'
'_lblPDCJaldarel_1
'
Me._lblPDCJaldarel_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me._lblPDCJaldarel_1.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me._lblPDCJaldarel_1.Cursor = System.Windows.Forms.Cursors.Default
Me._lblPDCJaldarel_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPDCJaldarel.SetIndex(Me._lblPDCJaldarel_1, CType(1, Short))
Me._lblPDCJaldarel_1.Location = New System.Drawing.Point(103, 54)
Me._lblPDCJaldarel_1.Name = "_lblPDCJaldarel_1"
Me._lblPDCJaldarel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblPDCJaldarel_1.Size = New System.Drawing.Size(543, 17)
Me._lblPDCJaldarel_1.TabIndex = 27
'
'_lblPDCJaldarel_0
'
Me._lblPDCJaldarel_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me._lblPDCJaldarel_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblPDCJaldarel_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPDCJaldarel.SetIndex(Me._lblPDCJaldarel_0, CType(0, Short))
Me._lblPDCJaldarel_0.Location = New System.Drawing.Point(69, 54)
Me._lblPDCJaldarel_0.Name = "_lblPDCJaldarel_0"
Me._lblPDCJaldarel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblPDCJaldarel_0.Size = New System.Drawing.Size(33, 17)
Me._lblPDCJaldarel_0.TabIndex = 22
'
'_Label1_1
'
Me._Label1_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me._Label1_1.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me._Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
Me._Label1_1.Location = New System.Drawing.Point(8, 16)
Me._Label1_1.Name = "_Label1_1"
Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label1_1.Size = New System.Drawing.Size(744, 17)
Me._Label1_1.TabIndex = 1
Me._Label1_1.Text = "Conti Esterni NON Abbinati:"
Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'cmbAzienda
'
Me.cmbAzienda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmbAzienda.BackColor = System.Drawing.SystemColors.Window
Me.cmbAzienda.Cursor = System.Windows.Forms.Cursors.Default
Me.cmbAzienda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmbAzienda.ForeColor = System.Drawing.SystemColors.WindowText
Me.cmbAzienda.Location = New System.Drawing.Point(72, 27)
Me.cmbAzienda.Name = "cmbAzienda"
Me.cmbAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmbAzienda.Size = New System.Drawing.Size(574, 21)
Me.cmbAzienda.TabIndex = 18
'
'_lblPDCEsterno_1
'
Me._lblPDCEsterno_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me._lblPDCEsterno_1.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me._lblPDCEsterno_1.Cursor = System.Windows.Forms.Cursors.Default
Me._lblPDCEsterno_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPDCEsterno.SetIndex(Me._lblPDCEsterno_1, CType(1, Short))
Me._lblPDCEsterno_1.Location = New System.Drawing.Point(106, 83)
Me._lblPDCEsterno_1.Name = "_lblPDCEsterno_1"
Me._lblPDCEsterno_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblPDCEsterno_1.Size = New System.Drawing.Size(540, 17)
Me._lblPDCEsterno_1.TabIndex = 28
'
'_lblPDCEsterno_0
'
Me._lblPDCEsterno_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me._lblPDCEsterno_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblPDCEsterno_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPDCEsterno.SetIndex(Me._lblPDCEsterno_0, CType(0, Short))
Me._lblPDCEsterno_0.Location = New System.Drawing.Point(69, 83)
Me._lblPDCEsterno_0.Name = "_lblPDCEsterno_0"
Me._lblPDCEsterno_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblPDCEsterno_0.Size = New System.Drawing.Size(41, 17)
Me._lblPDCEsterno_0.TabIndex = 24
'
'Frame1
'
Me.Frame1.BackColor = System.Drawing.Color.White
Me.Frame1.Controls.Add(Me.lstvDatabase)
Me.Frame1.Controls.Add(Me._Label1_1)
Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Frame1.Location = New System.Drawing.Point(12, 139)
Me.Frame1.Name = "Frame1"
Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Frame1.Size = New System.Drawing.Size(768, 415)
Me.Frame1.TabIndex = 16
Me.Frame1.TabStop = False
Me.Frame1.Text = "Abbinamenti"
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
Me.lstvDatabase.Location = New System.Drawing.Point(8, 32)
Me.lstvDatabase.Name = "lstvDatabase"
Me.lstvDatabase.Size = New System.Drawing.Size(744, 375)
Me.lstvDatabase.TabIndex = 16
Me.lstvDatabase.UseCompatibleStateImageBehavior = False
Me.lstvDatabase.View = System.Windows.Forms.View.Details
'
'_lstvDatabase_ColumnHeader_1
'
Me._lstvDatabase_ColumnHeader_1.Text = "Codice "
Me._lstvDatabase_ColumnHeader_1.Width = 118
'
'_lstvDatabase_ColumnHeader_2
'
Me._lstvDatabase_ColumnHeader_2.Text = "Descrizione"
Me._lstvDatabase_ColumnHeader_2.Width = 617
'
'_lblStudio_1
'
Me._lblStudio_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me._lblStudio_1.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me._lblStudio_1.Cursor = System.Windows.Forms.Cursors.Default
Me._lblStudio_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblStudio.SetIndex(Me._lblStudio_1, CType(1, Short))
Me._lblStudio_1.Location = New System.Drawing.Point(103, 116)
Me._lblStudio_1.Name = "_lblStudio_1"
Me._lblStudio_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblStudio_1.Size = New System.Drawing.Size(540, 17)
Me._lblStudio_1.TabIndex = 26
'
'_lblStudio_0
'
Me._lblStudio_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me._lblStudio_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblStudio_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblStudio.SetIndex(Me._lblStudio_0, CType(0, Short))
Me._lblStudio_0.Location = New System.Drawing.Point(69, 116)
Me._lblStudio_0.Name = "_lblStudio_0"
Me._lblStudio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblStudio_0.Size = New System.Drawing.Size(41, 17)
Me._lblStudio_0.TabIndex = 20
'
'Label5
'
Me.Label5.BackColor = System.Drawing.Color.White
Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label5.Location = New System.Drawing.Point(12, 83)
Me.Label5.Name = "Label5"
Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label5.Size = New System.Drawing.Size(57, 17)
Me.Label5.TabIndex = 23
Me.Label5.Text = "PDC Est.:"
'
'Label4
'
Me.Label4.BackColor = System.Drawing.Color.White
Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label4.Location = New System.Drawing.Point(12, 54)
Me.Label4.Name = "Label4"
Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label4.Size = New System.Drawing.Size(57, 17)
Me.Label4.TabIndex = 21
Me.Label4.Text = "PDC B.Point:"
'
'Label3
'
Me.Label3.BackColor = System.Drawing.Color.White
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.Location = New System.Drawing.Point(9, 116)
Me.Label3.Name = "Label3"
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.Size = New System.Drawing.Size(41, 17)
Me.Label3.TabIndex = 19
Me.Label3.Text = "Studio:"
'
'Label2
'
Me.Label2.BackColor = System.Drawing.Color.White
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label2.Location = New System.Drawing.Point(12, 30)
Me.Label2.Name = "Label2"
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.Size = New System.Drawing.Size(49, 17)
Me.Label2.TabIndex = 17
Me.Label2.Text = "Azienda:"
'
'cmdComando3
'
Me.cmdComando3.Icon = CType(resources.GetObject("cmdComando3.Icon"), System.Drawing.Icon)
Me.cmdComando3.Location = New System.Drawing.Point(6, 89)
Me.cmdComando3.Name = "cmdComando3"
Me.cmdComando3.Size = New System.Drawing.Size(115, 32)
Me.cmdComando3.TabIndex = 33
Me.cmdComando3.Text = "&Esci"
Me.cmdComando3.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
'
'cmdComando1
'
Me.cmdComando1.Icon = CType(resources.GetObject("cmdComando1.Icon"), System.Drawing.Icon)
Me.cmdComando1.Location = New System.Drawing.Point(6, 51)
Me.cmdComando1.Name = "cmdComando1"
Me.cmdComando1.Size = New System.Drawing.Size(115, 32)
Me.cmdComando1.TabIndex = 32
Me.cmdComando1.Text = "&Crea file verifica"
Me.cmdComando1.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
'
'cmdComando0
'
Me.cmdComando0.Icon = CType(resources.GetObject("cmdComando0.Icon"), System.Drawing.Icon)
Me.cmdComando0.Location = New System.Drawing.Point(6, 13)
Me.cmdComando0.Name = "cmdComando0"
Me.cmdComando0.Size = New System.Drawing.Size(116, 32)
Me.cmdComando0.TabIndex = 31
Me.cmdComando0.Text = "&Verifica"
Me.cmdComando0.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
'
'PrintDialog
'
Me.PrintDialog.UseEXDialog = True
'
'GroupBox1
'
Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.GroupBox1.Controls.Add(Me.cmdComando0)
Me.GroupBox1.Controls.Add(Me.cmdComando3)
Me.GroupBox1.Controls.Add(Me.cmdComando1)
Me.GroupBox1.Location = New System.Drawing.Point(652, 3)
Me.GroupBox1.Name = "GroupBox1"
Me.GroupBox1.Size = New System.Drawing.Size(128, 130)
Me.GroupBox1.TabIndex = 34
Me.GroupBox1.TabStop = False
'
'frmVerAbbinamenti
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.White
Me.ClientSize = New System.Drawing.Size(792, 573)
Me.Controls.Add(Me.GroupBox1)
Me.Controls.Add(Me.cmbAzienda)
Me.Controls.Add(Me.Frame1)
Me.Controls.Add(Me._lblPDCEsterno_1)
Me.Controls.Add(Me._lblPDCJaldarel_1)
Me.Controls.Add(Me._lblStudio_1)
Me.Controls.Add(Me._lblPDCJaldarel_0)
Me.Controls.Add(Me._lblPDCEsterno_0)
Me.Controls.Add(Me.Label5)
Me.Controls.Add(Me.Label4)
Me.Controls.Add(Me._lblStudio_0)
Me.Controls.Add(Me.Label3)
Me.Controls.Add(Me.Label2)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Name = "frmVerAbbinamenti"
Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Verifica Abbinamenti Conti"
CType(Me.lblPDCJaldarel, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.cmdComando, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.lblPDCEsterno, System.ComponentModel.ISupportInitialize).EndInit()
Me.Frame1.ResumeLayout(False)
CType(Me.lblStudio, System.ComponentModel.ISupportInitialize).EndInit()
Me.GroupBox1.ResumeLayout(False)
Me.ResumeLayout(False)

End Sub
    Public WithEvents cmdComando As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblPDCJaldarel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _lblPDCJaldarel_1 As System.Windows.Forms.Label
    Public WithEvents _lblPDCJaldarel_0 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents cmbAzienda As System.Windows.Forms.ComboBox
    Public WithEvents lblPDCEsterno As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _lblPDCEsterno_1 As System.Windows.Forms.Label
    Public WithEvents _lblPDCEsterno_0 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents lstvDatabase As System.Windows.Forms.ListView
    Public WithEvents _lstvDatabase_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents lblStudio As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _lblStudio_1 As System.Windows.Forms.Label
    Public WithEvents _lblStudio_0 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdComando3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdComando0 As Janus.Windows.EditControls.UIButton
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
#End Region 
End Class
