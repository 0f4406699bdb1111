<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRiclBilancio
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents cmdCreaFile As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdRisultato As Janus.Windows.EditControls.UIButton
    Friend WithEvents udBilancio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdCreaBilancio As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdEliminaBilancio As Janus.Windows.EditControls.UIButton
    Friend WithEvents cmdEsci As Janus.Windows.EditControls.UIButton
    Friend WithEvents pgbTempo As Janus.Windows.EditControls.UIProgressBar

End Class
