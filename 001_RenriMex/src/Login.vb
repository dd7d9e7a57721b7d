Public Partial Class Login

    Public Sub New()
       
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' End stops the whole application at once instead of just closing this form, so nothing that
    ''' would run after login gets the chance to start.
    ''' </summary>
    Sub BtnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        End
    End Sub

    ''' <summary>
    ''' Sends the trimmed email and password as GET query parameters, each escaped with
    ''' Uri.EscapeDataString, and then branches on the reply text. "-1" and "-2" are failure codes,
    ''' and any other reply counts as success and is kept in g_uniq.
    ''' </summary>
    Sub BtnLoginClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        ' --------------------------------------------------------------------------------------------------
        ' Attempt Login
        ' --------------------------------------------------------------------------------------------------
        Dim str As String = EasyHttp.Send("http://account-portal.example/?action=app_login&email=" & Uri.EscapeDataString(txtEmail.Text.Trim) & "&password=" & Uri.EscapeDataString(txtPassword.Text.Trim), "", EasyHttp.HTTPMethod.HTTP_GET, "")

        ' On "-1" the form stays open with its fields still enabled, so the user can correct them
        ' and try again.
        If str = "-1" Then
            ' This means the username and password were incorrect
            MessageBox.Show("Invalid username or password.", "Login Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        ElseIf str = "-2" Then
            ' This means the username and password are OK, but the account is not attached to an active subscription (subscription has expired)
            Dim ans As DialogResult = MessageBox.Show("You account is no longer active.  This will happen if you canceled your PayPal subscription or received a refund on your purchase.  Would you like to resubscribe to the service?", "Inactive Account", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)

            ' Only Yes opens the resubscription page. No and Cancel both leave the form open
            ' without changing anything.
            If ans = Windows.Forms.DialogResult.Yes Then
                Process.Start("http://account-portal.example/?action=reactive")
            End If

        Else
            ' Everything OK!

            ' Save Login Info if they requested it
            g_uniq = str

            ' Both branches write all three keys, so unchecking the box sets SaveInfo to "0" and
            ' blanks any username and password saved earlier.
            If chkSave.Checked = True Then
                SaveSetting(appname:="RenriMex", section:="Settings", key:="SaveInfo", setting:="1")
                SaveSetting(appname:="RenriMex", section:="Settings", key:="Username", setting:=txtEmail.Text.Trim())
                SaveSetting(appname:="RenriMex", section:="Settings", key:="Password", setting:=txtPassword.Text.Trim())
            Else
                SaveSetting(appname:="RenriMex", section:="Settings", key:="SaveInfo", setting:="0")
                SaveSetting(appname:="RenriMex", section:="Settings", key:="Username", setting:="")
                SaveSetting(appname:="RenriMex", section:="Settings", key:="Password", setting:="")
            End If

            ' The controls are disabled before the settings load, so another click cannot start a
            ' second login while this one finishes.
            txtEmail.Enabled = False
            txtPassword.Enabled = False
            btnLogin.Enabled = False
            btnExit.Enabled = False

            LoadGlobalSettings(status)

            Me.Close()

        End If
    End Sub

    Sub LoginLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If SaveInfo was never stored, GetSetting falls back to the email box's current text.
        ' That text is normally not "1", so the else branch runs.
        If GetSetting(appname:="RenriMex", section:="Settings", key:="SaveInfo", default:=txtEmail.Text) = "1" Then
            chkSave.Checked = True

            txtEmail.Text = GetSetting(appname:="RenriMex", section:="Settings", key:="Username", default:=txtEmail.Text)
            txtPassword.Text = GetSetting(appname:="RenriMex", section:="Settings", key:="Password", default:=txtPassword.Text)
        Else
            chkSave.Checked = False
            ' When saving is off, any stored username and password are wiped on every load as well
            ' as on login.
            SaveSetting(appname:="RenriMex", section:="Settings", key:="Username", setting:="")
            SaveSetting(appname:="RenriMex", section:="Settings", key:="Password", setting:="")
        End If
    End Sub

    
    ''' <summary>
    ''' Process.Start hands the address to the system, which opens the password page outside this
    ''' application.
    ''' </summary>
    Sub LinkPasswordLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkPassword.LinkClicked
        Process.Start("http://account-portal.example/password.php")
    End Sub
End Class
