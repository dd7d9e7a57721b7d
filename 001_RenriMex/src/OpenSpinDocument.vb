''' <summary>
''' Groups what one open spin document keeps: its project tree node, tab, file name, title and
''' flags.
''' </summary>
Public Class OpenSpinDocument
  Friend guid As String
  Friend isNull As Boolean
  Friend projectNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
  Friend fileName As String
  Friend spinTab As SpinDocumentTab
  Friend tabPage As Syncfusion.Windows.Forms.Tools.TabPageAdv
  Friend blank As Boolean
  Friend renamed As Boolean
  Friend title As String

End Class
