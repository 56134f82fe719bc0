<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadTransactions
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
        Me.components = New System.ComponentModel.Container
        Me.tmrProgressBar = New System.Windows.Forms.Timer(Me.components)
        Me.gbProgress = New System.Windows.Forms.GroupBox
        Me.pbDownload = New System.Windows.Forms.ProgressBar
        Me.bgwLoadWebFile = New System.ComponentModel.BackgroundWorker
        Me.bgwTryAgain = New System.ComponentModel.BackgroundWorker
        Me.gbProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrProgressBar
        '
        Me.tmrProgressBar.Interval = 1000
        '
        'gbProgress
        '
        Me.gbProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProgress.Controls.Add(Me.pbDownload)
        Me.gbProgress.Location = New System.Drawing.Point(12, 0)
        Me.gbProgress.Name = "gbProgress"
        Me.gbProgress.Size = New System.Drawing.Size(587, 60)
        Me.gbProgress.TabIndex = 5
        Me.gbProgress.TabStop = False
        Me.gbProgress.Text = "Processing Transactions"
        '
        'pbDownload
        '
        Me.pbDownload.Location = New System.Drawing.Point(6, 19)
        Me.pbDownload.Name = "pbDownload"
        Me.pbDownload.Size = New System.Drawing.Size(575, 24)
        Me.pbDownload.TabIndex = 2
        '
        'bgwLoadWebFile
        '
        Me.bgwLoadWebFile.WorkerReportsProgress = True
        '
        'bgwTryAgain
        '
        Me.bgwTryAgain.WorkerReportsProgress = True
        '
        'frmDownloadTransactions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 66)
        Me.Controls.Add(Me.gbProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDownloadTransactions"
        Me.Text = "Download Transactions"
        Me.TopMost = True
        Me.gbProgress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrProgressBar As System.Windows.Forms.Timer
    Friend WithEvents gbProgress As System.Windows.Forms.GroupBox
    Friend WithEvents pbDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents bgwLoadWebFile As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwTryAgain As System.ComponentModel.BackgroundWorker

End Class
