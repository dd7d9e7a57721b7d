<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindReplace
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
        Me.tabFindReplace = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.tabFind = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.btnFind = New Syncfusion.Windows.Forms.ButtonAdv
        Me.chkMatchCase = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.chkWholeWord = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.txtFind = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.tabReplace = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.lblResults = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.btnFindNext = New Syncfusion.Windows.Forms.ButtonAdv
        Me.chkMatchCase2 = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.chkWholeWord2 = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.txtFind2 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.btnReplace = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnReplaceAll = New Syncfusion.Windows.Forms.ButtonAdv
        Me.txtReplace = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel3 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.lblResults2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        CType(Me.tabFindReplace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFindReplace.SuspendLayout()
        Me.tabFind.SuspendLayout()
        CType(Me.chkMatchCase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWholeWord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReplace.SuspendLayout()
        CType(Me.chkMatchCase2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWholeWord2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFind2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReplace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabFindReplace
        '
        Me.tabFindReplace.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabFindReplace.Controls.Add(Me.tabFind)
        Me.tabFindReplace.Controls.Add(Me.tabReplace)
        Me.tabFindReplace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabFindReplace.Location = New System.Drawing.Point(0, 0)
        Me.tabFindReplace.Name = "tabFindReplace"
        Me.tabFindReplace.Size = New System.Drawing.Size(234, 256)
        Me.tabFindReplace.TabGap = 10
        Me.tabFindReplace.TabIndex = 1
        Me.tabFindReplace.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.tabFindReplace.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererOffice2007)
        '
        'tabFind
        '
        Me.tabFind.Controls.Add(Me.lblResults)
        Me.tabFind.Controls.Add(Me.btnFind)
        Me.tabFind.Controls.Add(Me.chkMatchCase)
        Me.tabFind.Controls.Add(Me.chkWholeWord)
        Me.tabFind.Controls.Add(Me.txtFind)
        Me.tabFind.Controls.Add(Me.AutoLabel1)
        Me.tabFind.Image = Nothing
        Me.tabFind.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabFind.Location = New System.Drawing.Point(1, 22)
        Me.tabFind.Name = "tabFind"
        Me.tabFind.Size = New System.Drawing.Size(231, 232)
        Me.tabFind.TabIndex = 1
        Me.tabFind.Text = "Find"
        Me.tabFind.ThemesEnabled = False
        '
        'btnFind
        '
        Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFind.Location = New System.Drawing.Point(131, 66)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 23)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = "Find Next"
        '
        'chkMatchCase
        '
        Me.chkMatchCase.Location = New System.Drawing.Point(6, 92)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(102, 21)
        Me.chkMatchCase.TabIndex = 3
        Me.chkMatchCase.Text = "Match Case"
        Me.chkMatchCase.ThemesEnabled = False
        '
        'chkWholeWord
        '
        Me.chkWholeWord.Location = New System.Drawing.Point(6, 66)
        Me.chkWholeWord.Name = "chkWholeWord"
        Me.chkWholeWord.Size = New System.Drawing.Size(102, 21)
        Me.chkWholeWord.TabIndex = 2
        Me.chkWholeWord.Text = "Whole Word"
        Me.chkWholeWord.ThemesEnabled = False
        '
        'txtFind
        '
        Me.txtFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFind.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFind.Location = New System.Drawing.Point(6, 32)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(200, 22)
        Me.txtFind.TabIndex = 1
        '
        'AutoLabel1
        '
        Me.AutoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel1.Location = New System.Drawing.Point(6, 13)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(63, 15)
        Me.AutoLabel1.TabIndex = 0
        Me.AutoLabel1.Text = "Find what:"
        '
        'tabReplace
        '
        Me.tabReplace.Controls.Add(Me.lblResults2)
        Me.tabReplace.Controls.Add(Me.txtReplace)
        Me.tabReplace.Controls.Add(Me.AutoLabel3)
        Me.tabReplace.Controls.Add(Me.btnReplaceAll)
        Me.tabReplace.Controls.Add(Me.btnReplace)
        Me.tabReplace.Controls.Add(Me.btnFindNext)
        Me.tabReplace.Controls.Add(Me.chkMatchCase2)
        Me.tabReplace.Controls.Add(Me.chkWholeWord2)
        Me.tabReplace.Controls.Add(Me.txtFind2)
        Me.tabReplace.Controls.Add(Me.AutoLabel2)
        Me.tabReplace.Image = Nothing
        Me.tabReplace.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabReplace.Location = New System.Drawing.Point(1, 22)
        Me.tabReplace.Name = "tabReplace"
        Me.tabReplace.Size = New System.Drawing.Size(231, 232)
        Me.tabReplace.TabIndex = 2
        Me.tabReplace.Text = "Replace"
        Me.tabReplace.ThemesEnabled = False
        '
        'lblResults
        '
        Me.lblResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResults.AutoSize = False
        Me.lblResults.Location = New System.Drawing.Point(8, 116)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(198, 23)
        Me.lblResults.TabIndex = 5
        '
        'btnFindNext
        '
        Me.btnFindNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindNext.Location = New System.Drawing.Point(131, 100)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(75, 23)
        Me.btnFindNext.TabIndex = 9
        Me.btnFindNext.Text = "Find Next"
        '
        'chkMatchCase2
        '
        Me.chkMatchCase2.Location = New System.Drawing.Point(6, 126)
        Me.chkMatchCase2.Name = "chkMatchCase2"
        Me.chkMatchCase2.Size = New System.Drawing.Size(102, 21)
        Me.chkMatchCase2.TabIndex = 8
        Me.chkMatchCase2.Text = "Match Case"
        Me.chkMatchCase2.ThemesEnabled = False
        '
        'chkWholeWord2
        '
        Me.chkWholeWord2.Location = New System.Drawing.Point(6, 100)
        Me.chkWholeWord2.Name = "chkWholeWord2"
        Me.chkWholeWord2.Size = New System.Drawing.Size(102, 21)
        Me.chkWholeWord2.TabIndex = 7
        Me.chkWholeWord2.Text = "Whole Word"
        Me.chkWholeWord2.ThemesEnabled = False
        '
        'txtFind2
        '
        Me.txtFind2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFind2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFind2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFind2.Location = New System.Drawing.Point(6, 30)
        Me.txtFind2.Name = "txtFind2"
        Me.txtFind2.Size = New System.Drawing.Size(200, 22)
        Me.txtFind2.TabIndex = 6
        '
        'AutoLabel2
        '
        Me.AutoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel2.Location = New System.Drawing.Point(6, 12)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(63, 15)
        Me.AutoLabel2.TabIndex = 5
        Me.AutoLabel2.Text = "Find what:"
        '
        'btnReplace
        '
        Me.btnReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReplace.Location = New System.Drawing.Point(131, 129)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(75, 23)
        Me.btnReplace.TabIndex = 10
        Me.btnReplace.Text = "Replace"
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReplaceAll.Location = New System.Drawing.Point(131, 158)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(75, 23)
        Me.btnReplaceAll.TabIndex = 11
        Me.btnReplaceAll.Text = "Replace &All"
        '
        'txtReplace
        '
        Me.txtReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReplace.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReplace.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReplace.Location = New System.Drawing.Point(6, 74)
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.Size = New System.Drawing.Size(200, 22)
        Me.txtReplace.TabIndex = 13
        '
        'AutoLabel3
        '
        Me.AutoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel3.Location = New System.Drawing.Point(6, 55)
        Me.AutoLabel3.Name = "AutoLabel3"
        Me.AutoLabel3.Size = New System.Drawing.Size(81, 15)
        Me.AutoLabel3.TabIndex = 12
        Me.AutoLabel3.Text = "Replace with:"
        '
        'lblResults2
        '
        Me.lblResults2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResults2.AutoSize = False
        Me.lblResults2.Location = New System.Drawing.Point(8, 184)
        Me.lblResults2.Name = "lblResults2"
        Me.lblResults2.Size = New System.Drawing.Size(198, 23)
        Me.lblResults2.TabIndex = 14
        '
        'FindReplace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabFindReplace)
        Me.Name = "FindReplace"
        Me.Size = New System.Drawing.Size(234, 256)
        CType(Me.tabFindReplace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFindReplace.ResumeLayout(False)
        Me.tabFind.ResumeLayout(False)
        Me.tabFind.PerformLayout()
        CType(Me.chkMatchCase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWholeWord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReplace.ResumeLayout(False)
        Me.tabReplace.PerformLayout()
        CType(Me.chkMatchCase2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWholeWord2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFind2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReplace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabFindReplace As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents tabFind As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents btnFind As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents chkMatchCase As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents chkWholeWord As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents txtFind As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents tabReplace As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents lblResults As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnFindNext As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents chkMatchCase2 As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents chkWholeWord2 As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents txtFind2 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnReplace As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtReplace As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel3 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnReplaceAll As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblResults2 As Syncfusion.Windows.Forms.Tools.AutoLabel

End Class
