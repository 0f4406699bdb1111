<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiclBilancioVariaImporto
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRiclBilancioVariaImporto))
        Me.lblConto = New System.Windows.Forms.Label
        Me.lblDescrizione = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtApertura = New System.Windows.Forms.TextBox
        Me.txtDare = New System.Windows.Forms.TextBox
        Me.txtAvere = New System.Windows.Forms.TextBox
        Me.txtSaldo = New System.Windows.Forms.TextBox
        Me.cmdCancel = New Janus.Windows.EditControls.UIButton
        Me.cmdOK = New Janus.Windows.EditControls.UIButton
        Me.SuspendLayout()
        '
        'lblConto
        '
        Me.lblConto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConto.Location = New System.Drawing.Point(12, 9)
        Me.lblConto.Name = "lblConto"
        Me.lblConto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConto.Size = New System.Drawing.Size(111, 17)
        Me.lblConto.TabIndex = 63
        '
        'lblDescrizione
        '
        Me.lblDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDescrizione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescrizione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescrizione.Location = New System.Drawing.Point(129, 9)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescrizione.Size = New System.Drawing.Size(294, 17)
        Me.lblDescrizione.TabIndex = 62
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Apertura"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Dare"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(215, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Avere"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(319, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Saldo"
        '
        'txtApertura
        '
        Me.txtApertura.AcceptsReturn = True
        Me.txtApertura.BackColor = System.Drawing.SystemColors.Window
        Me.txtApertura.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApertura.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtApertura.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApertura.Location = New System.Drawing.Point(10, 58)
        Me.txtApertura.MaxLength = 30
        Me.txtApertura.Name = "txtApertura"
        Me.txtApertura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtApertura.Size = New System.Drawing.Size(98, 20)
        Me.txtApertura.TabIndex = 68
        Me.txtApertura.Text = "0,00"
        Me.txtApertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDare
        '
        Me.txtDare.AcceptsReturn = True
        Me.txtDare.BackColor = System.Drawing.SystemColors.Window
        Me.txtDare.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDare.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDare.Location = New System.Drawing.Point(114, 58)
        Me.txtDare.MaxLength = 30
        Me.txtDare.Name = "txtDare"
        Me.txtDare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDare.Size = New System.Drawing.Size(98, 20)
        Me.txtDare.TabIndex = 69
        Me.txtDare.Text = "0,00"
        Me.txtDare.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAvere
        '
        Me.txtAvere.AcceptsReturn = True
        Me.txtAvere.BackColor = System.Drawing.SystemColors.Window
        Me.txtAvere.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAvere.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAvere.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAvere.Location = New System.Drawing.Point(218, 58)
        Me.txtAvere.MaxLength = 30
        Me.txtAvere.Name = "txtAvere"
        Me.txtAvere.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAvere.Size = New System.Drawing.Size(98, 20)
        Me.txtAvere.TabIndex = 70
        Me.txtAvere.Text = "0,00"
        Me.txtAvere.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSaldo
        '
        Me.txtSaldo.AcceptsReturn = True
        Me.txtSaldo.BackColor = System.Drawing.SystemColors.Window
        Me.txtSaldo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSaldo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSaldo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSaldo.Location = New System.Drawing.Point(322, 58)
        Me.txtSaldo.MaxLength = 30
        Me.txtSaldo.Name = "txtSaldo"
        Me.txtSaldo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSaldo.Size = New System.Drawing.Size(98, 20)
        Me.txtSaldo.TabIndex = 71
        Me.txtSaldo.Text = "0,00"
        Me.txtSaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Icon = CType(resources.GetObject("cmdCancel.Icon"), System.Drawing.Icon)
        Me.cmdCancel.Location = New System.Drawing.Point(174, 105)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(120, 29)
        Me.cmdCancel.TabIndex = 73
        Me.cmdCancel.Text = "&Annulla"
        Me.cmdCancel.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Icon = CType(resources.GetObject("cmdOK.Icon"), System.Drawing.Icon)
        Me.cmdOK.Location = New System.Drawing.Point(300, 105)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(120, 29)
        Me.cmdOK.TabIndex = 72
        Me.cmdOK.Text = "&Ok"
        Me.cmdOK.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'frmRiclBilancioVariaImporto
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(436, 146)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtSaldo)
        Me.Controls.Add(Me.txtAvere)
        Me.Controls.Add(Me.txtDare)
        Me.Controls.Add(Me.txtApertura)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblConto)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Name = "frmRiclBilancioVariaImporto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Varia importo conto"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblConto As System.Windows.Forms.Label
    Public WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtApertura As System.Windows.Forms.TextBox
    Public WithEvents txtSaldo As System.Windows.Forms.TextBox
    Public WithEvents txtAvere As System.Windows.Forms.TextBox
    Public WithEvents txtDare As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdCancel As Janus.Windows.EditControls.UIButton
End Class
