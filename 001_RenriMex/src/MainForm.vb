<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is declared WithEvents, Visual Basic treats it as a property. Any method
    ''' with a Handles clause naming it is attached when the field is assigned and detached when the
    ''' field is reassigned or set to Nothing.
    ''' </summary>
    Friend WithEvents toolCompareArticles As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A Syncfusion ToolStripEx is a ribbon group. Only items placed in its Items collection show
    ''' up in it, whatever order the fields are declared in.
    ''' </summary>
    Friend WithEvents toolStripGenerate As Syncfusion.Windows.Forms.Tools.ToolStripEx
    ''' <summary>
    ''' A ToolStripSplitButton raises ButtonClick for its main face, while each entry in its
    ''' drop-down raises its own Click, so the two paths need separate handling.
    ''' </summary>
    Friend WithEvents toolGenerateArticles As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents toolBulkSpin As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolGenerateAndCompare As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripPublish As Syncfusion.Windows.Forms.Tools.ToolStripEx
    ''' <summary>
    ''' This is a split button like toolGenerateArticles, so the main face and the drop-down entries
    ''' fire separate events here too.
    ''' </summary>
    Friend WithEvents toolPostToBlog As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents toolContentGenerator As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripExport As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents toolExportSpin As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSpinColors As Syncfusion.Windows.Forms.Tools.ToolStripEx
    ''' <summary>
    ''' A ToolStripPanelItem lays out its own Items together in one ribbon slot. Which text boxes it
    ''' holds is decided by what is added to it, not by the order of these declarations.
    ''' </summary>
    Friend WithEvents ToolStripPanelItem7 As Syncfusion.Windows.Forms.Tools.ToolStripPanelItem
    ''' <summary>
    ''' Text is whatever the user typed, so code that parses it must cope with input that does not
    ''' parse.
    ''' </summary>
    Friend WithEvents txtColor1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtColor2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtColor3 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripPanelItem6 As Syncfusion.Windows.Forms.Tools.ToolStripPanelItem
    Friend WithEvents txtColor4 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtColorWordReplace As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Setting Value outside the range from Minimum to Maximum throws ArgumentOutOfRangeException.
    ''' Clamp any computed progress before assigning it.
    ''' </summary>
    Friend WithEvents progress As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread. Its handler can touch these controls
    ''' directly, but any long work in it freezes the window until it returns. Ticks never run
    ''' concurrently with other UI events.
    ''' </summary>
    Friend WithEvents timerAutoSave As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ToolStripTabItem is one ribbon tab, and its Panel holds the ToolStripEx groups that show
    ''' while the tab is selected.
    ''' </summary>
    Friend WithEvents toolTabProject As Syncfusion.Windows.Forms.Tools.ToolStripTabItem
    Friend WithEvents toolStripProtectedTerms As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents toolProtectedTerms As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' SelectedItem is Nothing and SelectedIndex is -1 until the user or code picks an entry, so
    ''' readers must check for that before using the selection.
    ''' </summary>
    Friend WithEvents cboProtectedCategory As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' FileName is only meaningful after ShowDialog returns DialogResult.OK, which happens when the
    ''' user confirms a path.
    ''' </summary>
    Friend WithEvents saveProject As System.Windows.Forms.SaveFileDialog
    Friend WithEvents toolStripProject As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents toolProjectCreate As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Each ToolStripMenuItem raises its own Click, so every entry of the parent drop-down is
    ''' handled separately.
    ''' </summary>
    Friend WithEvents toolProjectAutoSelectSynonyms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolProjectIdentifySynonyms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolProjectAutoRewrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolProjectReplaceFavorites As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolProjectReplaceEveryonesFavorites As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolProjectRemoveOriginalWord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolProjectSpellCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolProjectAddFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolProjectAddFolder As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' FileNames holds more than one path only when Multiselect is True; otherwise it holds at most
    ''' the single chosen file.
    ''' </summary>
    Friend WithEvents openProjectFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents toolProjectNewFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolChangeLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolArticleDirectory As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripEx1 As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents toolLaunchSuperSpinner As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTabItem1 As Syncfusion.Windows.Forms.Tools.ToolStripTabItem
    Friend WithEvents ToolStripTabItem3 As Syncfusion.Windows.Forms.Tools.ToolStripTabItem
    Friend WithEvents ToolStripEx2 As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents toolSelectThesaurus As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPanelItem8 As Syncfusion.Windows.Forms.Tools.ToolStripPanelItem
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A ToolStripLabel cannot be edited by the user, so the text shown here changes only when code
    ''' sets it.
    ''' </summary>
    Friend WithEvents lblCurrentThesaurus As System.Windows.Forms.ToolStripLabel

#Region "Project Vars"
#End Region

End Class
