<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormatTransactions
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
        Me.gbFormat = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtWebAddress = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNickName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.grbRename = New System.Windows.Forms.GroupBox
        Me.txtRemove = New System.Windows.Forms.TextBox
        Me.rbNo = New System.Windows.Forms.RadioButton
        Me.rbYes = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.grbMerchant = New System.Windows.Forms.GroupBox
        Me.txtMerchant = New System.Windows.Forms.TextBox
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.rbMerchant = New System.Windows.Forms.RadioButton
        Me.rbMemo = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbFormat.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grbRename.SuspendLayout()
        Me.grbMerchant.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbFormat
        '
        Me.gbFormat.Controls.Add(Me.GroupBox1)
        Me.gbFormat.Controls.Add(Me.btnOk)
        Me.gbFormat.Controls.Add(Me.grbRename)
        Me.gbFormat.Controls.Add(Me.grbMerchant)
        Me.gbFormat.Location = New System.Drawing.Point(12, 12)
        Me.gbFormat.Name = "gbFormat"
        Me.gbFormat.Size = New System.Drawing.Size(477, 429)
        Me.gbFormat.TabIndex = 1
        Me.gbFormat.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtWebAddress)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtNickName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 112)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Account Properties"
        '
        'txtWebAddress
        '
        Me.txtWebAddress.Location = New System.Drawing.Point(7, 77)
        Me.txtWebAddress.Name = "txtWebAddress"
        Me.txtWebAddress.Size = New System.Drawing.Size(273, 20)
        Me.txtWebAddress.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(273, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Please enter the website address (e.g. www.bank.com): "
        '
        'txtNickName
        '
        Me.txtNickName.Location = New System.Drawing.Point(7, 33)
        Me.txtNickName.Name = "txtNickName"
        Me.txtNickName.Size = New System.Drawing.Size(273, 20)
        Me.txtNickName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(234, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Please enter account Nickname (e.g. Checking)"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(10, 385)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(456, 32)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "OK"
        '
        'grbRename
        '
        Me.grbRename.Controls.Add(Me.txtRemove)
        Me.grbRename.Controls.Add(Me.rbNo)
        Me.grbRename.Controls.Add(Me.rbYes)
        Me.grbRename.Controls.Add(Me.Label2)
        Me.grbRename.Location = New System.Drawing.Point(10, 273)
        Me.grbRename.Name = "grbRename"
        Me.grbRename.Size = New System.Drawing.Size(456, 104)
        Me.grbRename.TabIndex = 4
        Me.grbRename.TabStop = False
        Me.grbRename.Text = "Renaming Rules"
        '
        'txtRemove
        '
        Me.txtRemove.Location = New System.Drawing.Point(101, 66)
        Me.txtRemove.Name = "txtRemove"
        Me.txtRemove.Size = New System.Drawing.Size(232, 20)
        Me.txtRemove.TabIndex = 3
        '
        'rbNo
        '
        Me.rbNo.Checked = True
        Me.rbNo.Location = New System.Drawing.Point(21, 44)
        Me.rbNo.Name = "rbNo"
        Me.rbNo.Size = New System.Drawing.Size(48, 16)
        Me.rbNo.TabIndex = 2
        Me.rbNo.TabStop = True
        Me.rbNo.Text = "No"
        '
        'rbYes
        '
        Me.rbYes.Location = New System.Drawing.Point(21, 66)
        Me.rbYes.Name = "rbYes"
        Me.rbYes.Size = New System.Drawing.Size(48, 16)
        Me.rbYes.TabIndex = 1
        Me.rbYes.Text = "Yes:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(380, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Is there any text from the merchant's name your would like removed every time?"
        '
        'grbMerchant
        '
        Me.grbMerchant.Controls.Add(Me.txtMerchant)
        Me.grbMerchant.Controls.Add(Me.txtMemo)
        Me.grbMerchant.Controls.Add(Me.rbMerchant)
        Me.grbMerchant.Controls.Add(Me.rbMemo)
        Me.grbMerchant.Controls.Add(Me.Label1)
        Me.grbMerchant.Location = New System.Drawing.Point(10, 137)
        Me.grbMerchant.Name = "grbMerchant"
        Me.grbMerchant.Size = New System.Drawing.Size(456, 128)
        Me.grbMerchant.TabIndex = 3
        Me.grbMerchant.TabStop = False
        Me.grbMerchant.Text = "Choose correct data"
        '
        'txtMerchant
        '
        Me.txtMerchant.Location = New System.Drawing.Point(40, 49)
        Me.txtMerchant.Name = "txtMerchant"
        Me.txtMerchant.ReadOnly = True
        Me.txtMerchant.Size = New System.Drawing.Size(388, 20)
        Me.txtMerchant.TabIndex = 7
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(40, 83)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ReadOnly = True
        Me.txtMemo.Size = New System.Drawing.Size(388, 20)
        Me.txtMemo.TabIndex = 6
        '
        'rbMerchant
        '
        Me.rbMerchant.Checked = True
        Me.rbMerchant.Location = New System.Drawing.Point(16, 49)
        Me.rbMerchant.Name = "rbMerchant"
        Me.rbMerchant.Size = New System.Drawing.Size(68, 24)
        Me.rbMerchant.TabIndex = 5
        Me.rbMerchant.TabStop = True
        '
        'rbMemo
        '
        Me.rbMemo.Location = New System.Drawing.Point(16, 75)
        Me.rbMemo.Name = "rbMemo"
        Me.rbMemo.Size = New System.Drawing.Size(68, 32)
        Me.rbMemo.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(285, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Which field contains a clearer description of the Merchant?"
        '
        'frmFormatTransactions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 461)
        Me.Controls.Add(Me.gbFormat)
        Me.Name = "frmFormatTransactions"
        Me.Text = "FormatTransactions"
        Me.gbFormat.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grbRename.ResumeLayout(False)
        Me.grbRename.PerformLayout()
        Me.grbMerchant.ResumeLayout(False)
        Me.grbMerchant.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbFormat As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWebAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNickName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents grbRename As System.Windows.Forms.GroupBox
    Friend WithEvents txtRemove As System.Windows.Forms.TextBox
    Friend WithEvents rbNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grbMerchant As System.Windows.Forms.GroupBox
    Public WithEvents txtMerchant As System.Windows.Forms.TextBox
    Public WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents rbMerchant As System.Windows.Forms.RadioButton
    Friend WithEvents rbMemo As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
