<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlContent = New System.Windows.Forms.Panel
        Me.frLogin = New System.Windows.Forms.GroupBox
        Me.btnCancel1 = New System.Windows.Forms.Button
        Me.chkRememberPwd = New System.Windows.Forms.CheckBox
        Me.chkRememberUserID = New System.Windows.Forms.CheckBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnProceed = New System.Windows.Forms.Button
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.frChangePassword = New System.Windows.Forms.GroupBox
        Me.btnCancel2 = New System.Windows.Forms.Button
        Me.txtNewPassword2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNewPassword1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSubmitPwdChange = New System.Windows.Forms.Button
        Me.txtOldPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtHostName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnPurchaseOnline = New System.Windows.Forms.Button
        Me.btnCheckBalance = New System.Windows.Forms.Button
        Me.btnChangePassword = New System.Windows.Forms.Button
        Me.pnlLogo = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.frLogin.SuspendLayout()
        Me.frChangePassword.SuspendLayout()
        Me.pnlLogo.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlContent)
        Me.pnlMain.Controls.Add(Me.pnlLogo)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(462, 301)
        Me.pnlMain.TabIndex = 1
        '
        'pnlContent
        '
        Me.pnlContent.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContent.Controls.Add(Me.frLogin)
        Me.pnlContent.Controls.Add(Me.frChangePassword)
        Me.pnlContent.Controls.Add(Me.txtHostName)
        Me.pnlContent.Controls.Add(Me.Label6)
        Me.pnlContent.Controls.Add(Me.btnPurchaseOnline)
        Me.pnlContent.Controls.Add(Me.btnCheckBalance)
        Me.pnlContent.Controls.Add(Me.btnChangePassword)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlContent.Location = New System.Drawing.Point(0, 69)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.pnlContent.Size = New System.Drawing.Size(462, 232)
        Me.pnlContent.TabIndex = 9
        '
        'frLogin
        '
        Me.frLogin.Controls.Add(Me.btnCancel1)
        Me.frLogin.Controls.Add(Me.chkRememberPwd)
        Me.frLogin.Controls.Add(Me.chkRememberUserID)
        Me.frLogin.Controls.Add(Me.txtPassword)
        Me.frLogin.Controls.Add(Me.Label1)
        Me.frLogin.Controls.Add(Me.btnProceed)
        Me.frLogin.Controls.Add(Me.txtUserID)
        Me.frLogin.Controls.Add(Me.Label2)
        Me.frLogin.Location = New System.Drawing.Point(27, 33)
        Me.frLogin.Name = "frLogin"
        Me.frLogin.Size = New System.Drawing.Size(408, 136)
        Me.frLogin.TabIndex = 0
        Me.frLogin.TabStop = False
        '
        'btnCancel1
        '
        Me.btnCancel1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel1.Image = Global.DravoVo.My.Resources.Resources._Exit
        Me.btnCancel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel1.Location = New System.Drawing.Point(215, 87)
        Me.btnCancel1.Name = "btnCancel1"
        Me.btnCancel1.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel1.TabIndex = 5
        Me.btnCancel1.Text = "&Close"
        Me.btnCancel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancel1, "Close")
        Me.btnCancel1.UseVisualStyleBackColor = True
        '
        'chkRememberPwd
        '
        Me.chkRememberPwd.AutoSize = True
        Me.chkRememberPwd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkRememberPwd.Location = New System.Drawing.Point(294, 53)
        Me.chkRememberPwd.Name = "chkRememberPwd"
        Me.chkRememberPwd.Size = New System.Drawing.Size(75, 17)
        Me.chkRememberPwd.TabIndex = 7
        Me.chkRememberPwd.Text = "R&emember"
        Me.ToolTip1.SetToolTip(Me.chkRememberPwd, "Remember Password")
        Me.chkRememberPwd.UseVisualStyleBackColor = True
        '
        'chkRememberUserID
        '
        Me.chkRememberUserID.AutoSize = True
        Me.chkRememberUserID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkRememberUserID.Location = New System.Drawing.Point(294, 21)
        Me.chkRememberUserID.Name = "chkRememberUserID"
        Me.chkRememberUserID.Size = New System.Drawing.Size(75, 17)
        Me.chkRememberUserID.TabIndex = 6
        Me.chkRememberUserID.Text = "&Remember"
        Me.ToolTip1.SetToolTip(Me.chkRememberUserID, "Remember User ID")
        Me.chkRememberUserID.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(106, 55)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(182, 13)
        Me.txtPassword.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPassword, "Password")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "&Password"
        Me.ToolTip1.SetToolTip(Me.Label1, "Password")
        '
        'btnProceed
        '
        Me.btnProceed.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProceed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProceed.Image = Global.DravoVo.My.Resources.Resources.Profile
        Me.btnProceed.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProceed.Location = New System.Drawing.Point(119, 87)
        Me.btnProceed.Name = "btnProceed"
        Me.btnProceed.Size = New System.Drawing.Size(90, 29)
        Me.btnProceed.TabIndex = 4
        Me.btnProceed.Text = "Procee&d"
        Me.btnProceed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnProceed, "Ok")
        Me.btnProceed.UseVisualStyleBackColor = True
        '
        'txtUserID
        '
        Me.txtUserID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(106, 23)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(182, 13)
        Me.txtUserID.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtUserID, "User ID")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&User ID"
        Me.ToolTip1.SetToolTip(Me.Label2, "User ID")
        '
        'frChangePassword
        '
        Me.frChangePassword.Controls.Add(Me.btnCancel2)
        Me.frChangePassword.Controls.Add(Me.txtNewPassword2)
        Me.frChangePassword.Controls.Add(Me.Label5)
        Me.frChangePassword.Controls.Add(Me.txtNewPassword1)
        Me.frChangePassword.Controls.Add(Me.Label3)
        Me.frChangePassword.Controls.Add(Me.btnSubmitPwdChange)
        Me.frChangePassword.Controls.Add(Me.txtOldPassword)
        Me.frChangePassword.Controls.Add(Me.Label4)
        Me.frChangePassword.Location = New System.Drawing.Point(27, 28)
        Me.frChangePassword.Name = "frChangePassword"
        Me.frChangePassword.Size = New System.Drawing.Size(408, 136)
        Me.frChangePassword.TabIndex = 31
        Me.frChangePassword.TabStop = False
        Me.frChangePassword.Visible = False
        '
        'btnCancel2
        '
        Me.btnCancel2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel2.Image = Global.DravoVo.My.Resources.Resources.Delete
        Me.btnCancel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel2.Location = New System.Drawing.Point(211, 97)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.Size = New System.Drawing.Size(81, 29)
        Me.btnCancel2.TabIndex = 15
        Me.btnCancel2.Text = "&Cancel"
        Me.btnCancel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancel2, "Cancel Password Change")
        Me.btnCancel2.UseVisualStyleBackColor = True
        '
        'txtNewPassword2
        '
        Me.txtNewPassword2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNewPassword2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword2.Location = New System.Drawing.Point(154, 70)
        Me.txtNewPassword2.Name = "txtNewPassword2"
        Me.txtNewPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword2.Size = New System.Drawing.Size(182, 13)
        Me.txtNewPassword2.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtNewPassword2, "Retype New Password")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Con&firm New Password"
        Me.ToolTip1.SetToolTip(Me.Label5, "Retype New Password")
        '
        'txtNewPassword1
        '
        Me.txtNewPassword1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNewPassword1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword1.Location = New System.Drawing.Point(154, 45)
        Me.txtNewPassword1.Name = "txtNewPassword1"
        Me.txtNewPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword1.Size = New System.Drawing.Size(182, 13)
        Me.txtNewPassword1.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtNewPassword1, "New Password")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(67, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "&New Password"
        Me.ToolTip1.SetToolTip(Me.Label3, "New Password")
        '
        'btnSubmitPwdChange
        '
        Me.btnSubmitPwdChange.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmitPwdChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubmitPwdChange.Image = Global.DravoVo.My.Resources.Resources._Next
        Me.btnSubmitPwdChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSubmitPwdChange.Location = New System.Drawing.Point(116, 97)
        Me.btnSubmitPwdChange.Name = "btnSubmitPwdChange"
        Me.btnSubmitPwdChange.Size = New System.Drawing.Size(81, 29)
        Me.btnSubmitPwdChange.TabIndex = 14
        Me.btnSubmitPwdChange.Text = "&Submit"
        Me.btnSubmitPwdChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSubmitPwdChange, "Submit Password Change Request")
        Me.btnSubmitPwdChange.UseVisualStyleBackColor = True
        '
        'txtOldPassword
        '
        Me.txtOldPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOldPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldPassword.Location = New System.Drawing.Point(154, 20)
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(182, 13)
        Me.txtOldPassword.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtOldPassword, "Existing Password")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(73, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "&Old Password"
        Me.ToolTip1.SetToolTip(Me.Label4, "Existing Password")
        '
        'txtHostName
        '
        Me.txtHostName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHostName.Location = New System.Drawing.Point(134, 15)
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(261, 13)
        Me.txtHostName.TabIndex = 33
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(71, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Host &Name"
        '
        'btnPurchaseOnline
        '
        Me.btnPurchaseOnline.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPurchaseOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPurchaseOnline.Image = Global.DravoVo.My.Resources.Resources.wi0111_24
        Me.btnPurchaseOnline.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPurchaseOnline.Location = New System.Drawing.Point(307, 188)
        Me.btnPurchaseOnline.Name = "btnPurchaseOnline"
        Me.btnPurchaseOnline.Size = New System.Drawing.Size(141, 29)
        Me.btnPurchaseOnline.TabIndex = 18
        Me.btnPurchaseOnline.Text = "P&urchase Online"
        Me.btnPurchaseOnline.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnPurchaseOnline, "Go to Purchase Online Page")
        Me.btnPurchaseOnline.UseVisualStyleBackColor = True
        '
        'btnCheckBalance
        '
        Me.btnCheckBalance.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCheckBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckBalance.Image = Global.DravoVo.My.Resources.Resources.Pie_Chart
        Me.btnCheckBalance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckBalance.Location = New System.Drawing.Point(15, 188)
        Me.btnCheckBalance.Name = "btnCheckBalance"
        Me.btnCheckBalance.Size = New System.Drawing.Size(141, 29)
        Me.btnCheckBalance.TabIndex = 16
        Me.btnCheckBalance.Text = "Check &Balance"
        Me.btnCheckBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCheckBalance, "Check Account SMS Balance")
        Me.btnCheckBalance.UseVisualStyleBackColor = True
        '
        'btnChangePassword
        '
        Me.btnChangePassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangePassword.Image = Global.DravoVo.My.Resources.Resources.Host3
        Me.btnChangePassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChangePassword.Location = New System.Drawing.Point(161, 188)
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.Size = New System.Drawing.Size(141, 29)
        Me.btnChangePassword.TabIndex = 17
        Me.btnChangePassword.Text = "C&hange Password"
        Me.btnChangePassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnChangePassword, "Change Account Password")
        Me.btnChangePassword.UseVisualStyleBackColor = True
        '
        'pnlLogo
        '
        Me.pnlLogo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlLogo.BackgroundImage = Global.DravoVo.My.Resources.Resources.bg
        Me.pnlLogo.Controls.Add(Me.picLogo)
        Me.pnlLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLogo.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogo.Name = "pnlLogo"
        Me.pnlLogo.Size = New System.Drawing.Size(462, 69)
        Me.pnlLogo.TabIndex = 7
        '
        'picLogo
        '
        Me.picLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Image = Global.DravoVo.My.Resources.Resources.BS_Logo_Black
        Me.picLogo.Location = New System.Drawing.Point(81, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(300, 62)
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picLogo, "Open Home Page")
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnProceed
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(462, 301)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLogin"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlContent.ResumeLayout(False)
        Me.pnlContent.PerformLayout()
        Me.frLogin.ResumeLayout(False)
        Me.frLogin.PerformLayout()
        Me.frChangePassword.ResumeLayout(False)
        Me.frChangePassword.PerformLayout()
        Me.pnlLogo.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents frLogin As System.Windows.Forms.GroupBox
    Friend WithEvents btnCheckBalance As System.Windows.Forms.Button
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
    Friend WithEvents pnlLogo As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnPurchaseOnline As System.Windows.Forms.Button
    Friend WithEvents chkRememberPwd As System.Windows.Forms.CheckBox
    Friend WithEvents chkRememberUserID As System.Windows.Forms.CheckBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnProceed As System.Windows.Forms.Button
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel1 As System.Windows.Forms.Button
    Friend WithEvents frChangePassword As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button
    Friend WithEvents txtNewPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSubmitPwdChange As System.Windows.Forms.Button
    Friend WithEvents txtOldPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHostName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
