<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginFTP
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txServer = New System.Windows.Forms.TextBox()
        Me.txLogin = New System.Windows.Forms.TextBox()
        Me.txPassword = New System.Windows.Forms.TextBox()
        Me.nuTimeout = New System.Windows.Forms.NumericUpDown()
        Me.ErrMsg = New System.Windows.Forms.Label()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        CType(Me.nuTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Login"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Password"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Timeout, sec"
        '
        'txServer
        '
        Me.txServer.Location = New System.Drawing.Point(90, 12)
        Me.txServer.Name = "txServer"
        Me.txServer.Size = New System.Drawing.Size(190, 20)
        Me.txServer.TabIndex = 1
        '
        'txLogin
        '
        Me.txLogin.Location = New System.Drawing.Point(90, 38)
        Me.txLogin.Name = "txLogin"
        Me.txLogin.Size = New System.Drawing.Size(190, 20)
        Me.txLogin.TabIndex = 3
        '
        'txPassword
        '
        Me.txPassword.Location = New System.Drawing.Point(90, 64)
        Me.txPassword.Name = "txPassword"
        Me.txPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txPassword.Size = New System.Drawing.Size(190, 20)
        Me.txPassword.TabIndex = 5
        '
        'nuTimeout
        '
        Me.nuTimeout.Location = New System.Drawing.Point(90, 90)
        Me.nuTimeout.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nuTimeout.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuTimeout.Name = "nuTimeout"
        Me.nuTimeout.Size = New System.Drawing.Size(60, 20)
        Me.nuTimeout.TabIndex = 7
        Me.nuTimeout.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'ErrMsg
        '
        Me.ErrMsg.ForeColor = System.Drawing.Color.Red
        Me.ErrMsg.Location = New System.Drawing.Point(12, 116)
        Me.ErrMsg.Name = "ErrMsg"
        Me.ErrMsg.Size = New System.Drawing.Size(268, 26)
        Me.ErrMsg.TabIndex = 8
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(124, 145)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 9
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(205, 145)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 10
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'LoginFTP
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(292, 180)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txServer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txLogin)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txPassword)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nuTimeout)
        Me.Controls.Add(Me.ErrMsg)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginFTP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FTP-сервер"
        CType(Me.nuTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txServer As System.Windows.Forms.TextBox
    Friend WithEvents txLogin As System.Windows.Forms.TextBox
    Friend WithEvents txPassword As System.Windows.Forms.TextBox
    Friend WithEvents nuTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents ErrMsg As System.Windows.Forms.Label
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button

End Class
