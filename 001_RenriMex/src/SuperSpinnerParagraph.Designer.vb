<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SuperSpinnerParagraph
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuperSpinnerParagraph))
        Me.lblLine = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnIDSyns = New System.Windows.Forms.Button()
        Me.spinDoc = New SpinDocument()
        Me.btnAbandonSpins = New System.Windows.Forms.Button()
        Me.lblSpunSentences = New System.Windows.Forms.Label()
        Me.btnSpinSentences = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSpinHotKey = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.rapidSpellAsYouType = New Keyoti.RapidSpell.RapidSpellAsYouType(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLine.Location = New System.Drawing.Point(3, 195)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(588, 5)
        Me.lblLine.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnIDSyns)
        Me.Panel1.Controls.Add(Me.spinDoc)
        Me.Panel1.Controls.Add(Me.btnAbandonSpins)
        Me.Panel1.Controls.Add(Me.lblSpunSentences)
        Me.Panel1.Controls.Add(Me.btnSpinSentences)
        Me.Panel1.Controls.Add(Me.lblLine)
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.btnSpinHotKey)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(599, 200)
        Me.Panel1.TabIndex = 4
        '
        'btnIDSyns
        '
        Me.btnIDSyns.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIDSyns.Image = CType(resources.GetObject("btnIDSyns.Image"), System.Drawing.Image)
        Me.btnIDSyns.Location = New System.Drawing.Point(515, 3)
        Me.btnIDSyns.Name = "btnIDSyns"
        Me.btnIDSyns.Size = New System.Drawing.Size(36, 23)
        Me.btnIDSyns.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.btnIDSyns, "Identify Synonyms")
        Me.btnIDSyns.UseVisualStyleBackColor = True
        '
        'spinDoc
        '
        Me.spinDoc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spinDoc.HasChanges = False
        Me.spinDoc.IgnoreChanges = False
        Me.spinDoc.Location = New System.Drawing.Point(6, 29)
        Me.spinDoc.Name = "spinDoc"
        Me.spinDoc.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.spinDoc.SelectionType = SpinDocument.SelectionTypeEnum.Word
        Me.spinDoc.Size = New System.Drawing.Size(585, 162)
        Me.spinDoc.TabIndex = 8
        '
        'btnAbandonSpins
        '
        Me.btnAbandonSpins.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbandonSpins.Image = CType(resources.GetObject("btnAbandonSpins.Image"), System.Drawing.Image)
        Me.btnAbandonSpins.Location = New System.Drawing.Point(473, 3)
        Me.btnAbandonSpins.Name = "btnAbandonSpins"
        Me.btnAbandonSpins.Size = New System.Drawing.Size(36, 23)
        Me.btnAbandonSpins.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.btnAbandonSpins, "Abandon Spun Sentences (Modify Paragraph Text)")
        Me.btnAbandonSpins.UseVisualStyleBackColor = True
        '
        'lblSpunSentences
        '
        Me.lblSpunSentences.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpunSentences.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSpunSentences.Location = New System.Drawing.Point(250, 8)
        Me.lblSpunSentences.Name = "lblSpunSentences"
        Me.lblSpunSentences.Size = New System.Drawing.Size(175, 18)
        Me.lblSpunSentences.TabIndex = 5
        Me.lblSpunSentences.Text = "Sentences Are Spun (0 rewrites)"
        Me.lblSpunSentences.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblSpunSentences.Visible = False
        '
        'btnSpinSentences
        '
        Me.btnSpinSentences.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSpinSentences.Image = CType(resources.GetObject("btnSpinSentences.Image"), System.Drawing.Image)
        Me.btnSpinSentences.Location = New System.Drawing.Point(431, 3)
        Me.btnSpinSentences.Name = "btnSpinSentences"
        Me.btnSpinSentences.Size = New System.Drawing.Size(36, 23)
        Me.btnSpinSentences.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnSpinSentences, "Spin Paragraph Sentences")
        Me.btnSpinSentences.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(555, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(36, 23)
        Me.btnDelete.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnDelete, "Delete This Paragraph")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSpinHotKey
        '
        Me.btnSpinHotKey.Location = New System.Drawing.Point(6, 30)
        Me.btnSpinHotKey.Name = "btnSpinHotKey"
        Me.btnSpinHotKey.Size = New System.Drawing.Size(33, 23)
        Me.btnSpinHotKey.TabIndex = 7
        Me.btnSpinHotKey.Text = "&S"
        Me.btnSpinHotKey.UseVisualStyleBackColor = True
        '
        'rapidSpellAsYouType
        '
        Me.rapidSpellAsYouType.AddMenuText = "Add"
        Me.rapidSpellAsYouType.AllowAnyCase = False
        Me.rapidSpellAsYouType.AllowMixedCase = False
        Me.rapidSpellAsYouType.AutoCorrectEnabled = True
        Me.rapidSpellAsYouType.CheckAsYouType = True
        Me.rapidSpellAsYouType.CheckCompoundWords = False
        Me.rapidSpellAsYouType.CheckDisabledTextBoxes = False
        Me.rapidSpellAsYouType.CheckReadOnlyTextBoxes = False
        Me.rapidSpellAsYouType.ConsiderationRange = 500
        Me.rapidSpellAsYouType.ContextMenuStripEnabled = True
        Me.rapidSpellAsYouType.DictFilePath = Nothing
        Me.rapidSpellAsYouType.FindCapitalizedSuggestions = False
        Me.rapidSpellAsYouType.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.rapidSpellAsYouType.IgnoreAllMenuText = "Ignore All"
        Me.rapidSpellAsYouType.IgnoreCapitalizedWords = False
        Me.rapidSpellAsYouType.IgnoreIncorrectSentenceCapitalization = False
        Me.rapidSpellAsYouType.IgnoreInEnglishLowerCaseI = False
        Me.rapidSpellAsYouType.IgnoreMenuText = "Ignore"
        Me.rapidSpellAsYouType.IgnoreURLsAndEmailAddresses = True
        Me.rapidSpellAsYouType.IgnoreWordsWithDigits = True
        Me.rapidSpellAsYouType.IgnoreXML = False
        Me.rapidSpellAsYouType.IncludeUserDictionaryInSuggestions = False
        Me.rapidSpellAsYouType.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.rapidSpellAsYouType.LookIntoHyphenatedText = True
        Me.rapidSpellAsYouType.OptionsEnabled = True
        Me.rapidSpellAsYouType.OptionsFileName = "RapidSpell_UserSettings.xml"
        Me.rapidSpellAsYouType.OptionsStorageLocation = Keyoti.RapidSpell.Options.UserOptions.StorageType.IsolatedStorage
        Me.rapidSpellAsYouType.RemoveDuplicateWordText = "Remove duplicate word"
        Me.rapidSpellAsYouType.SeparateHyphenWords = False
        Me.rapidSpellAsYouType.ShowAddMenuOption = True
        Me.rapidSpellAsYouType.ShowCutCopyPasteMenuOnTextBoxBase = True
        Me.rapidSpellAsYouType.ShowSuggestionsContextMenu = True
        Me.rapidSpellAsYouType.ShowSuggestionsWhenTextIsSelected = False
        Me.rapidSpellAsYouType.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.HashingSuggestions
        Me.rapidSpellAsYouType.SuggestSplitWords = True
        Me.rapidSpellAsYouType.TextBoxBase = Nothing
        Me.rapidSpellAsYouType.TextComponent = Nothing
        Me.rapidSpellAsYouType.UnderlineColor = System.Drawing.Color.Red
        Me.rapidSpellAsYouType.UnderlineStyle = Keyoti.RapidSpell.UnderlineStyle.Squiggle
        Me.rapidSpellAsYouType.UpdateAllTextBoxes = True
        Me.rapidSpellAsYouType.UserDictionaryFile = Nothing
        Me.rapidSpellAsYouType.V2Parser = True
        Me.rapidSpellAsYouType.WarnDuplicates = True
        '
        'SuperSpinnerParagraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Name = "SuperSpinnerParagraph"
        Me.Size = New System.Drawing.Size(599, 200)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSpinSentences As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblSpunSentences As System.Windows.Forms.Label
    Friend WithEvents btnAbandonSpins As System.Windows.Forms.Button
    Friend WithEvents btnSpinHotKey As System.Windows.Forms.Button
    Friend WithEvents spinDoc As SpinDocument
    Friend WithEvents btnIDSyns As System.Windows.Forms.Button
    Friend WithEvents rapidSpellAsYouType As Keyoti.RapidSpell.RapidSpellAsYouType

End Class
