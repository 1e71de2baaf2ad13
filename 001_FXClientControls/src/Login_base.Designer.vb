Partial Public Class Login_base
	Inherits System.Windows.Forms.Form

	Private components As System.ComponentModel.IContainer

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents txtStatus As System.Windows.Forms.Label
	Protected WithEvents btnLogin As System.Windows.Forms.Button
	Protected WithEvents btnCancel As System.Windows.Forms.Button
	Protected WithEvents txtUsername As System.Windows.Forms.TextBox
	Protected WithEvents txtPassword As System.Windows.Forms.TextBox
	Protected WithEvents Label1 As System.Windows.Forms.Label
	Protected WithEvents Label2 As System.Windows.Forms.Label
	Protected WithEvents chkRememberLogin As System.Windows.Forms.CheckBox
	Protected WithEvents Label4 As System.Windows.Forms.Label
	Protected WithEvents Label5 As System.Windows.Forms.Label
	Protected WithEvents chkRememberPassword As System.Windows.Forms.CheckBox
	Protected WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Login_base))
		Me.btnLogin = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.txtUsername = New System.Windows.Forms.TextBox
		Me.txtPassword = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.chkRememberLogin = New System.Windows.Forms.CheckBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.chkRememberPassword = New System.Windows.Forms.CheckBox
		Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
		Me.txtStatus = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'btnLogin
		'
		Me.btnLogin.BackColor = System.Drawing.Color.Transparent
		Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnLogin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnLogin.ForeColor = System.Drawing.Color.Black
		Me.btnLogin.Location = New System.Drawing.Point(347, 70)
		Me.btnLogin.Name = "btnLogin"
		Me.btnLogin.TabIndex = 0
		Me.btnLogin.Text = "Login"
		'
		'btnCancel
		'
		Me.btnCancel.BackColor = System.Drawing.Color.Transparent
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCancel.ForeColor = System.Drawing.Color.Black
		Me.btnCancel.Location = New System.Drawing.Point(226, 70)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.TabIndex = 99
		Me.btnCancel.Text = "Cancel"
		'
		'txtUsername
		'
		Me.txtUsername.BackColor = System.Drawing.Color.White
		Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtUsername.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUsername.ForeColor = System.Drawing.Color.Black
		Me.txtUsername.Location = New System.Drawing.Point(328, 16)
		Me.txtUsername.MaxLength = 20
		Me.txtUsername.Name = "txtUsername"
		Me.txtUsername.Size = New System.Drawing.Size(116, 20)
		Me.txtUsername.TabIndex = 1
		Me.txtUsername.Text = ""
		'
		'txtPassword
		'
		Me.txtPassword.BackColor = System.Drawing.Color.White
		Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPassword.ForeColor = System.Drawing.Color.Black
		Me.txtPassword.Location = New System.Drawing.Point(328, 41)
		Me.txtPassword.MaxLength = 20
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword.Size = New System.Drawing.Size(116, 20)
		Me.txtPassword.TabIndex = 2
		Me.txtPassword.Text = ""
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(225, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(96, 20)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "account"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(225, 41)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(96, 20)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "password"
		'
		'chkRememberLogin
		'
		Me.chkRememberLogin.BackColor = System.Drawing.Color.Transparent
		Me.chkRememberLogin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRememberLogin.Location = New System.Drawing.Point(226, 105)
		Me.chkRememberLogin.Name = "chkRememberLogin"
		Me.chkRememberLogin.Size = New System.Drawing.Size(216, 24)
		Me.chkRememberLogin.TabIndex = 100
		Me.chkRememberLogin.Text = "remember account on this computer"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(10, 265)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(432, 14)
		Me.Label4.TabIndex = 102
		Me.Label4.Text = "Copyright © Contoso Trading 2006"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(10, 284)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(432, 14)
		Me.Label5.TabIndex = 103
		Me.Label5.Text = "All Rights Reserved"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'chkRememberPassword
		'
		Me.chkRememberPassword.BackColor = System.Drawing.Color.Transparent
		Me.chkRememberPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRememberPassword.Location = New System.Drawing.Point(226, 127)
		Me.chkRememberPassword.Name = "chkRememberPassword"
		Me.chkRememberPassword.Size = New System.Drawing.Size(221, 24)
		Me.chkRememberPassword.TabIndex = 104
		Me.chkRememberPassword.Text = "remember password on this computer"
		'
		'LinkLabel1
		'
		Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
		Me.LinkLabel1.Location = New System.Drawing.Point(15, 244)
		Me.LinkLabel1.Name = "LinkLabel1"
		Me.LinkLabel1.Size = New System.Drawing.Size(429, 16)
		Me.LinkLabel1.TabIndex = 105
		Me.LinkLabel1.TabStop = True
		Me.LinkLabel1.Text = "www.contoso-fx.example"
		Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'txtStatus
		'
		Me.txtStatus.BackColor = System.Drawing.Color.Transparent
		Me.txtStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtStatus.Location = New System.Drawing.Point(1, 167)
		Me.txtStatus.Name = "txtStatus"
		Me.txtStatus.Size = New System.Drawing.Size(444, 70)
		Me.txtStatus.TabIndex = 106
		'
		'Login
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.White
		Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
		Me.ClientSize = New System.Drawing.Size(452, 300)
		Me.Controls.Add(Me.txtStatus)
		Me.Controls.Add(Me.LinkLabel1)
		Me.Controls.Add(Me.chkRememberPassword)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.chkRememberLogin)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtPassword)
		Me.Controls.Add(Me.txtUsername)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnLogin)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Login"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Contoso FX Login"
		Me.TopMost = True
		Me.ResumeLayout(False)

	End Sub

End Class
