<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuperSpinnerSentence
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuperSpinnerSentence))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnIDSyns = New System.Windows.Forms.Button
        Me.spinDoc = New RenriMex.SpinDocument
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblLine = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.rapidSpellAsYouType = New Keyoti.RapidSpell.RapidSpellAsYouType(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnIDSyns)
        Me.Panel1.Controls.Add(Me.spinDoc)
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.lblLine)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(571, 64)
        Me.Panel1.TabIndex = 0
        '
        'btnIDSyns
        '
        Me.btnIDSyns.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIDSyns.Image = CType(resources.GetObject("btnIDSyns.Image"), System.Drawing.Image)
        Me.btnIDSyns.Location = New System.Drawing.Point(532, 33)
        Me.btnIDSyns.Name = "btnIDSyns"
        Me.btnIDSyns.Size = New System.Drawing.Size(36, 23)
        Me.btnIDSyns.TabIndex = 10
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
        Me.spinDoc.Location = New System.Drawing.Point(3, 4)
        Me.spinDoc.Name = "spinDoc"
        Me.spinDoc.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.spinDoc.SelectionType = RenriMex.SpinDocument.SelectionTypeEnum.Word
        Me.spinDoc.Size = New System.Drawing.Size(523, 52)
        Me.spinDoc.TabIndex = 5
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(532, 4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(36, 23)
        Me.btnDelete.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnDelete, "Delete This Sentence")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLine.Location = New System.Drawing.Point(0, 59)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(565, 5)
        Me.lblLine.TabIndex = 3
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
        Me.rapidSpellAsYouType.OptionsStorageLocation = Keyoti.RapidSpell.Options.UserOptions.StorageType.OptionsFile
        Me.rapidSpellAsYouType.RemoveDuplicateWordText = "Remove duplicate word"
        Me.rapidSpellAsYouType.SeparateHyphenWords = False
        Me.rapidSpellAsYouType.ShowAddMenuOption = True
        Me.rapidSpellAsYouType.ShowCutCopyPasteMenuOnTextBoxBase = True
        Me.rapidSpellAsYouType.ShowSuggestionsContextMenu = True
        Me.rapidSpellAsYouType.ShowSuggestionsWhenTextIsSelected = False
        Me.rapidSpellAsYouType.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.Hybrid
        Me.rapidSpellAsYouType.SuggestSplitWords = True
        Me.rapidSpellAsYouType.TextBoxBase = Nothing
        Me.rapidSpellAsYouType.TextComponent = Nothing
        Me.rapidSpellAsYouType.UnderlineColor = System.Drawing.Color.Red
        Me.rapidSpellAsYouType.UnderlineStyle = Keyoti.RapidSpell.UnderlineStyle.ZigZag
        Me.rapidSpellAsYouType.UpdateAllTextBoxes = True
        Me.rapidSpellAsYouType.UserDictionaryFile = Nothing
        Me.rapidSpellAsYouType.V2Parser = True
        Me.rapidSpellAsYouType.WarnDuplicates = True
        '
        'SuperSpinnerSentence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Name = "SuperSpinnerSentence"
        Me.Size = New System.Drawing.Size(571, 64)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents spinDoc As RenriMex.SpinDocument
    Friend WithEvents btnIDSyns As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents rapidSpellAsYouType As Keyoti.RapidSpell.RapidSpellAsYouType
End Class
