<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAgg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAgg))
        Me.lblVerAgg = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblInfAgg = New System.Windows.Forms.Label()
        Me.lblVEr = New System.Windows.Forms.Label()
        Me.chkAnag = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdOK = New Janus.Windows.EditControls.UIButton()
        Me.cmdRicorda = New Janus.Windows.EditControls.UIButton()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblVerAgg
        '
        Me.lblVerAgg.Location = New System.Drawing.Point(11, 38)
        Me.lblVerAgg.Name = "lblVerAgg"
        Me.lblVerAgg.Size = New System.Drawing.Size(381, 13)
        Me.lblVerAgg.TabIndex = 2
        Me.lblVerAgg.Text = "Nuova Versione:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(419, 37)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Fare click sul collegamento di seguito per chiudere ZallaFen Gestione Import " & _
            "Bilanci  per B.Point e scaricare l'aggiornamento:"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(13, 50)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(354, 13)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.software.example/prodotti/gestioneimportbilanci/download.aspx"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox3.Controls.Add(Me.LinkLabel1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 139)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(446, 86)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Scarica:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox1.Controls.Add(Me.lblInfAgg)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(11, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 57)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Informazioni aggiornamento:"
        '
        'lblInfAgg
        '
        Me.lblInfAgg.AutoSize = True
        Me.lblInfAgg.Location = New System.Drawing.Point(6, 25)
        Me.lblInfAgg.Name = "lblInfAgg"
        Me.lblInfAgg.Size = New System.Drawing.Size(412, 13)
        Me.lblInfAgg.TabIndex = 0
        Me.lblInfAgg.Text = "E' disponibile una nuova versione di ZallaFen Gestione Import Bilanci per B.Po" & _
            "int"
        '
        'lblVEr
        '
        Me.lblVEr.Location = New System.Drawing.Point(11, 16)
        Me.lblVEr.Name = "lblVEr"
        Me.lblVEr.Size = New System.Drawing.Size(381, 13)
        Me.lblVEr.TabIndex = 1
        Me.lblVEr.Text = "Versione Installata:"
        '
        'chkAnag
        '
        Me.chkAnag.AutoSize = True
        Me.chkAnag.Location = New System.Drawing.Point(162, 237)
        Me.chkAnag.Name = "chkAnag"
        Me.chkAnag.Size = New System.Drawing.Size(108, 17)
        Me.chkAnag.TabIndex = 11
        Me.chkAnag.Text = "Non avvisare mai"
        Me.chkAnag.UseVisualStyleBackColor = True
        Me.chkAnag.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox2.Controls.Add(Me.lblVerAgg)
        Me.GroupBox2.Controls.Add(Me.lblVEr)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 65)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(446, 68)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Versione:"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(377, 233)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 23)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "&Ok"
        Me.cmdOK.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cmdRicorda
        '
        Me.cmdRicorda.Location = New System.Drawing.Point(11, 233)
        Me.cmdRicorda.Name = "cmdRicorda"
        Me.cmdRicorda.Size = New System.Drawing.Size(132, 23)
        Me.cmdRicorda.TabIndex = 13
        Me.cmdRicorda.Text = "Ricordami in segiuito"
        Me.cmdRicorda.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmAgg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(469, 266)
        Me.Controls.Add(Me.cmdRicorda)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkAnag)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAgg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZallaFen Gestione Impor Bilanci per B.Point: verifica aggiornamenti"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInfAgg As System.Windows.Forms.Label
    Friend WithEvents chkAnag As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVerAgg As System.Windows.Forms.Label
    Friend WithEvents lblVEr As System.Windows.Forms.Label
    Friend WithEvents cmdOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdRicorda As Janus.Windows.EditControls.UIButton
End Class
