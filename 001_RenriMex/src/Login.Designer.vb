Partial Class Login
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm
    
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.label1 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.btnLogin = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.chkSave = New System.Windows.Forms.CheckBox
        Me.linkPassword = New System.Windows.Forms.LinkLabel
        Me.statusStrip = New Syncfusion.Windows.Forms.Tools.StatusStripEx
        Me.status = New System.Windows.Forms.ToolStripStatusLabel
        Me.statusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(8, 16)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(46, 23)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Email:"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(7, 39)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(69, 23)
        Me.label2.TabIndex = 1
        Me.label2.Text = "Password:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(72, 13)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(205, 20)
        Me.txtEmail.TabIndex = 0
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(72, 36)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(205, 20)
        Me.txtPassword.TabIndex = 1
        '
        'btnLogin
        '
        Me.btnLogin.Location = New System.Drawing.Point(120, 87)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(75, 23)
        Me.btnLogin.TabIndex = 3
        Me.btnLogin.Text = "Login"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(202, 87)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'chkSave
        '
        Me.chkSave.Location = New System.Drawing.Point(72, 62)
        Me.chkSave.Name = "chkSave"
        Me.chkSave.Size = New System.Drawing.Size(187, 24)
        Me.chkSave.TabIndex = 2
        Me.chkSave.Text = "Save my login information."
        Me.chkSave.UseVisualStyleBackColor = True
        '
        'linkPassword
        '
        Me.linkPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkPassword.Location = New System.Drawing.Point(43, 122)
        Me.linkPassword.Name = "linkPassword"
        Me.linkPassword.Size = New System.Drawing.Size(216, 23)
        Me.linkPassword.TabIndex = 5
        Me.linkPassword.TabStop = True
        Me.linkPassword.Text = "Forgot your password? Click here!"
        Me.linkPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statusStrip
        '
        Me.statusStrip.Dock = Syncfusion.Windows.Forms.Tools.DockStyleEx.Bottom
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.statusStrip.Location = New System.Drawing.Point(0, 156)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(289, 22)
        Me.statusStrip.TabIndex = 6
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 0)
        '
        'Login
        '
        Me.Appearance = Syncfusion.Windows.Forms.Tools.RibbonForm.AppearanceType.Office2007
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Borders = New System.Windows.Forms.Padding(6)
        Me.ClientSize = New System.Drawing.Size(289, 178)
        Me.ControlBox = False
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.linkPassword)
        Me.Controls.Add(Me.chkSave)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RenriMex - Login"
        Me.statusStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents linkPassword As System.Windows.Forms.LinkLabel
    Private WithEvents chkSave As System.Windows.Forms.CheckBox
    Private WithEvents btnExit As System.Windows.Forms.Button
    Private WithEvents btnLogin As System.Windows.Forms.Button
    Private WithEvents txtPassword As System.Windows.Forms.TextBox
    Private WithEvents txtEmail As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents statusStrip As Syncfusion.Windows.Forms.Tools.StatusStripEx
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
End Class
