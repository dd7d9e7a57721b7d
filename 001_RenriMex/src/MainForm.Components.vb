Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms

Partial Public Class MainForm
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    ''' <summary>
    ''' Declared WithEvents, so any method with a Handles clause on one of these fields attaches
    ''' when the field is assigned and detaches when it is replaced or set to Nothing; until then
    ''' each field is Nothing.
    ''' </summary>
    Private WithEvents colors As System.Windows.Forms.ColorDialog
    Private WithEvents openFolder As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents imageProject As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Syncfusion docking manager; its events reach handlers only through this field, so assigning
    ''' a new instance moves the Handles-bound handlers to that instance.
    ''' </summary>
    Private WithEvents MainFormDockingManager As Syncfusion.Windows.Forms.Tools.DockingManager
    Private WithEvents mnuProjectRename As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separator item; it only divides neighbouring menu items visually and carries no command.
    ''' </summary>
    Private WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuProjectAddArticle As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuProjectImportFiles As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuProjectImportFolder As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuProjectAutoSelectSynonyms As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuProjectReplaceMyFavorites As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuProjectReplaceEveryonesFavorites As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuProjectRemoveArticle As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Context menu strip, shown on demand through Show or an associated control rather than as a
    ''' fixed menu bar.
    ''' </summary>
    Private WithEvents mnuProject As System.Windows.Forms.ContextMenuStrip
    Private WithEvents mnuProjectAutoRewrite As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuProjectNewFolder As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A second context menu strip, separate from the one above, so its items and Handles-bound
    ''' handlers are separate from that menu's.
    ''' </summary>
    Private WithEvents mnuSynonyms As System.Windows.Forms.ContextMenuStrip
    Private WithEvents mnuSynonymsRemove As System.Windows.Forms.ToolStripMenuItem
End Class
