<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBankWebsite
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
        Me.webBankWebsite = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'webBankWebsite
        '
        Me.webBankWebsite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webBankWebsite.Location = New System.Drawing.Point(0, 0)
        Me.webBankWebsite.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBankWebsite.Name = "webBankWebsite"
        Me.webBankWebsite.ScriptErrorsSuppressed = True
        Me.webBankWebsite.Size = New System.Drawing.Size(892, 619)
        Me.webBankWebsite.TabIndex = 0
        '
        'FrmBankWebsite
        '
        Me.ClientSize = New System.Drawing.Size(892, 619)
        Me.Controls.Add(Me.webBankWebsite)
        Me.Name = "FrmBankWebsite"
        Me.Text = "frmBankWebsite"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents webBankWebsite As System.Windows.Forms.WebBrowser
End Class
