' Form that shows one fixed run of text inside the synonym panel.
Partial Public Class EasySpinLabel

  Public Sub New()
    InitializeComponent()
  End Sub
End Class
