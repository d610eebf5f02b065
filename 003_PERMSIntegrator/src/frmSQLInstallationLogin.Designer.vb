<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSQLInstallationLogin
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
        Me.rbtnAdminIntegratedWindows = New System.Windows.Forms.RadioButton()
        Me.rbtnAdminSQLAuthentication = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAdminPwd = New System.Windows.Forms.TextBox()
        Me.txtAdminLogin = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SQLServerNameBox = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rbtnApplicationSQLAuthentication = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbtnApplicationIntegratedWindows = New System.Windows.Forms.RadioButton()
        Me.lblNetworkLogin = New System.Windows.Forms.Label()
        Me.txtPwdApplication = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtApplicationLogin = New System.Windows.Forms.TextBox()
        Me.cmdLogin = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2.SuspendLayout()
        Me.SQLServerNameBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbtnAdminIntegratedWindows
        '
        Me.rbtnAdminIntegratedWindows.AutoSize = True
        Me.rbtnAdminIntegratedWindows.Location = New System.Drawing.Point(213, 49)
        Me.rbtnAdminIntegratedWindows.Name = "rbtnAdminIntegratedWindows"
        Me.rbtnAdminIntegratedWindows.Size = New System.Drawing.Size(120, 17)
        Me.rbtnAdminIntegratedWindows.TabIndex = 7
        Me.rbtnAdminIntegratedWindows.Text = "&Integrated Windows"
        Me.rbtnAdminIntegratedWindows.UseVisualStyleBackColor = True
        '
        'rbtnAdminSQLAuthentication
        '
        Me.rbtnAdminSQLAuthentication.AutoSize = True
        Me.rbtnAdminSQLAuthentication.Checked = True
        Me.rbtnAdminSQLAuthentication.Location = New System.Drawing.Point(213, 30)
        Me.rbtnAdminSQLAuthentication.Name = "rbtnAdminSQLAuthentication"
        Me.rbtnAdminSQLAuthentication.Size = New System.Drawing.Size(151, 17)
        Me.rbtnAdminSQLAuthentication.TabIndex = 6
        Me.rbtnAdminSQLAuthentication.TabStop = True
        Me.rbtnAdminSQLAuthentication.Text = "&SQL Server Authentication"
        Me.rbtnAdminSQLAuthentication.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(93, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 13)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "Authentication Method:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(174, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Login:"
        '
        'txtAdminPwd
        '
        Me.txtAdminPwd.Location = New System.Drawing.Point(213, 96)
        Me.txtAdminPwd.Name = "txtAdminPwd"
        Me.txtAdminPwd.Size = New System.Drawing.Size(181, 20)
        Me.txtAdminPwd.TabIndex = 9
        Me.txtAdminPwd.UseSystemPasswordChar = True
        '
        'txtAdminLogin
        '
        Me.txtAdminLogin.Location = New System.Drawing.Point(213, 70)
        Me.txtAdminLogin.Name = "txtAdminLogin"
        Me.txtAdminLogin.Size = New System.Drawing.Size(181, 20)
        Me.txtAdminLogin.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnAdminIntegratedWindows)
        Me.GroupBox2.Controls.Add(Me.rbtnAdminSQLAuthentication)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtAdminPwd)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtAdminLogin)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(453, 142)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SQL Server ADMIN Login used to update the database"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(154, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "Password:"
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(213, 13)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(197, 20)
        Me.txtServer.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(93, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SQL Database Server"
        '
        'SQLServerNameBox
        '
        Me.SQLServerNameBox.Controls.Add(Me.txtServer)
        Me.SQLServerNameBox.Controls.Add(Me.Label1)
        Me.SQLServerNameBox.Location = New System.Drawing.Point(14, 6)
        Me.SQLServerNameBox.Name = "SQLServerNameBox"
        Me.SQLServerNameBox.Size = New System.Drawing.Size(453, 45)
        Me.SQLServerNameBox.TabIndex = 5
        Me.SQLServerNameBox.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(311, 372)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rbtnApplicationSQLAuthentication
        '
        Me.rbtnApplicationSQLAuthentication.AutoSize = True
        Me.rbtnApplicationSQLAuthentication.Checked = True
        Me.rbtnApplicationSQLAuthentication.Location = New System.Drawing.Point(213, 36)
        Me.rbtnApplicationSQLAuthentication.Name = "rbtnApplicationSQLAuthentication"
        Me.rbtnApplicationSQLAuthentication.Size = New System.Drawing.Size(151, 17)
        Me.rbtnApplicationSQLAuthentication.TabIndex = 4
        Me.rbtnApplicationSQLAuthentication.TabStop = True
        Me.rbtnApplicationSQLAuthentication.Text = "&SQL Server Authentication"
        Me.rbtnApplicationSQLAuthentication.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(93, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Authentication Method:"
        '
        'rbtnApplicationIntegratedWindows
        '
        Me.rbtnApplicationIntegratedWindows.AutoSize = True
        Me.rbtnApplicationIntegratedWindows.Location = New System.Drawing.Point(213, 54)
        Me.rbtnApplicationIntegratedWindows.Name = "rbtnApplicationIntegratedWindows"
        Me.rbtnApplicationIntegratedWindows.Size = New System.Drawing.Size(120, 17)
        Me.rbtnApplicationIntegratedWindows.TabIndex = 5
        Me.rbtnApplicationIntegratedWindows.Text = "&Integrated Windows"
        Me.rbtnApplicationIntegratedWindows.UseVisualStyleBackColor = True
        '
        'lblNetworkLogin
        '
        Me.lblNetworkLogin.AutoSize = True
        Me.lblNetworkLogin.Location = New System.Drawing.Point(174, 83)
        Me.lblNetworkLogin.Name = "lblNetworkLogin"
        Me.lblNetworkLogin.Size = New System.Drawing.Size(36, 13)
        Me.lblNetworkLogin.TabIndex = 43
        Me.lblNetworkLogin.Text = "Login:"
        '
        'txtPwdApplication
        '
        Me.txtPwdApplication.Location = New System.Drawing.Point(213, 106)
        Me.txtPwdApplication.Name = "txtPwdApplication"
        Me.txtPwdApplication.Size = New System.Drawing.Size(181, 20)
        Me.txtPwdApplication.TabIndex = 5
        Me.txtPwdApplication.UseSystemPasswordChar = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(154, 109)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(56, 13)
        Me.lblPassword.TabIndex = 41
        Me.lblPassword.Text = "Password:"
        '
        'txtApplicationLogin
        '
        Me.txtApplicationLogin.Location = New System.Drawing.Point(213, 80)
        Me.txtApplicationLogin.Name = "txtApplicationLogin"
        Me.txtApplicationLogin.Size = New System.Drawing.Size(181, 20)
        Me.txtApplicationLogin.TabIndex = 4
        '
        'cmdLogin
        '
        Me.cmdLogin.Location = New System.Drawing.Point(392, 372)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(75, 23)
        Me.cmdLogin.TabIndex = 9
        Me.cmdLogin.Text = "&Login"
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnApplicationSQLAuthentication)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.rbtnApplicationIntegratedWindows)
        Me.GroupBox1.Controls.Add(Me.lblNetworkLogin)
        Me.GroupBox1.Controls.Add(Me.txtPwdApplication)
        Me.GroupBox1.Controls.Add(Me.lblPassword)
        Me.GroupBox1.Controls.Add(Me.txtApplicationLogin)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 67)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(453, 142)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SQL Server Login for PERMSIntegrator application to use"
        '
        'frmSQLInstallationLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 401)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.SQLServerNameBox)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cmdLogin)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmSQLInstallationLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter SQL Credentials"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.SQLServerNameBox.ResumeLayout(False)
        Me.SQLServerNameBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbtnAdminIntegratedWindows As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAdminSQLAuthentication As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAdminPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtAdminLogin As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SQLServerNameBox As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rbtnApplicationSQLAuthentication As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rbtnApplicationIntegratedWindows As System.Windows.Forms.RadioButton
    Friend WithEvents lblNetworkLogin As System.Windows.Forms.Label
    Friend WithEvents txtPwdApplication As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtApplicationLogin As System.Windows.Forms.TextBox
    Friend WithEvents cmdLogin As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
