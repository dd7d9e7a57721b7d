Imports System.Threading
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SpinDocument
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' nMapType picks the translation direction; a result of 0 means no translation exists.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function MapVirtualKey(ByVal uCode As Integer, ByVal nMapType As Integer) As Integer
    End Function

#Region "Variables"

    Private m_lastCheckMismatched As Boolean = False
    Private m_textChanging As Boolean = False
    Private m_mismatched As Boolean = False
    ''' <summary>
    ''' -1 lies outside any character index, so it marks that no position is recorded yet.
    ''' </summary>
    Private m_lastBracketStart As Integer = -1
    ''' <summary>
    ''' Uses the same -1 sentinel as m_lastBracketStart, so the two together mark whether a bracket
    ''' span has been recorded.
    ''' </summary>
    Private m_lastBracketEnd As Integer = -1
    Private m_addingcodedtext As Boolean = False
    ''' <summary>
    ''' Keys values are stored as Integer. These keys move the caret without changing text.
    ''' </summary>
    Private m_movementKeys() As Integer = {Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, _
                                Keys.End, Keys.Home}

    ''' <summary>
    ''' Chr(13) and Chr(10) are carriage return and line feed, listed separately so either one alone
    ''' matches.
    ''' </summary>
    Private m_seperators() As String = {".", "?", "!", ",", ":", ";", "(", ")", "<", ">", "/", "\", "{", "}", Chr(13), Chr(10)}


    ''' <summary>
    ''' Untyped Hashtable, so keys and values are Object and lookups use each key's Equals and
    ''' GetHashCode; Friend lets other classes in the assembly read and change it directly.
    ''' </summary>
    Friend m_spinGroups As New Hashtable

    ''' <summary>
    ''' Also an untyped, Friend Hashtable, so callers must cast its values on the way out.
    ''' </summary>
    Friend m_negativeVotes As New Hashtable

    ''' <summary>
    ''' Untyped ArrayList that starts empty; its entries must be cast when read back.
    ''' </summary>
    Private m_undoStack As New ArrayList
    ''' <summary>
    ''' Has no initializer, so it starts at 0, which equals the Count of the still-empty
    ''' m_undoStack.
    ''' </summary>
    Private m_undoIndex As Integer

    ''' <summary>
    ''' Set once, when the instance is constructed, in local time.
    ''' </summary>
    Private m_lastUndoSave As DateTime = DateTime.Now

    ''' <summary>
    ''' No thread is created here, so this stays Nothing until a thread object is assigned.
    ''' </summary>
    Private m_statsThread As Thread
    ''' <summary>
    ''' Stays Nothing until a MainForm is assigned to it.
    ''' </summary>
    Private m_parent As MainForm

    Private m_wordCount As Integer = 0
    Private m_uniqueness As Integer = 0

    Private m_currentDoNotClose As Boolean = False


    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string methods called on it do not fail
    ''' before a value is set; the same holds for the next two fields.
    ''' </summary>
    Private m_currentPhrase As String = ""
    Private m_currentWord As String = ""
    Private m_currentTermType As String = ""

    Private m_osd As OpenSpinDocument

    ''' <summary>
    ''' The default of Word applies until another SelectionTypeEnum value is assigned.
    ''' </summary>
    Private m_selectionType As SelectionTypeEnum = SelectionTypeEnum.Word

    Private m_hasChanges As Boolean = False
    Private m_ignoreChanges As Boolean = False

    ''' <summary>
    ''' Starts empty, so it holds no saved content until a value is stored.
    ''' </summary>
    Private m_lastSavedRTF As String = ""
    Private m_unprocessed As Boolean = False


#End Region

    ''' <summary>
    ''' Field initializers run before this body, so the key and separator arrays and the hashtables
    ''' exist before any control is built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' A False disposing means the call came from finalization, so managed components are
            ' left alone; components is Nothing only if InitializeComponent never ran.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposes the timer, context menu and image list, which were created with this
                ' container.
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base class dispose always happens, even if disposing the
            ' components throws.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpinDocument))
        Me.timerStats = New System.Windows.Forms.Timer(Me.components)
        Me.mnuRTF = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRTFSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTitleCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLowerCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpperCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRTFSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEasySpin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEasySpinSentence = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRTFSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboProtectedCategory = New System.Windows.Forms.ToolStripComboBox()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.icons = New System.Windows.Forms.ImageList(Me.components)
        Me.rtfWorking = New RenriMex.RichTextBoxScroll(Me.components)
        Me.artf = New RenriMex.RichTextBoxScroll(Me.components)
        Me.mnuRTFCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRTFPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRTFCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAsFavorite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRewriteSentences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProtectWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProtectPhrase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCreateHyperlink = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHyperlinkManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReplaceWithHyperlinks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRTF.SuspendLayout()
        Me.SuspendLayout()
        '
        'timerStats
        '
        Me.timerStats.Enabled = True
        '
        'mnuRTF
        '
        Me.mnuRTF.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRTFCopy, Me.mnuRTFPaste, Me.mnuRTFCut, Me.mnuRTFSep1, Me.mnuTitleCase, Me.mnuLowerCase, Me.mnuUpperCase, Me.mnuRTFSep2, Me.mnuSaveAsFavorite, Me.mnuEasySpin, Me.mnuEasySpinSentence, Me.mnuRewriteSentences, Me.mnuResort, Me.mnuRTFSep3, Me.cboProtectedCategory, Me.mnuProtectWord, Me.mnuProtectPhrase, Me.toolStripSeparator6, Me.mnuCreateHyperlink, Me.mnuHyperlinkManager, Me.mnuReplaceWithHyperlinks})
        Me.mnuRTF.Name = "mnuRTF"
        Me.mnuRTF.Size = New System.Drawing.Size(204, 407)
        '
        'mnuRTFSep1
        '
        Me.mnuRTFSep1.Name = "mnuRTFSep1"
        Me.mnuRTFSep1.Size = New System.Drawing.Size(200, 6)
        '
        'mnuTitleCase
        '
        Me.mnuTitleCase.Name = "mnuTitleCase"
        Me.mnuTitleCase.Size = New System.Drawing.Size(203, 22)
        Me.mnuTitleCase.Text = "&Title Case"
        '
        'mnuLowerCase
        '
        Me.mnuLowerCase.Name = "mnuLowerCase"
        Me.mnuLowerCase.Size = New System.Drawing.Size(203, 22)
        Me.mnuLowerCase.Text = "&Lower Case"
        '
        'mnuUpperCase
        '
        Me.mnuUpperCase.Name = "mnuUpperCase"
        Me.mnuUpperCase.Size = New System.Drawing.Size(203, 22)
        Me.mnuUpperCase.Text = "Upp&er Case"
        '
        'mnuRTFSep2
        '
        Me.mnuRTFSep2.Name = "mnuRTFSep2"
        Me.mnuRTFSep2.Size = New System.Drawing.Size(200, 6)
        '
        'mnuEasySpin
        '
        Me.mnuEasySpin.Name = "mnuEasySpin"
        Me.mnuEasySpin.Size = New System.Drawing.Size(203, 22)
        Me.mnuEasySpin.Text = "Easy &Spin"
        '
        'mnuEasySpinSentence
        '
        Me.mnuEasySpinSentence.Name = "mnuEasySpinSentence"
        Me.mnuEasySpinSentence.Size = New System.Drawing.Size(203, 22)
        Me.mnuEasySpinSentence.Text = "Easy Spin Se&ntence"
        '
        'mnuResort
        '
        Me.mnuResort.Name = "mnuResort"
        Me.mnuResort.Size = New System.Drawing.Size(203, 22)
        Me.mnuResort.Text = "Resort"
        Me.mnuResort.Visible = False
        '
        'mnuRTFSep3
        '
        Me.mnuRTFSep3.Name = "mnuRTFSep3"
        Me.mnuRTFSep3.Size = New System.Drawing.Size(200, 6)
        '
        'cboProtectedCategory
        '
        Me.cboProtectedCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProtectedCategory.Name = "cboProtectedCategory"
        Me.cboProtectedCategory.Size = New System.Drawing.Size(121, 23)
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(200, 6)
        '
        'icons
        '
        Me.icons.ImageStream = CType(resources.GetObject("icons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.icons.TransparentColor = System.Drawing.Color.Transparent
        Me.icons.Images.SetKeyName(0, "bullet-add.ico")
        Me.icons.Images.SetKeyName(1, "bullet-delete.ico")
        '
        'rtfWorking
        '
        Me.rtfWorking.ContextMenuDefault = Nothing
        Me.rtfWorking.Location = New System.Drawing.Point(2, 2)
        Me.rtfWorking.Name = "rtfWorking"
        Me.rtfWorking.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.rtfWorking.ShowCutCopyPasteContextMenu = False
        Me.rtfWorking.ShowCutCopyPasteContextMenuStrip = True
        Me.rtfWorking.Size = New System.Drawing.Size(100, 96)
        Me.rtfWorking.TabIndex = 1
        Me.rtfWorking.Text = ""
        Me.rtfWorking.UnderlineYOffset = 0
        Me.rtfWorking.UseAccurateBaselineOffsetMethod = False
        Me.rtfWorking.UseUndoCompatibleTextAccess = False
        Me.rtfWorking.Visible = False
        '
        'artf
        '
        Me.artf.AcceptsTab = True
        Me.artf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.artf.ContextMenuDefault = Nothing
        Me.artf.ContextMenuStrip = Me.mnuRTF
        Me.artf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.artf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artf.HideSelection = False
        Me.artf.Location = New System.Drawing.Point(0, 0)
        Me.artf.Name = "artf"
        Me.artf.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.artf.ShowCutCopyPasteContextMenu = False
        Me.artf.ShowCutCopyPasteContextMenuStrip = True
        Me.artf.Size = New System.Drawing.Size(481, 441)
        Me.artf.TabIndex = 0
        Me.artf.Text = ""
        Me.artf.UnderlineYOffset = 0
        Me.artf.UseAccurateBaselineOffsetMethod = False
        Me.artf.UseUndoCompatibleTextAccess = False
        '
        'mnuRTFCopy
        '
        Me.mnuRTFCopy.Image = CType(resources.GetObject("mnuRTFCopy.Image"), System.Drawing.Image)
        Me.mnuRTFCopy.Name = "mnuRTFCopy"
        Me.mnuRTFCopy.Size = New System.Drawing.Size(203, 22)
        Me.mnuRTFCopy.Text = "&Copy"
        '
        'mnuRTFPaste
        '
        Me.mnuRTFPaste.Image = CType(resources.GetObject("mnuRTFPaste.Image"), System.Drawing.Image)
        Me.mnuRTFPaste.Name = "mnuRTFPaste"
        Me.mnuRTFPaste.Size = New System.Drawing.Size(203, 22)
        Me.mnuRTFPaste.Text = "&Paste"
        '
        'mnuRTFCut
        '
        Me.mnuRTFCut.Image = CType(resources.GetObject("mnuRTFCut.Image"), System.Drawing.Image)
        Me.mnuRTFCut.Name = "mnuRTFCut"
        Me.mnuRTFCut.Size = New System.Drawing.Size(203, 22)
        Me.mnuRTFCut.Text = "C&ut"
        '
        'mnuSaveAsFavorite
        '
        Me.mnuSaveAsFavorite.Image = CType(resources.GetObject("mnuSaveAsFavorite.Image"), System.Drawing.Image)
        Me.mnuSaveAsFavorite.Name = "mnuSaveAsFavorite"
        Me.mnuSaveAsFavorite.Size = New System.Drawing.Size(203, 22)
        Me.mnuSaveAsFavorite.Text = "Save Spin(s) As Favorites"
        '
        'mnuRewriteSentences
        '
        Me.mnuRewriteSentences.Image = My.Resources.Resources.note_new
        Me.mnuRewriteSentences.Name = "mnuRewriteSentences"
        Me.mnuRewriteSentences.Size = New System.Drawing.Size(203, 22)
        Me.mnuRewriteSentences.Text = "R&ewrite Sentences"
        '
        'mnuProtectWord
        '
        Me.mnuProtectWord.Image = CType(resources.GetObject("mnuProtectWord.Image"), System.Drawing.Image)
        Me.mnuProtectWord.Name = "mnuProtectWord"
        Me.mnuProtectWord.Size = New System.Drawing.Size(203, 22)
        Me.mnuProtectWord.Text = "Protect Word"
        '
        'mnuProtectPhrase
        '
        Me.mnuProtectPhrase.Image = CType(resources.GetObject("mnuProtectPhrase.Image"), System.Drawing.Image)
        Me.mnuProtectPhrase.Name = "mnuProtectPhrase"
        Me.mnuProtectPhrase.Size = New System.Drawing.Size(203, 22)
        Me.mnuProtectPhrase.Text = "Protect Phrase"
        '
        'mnuCreateHyperlink
        '
        Me.mnuCreateHyperlink.Image = CType(resources.GetObject("mnuCreateHyperlink.Image"), System.Drawing.Image)
        Me.mnuCreateHyperlink.Name = "mnuCreateHyperlink"
        Me.mnuCreateHyperlink.Size = New System.Drawing.Size(203, 22)
        Me.mnuCreateHyperlink.Text = "Create &Hyperlink"
        '
        'mnuHyperlinkManager
        '
        Me.mnuHyperlinkManager.Image = CType(resources.GetObject("mnuHyperlinkManager.Image"), System.Drawing.Image)
        Me.mnuHyperlinkManager.Name = "mnuHyperlinkManager"
        Me.mnuHyperlinkManager.Size = New System.Drawing.Size(203, 22)
        Me.mnuHyperlinkManager.Text = "Hyperlink &Manager"
        '
        'mnuReplaceWithHyperlinks
        '
        Me.mnuReplaceWithHyperlinks.Image = CType(resources.GetObject("mnuReplaceWithHyperlinks.Image"), System.Drawing.Image)
        Me.mnuReplaceWithHyperlinks.Name = "mnuReplaceWithHyperlinks"
        Me.mnuReplaceWithHyperlinks.Size = New System.Drawing.Size(203, 22)
        Me.mnuReplaceWithHyperlinks.Text = "&Replace With Hyperlinks"
        '
        'SpinDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rtfWorking)
        Me.Controls.Add(Me.artf)
        Me.Name = "SpinDocument"
        Me.Size = New System.Drawing.Size(481, 441)
        Me.mnuRTF.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' HideSelection is False, so the selection stays highlighted while the context menu holds
    ''' focus. This is the visible editor, docked to fill and given mnuRTF.
    ''' </summary>
    Friend WithEvents artf As RichTextBoxScroll
    ''' <summary>
    ''' Created hidden at a small fixed size; it is not the editor the user sees.
    ''' </summary>
    Friend WithEvents rtfWorking As RichTextBoxScroll
    ''' <summary>
    ''' Enabled from construction with the default 100 ms interval; Windows Forms timers tick on the
    ''' UI thread.
    ''' </summary>
    Friend WithEvents timerStats As System.Windows.Forms.Timer
    ''' <summary>
    ''' Attached to artf as its ContextMenuStrip, and the order passed to AddRange sets the order
    ''' the items appear in.
    ''' </summary>
    Private WithEvents mnuRTF As System.Windows.Forms.ContextMenuStrip
    Private WithEvents mnuRTFCopy As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuRTFPaste As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuRTFCut As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuRTFSep1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuTitleCase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuLowerCase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuUpperCase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuRTFSep2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuEasySpin As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuEasySpinSentence As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Created hidden; it stays out of the menu until Visible is set.
    ''' </summary>
    Private WithEvents mnuResort As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuRTFSep3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuProtectWord As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuProtectPhrase As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuCreateHyperlink As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuReplaceWithHyperlinks As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Images come from the form's resource stream and are keyed "bullet-add.ico" at index 0 and
    ''' "bullet-delete.ico" at index 1.
    ''' </summary>
    Private WithEvents icons As System.Windows.Forms.ImageList
    Private WithEvents mnuHyperlinkManager As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DropDownList lets the user pick only a listed category, not type a new one.
    ''' </summary>
    Friend WithEvents cboProtectedCategory As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' Friend, unlike most menu items here, so other classes in the assembly can reach it.
    ''' </summary>
    Friend WithEvents mnuSaveAsFavorite As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its image comes from My.Resources, not from the resource file that supplies the other menu
    ''' icons.
    ''' </summary>
    Friend WithEvents mnuRewriteSentences As System.Windows.Forms.ToolStripMenuItem

End Class
