<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContentGenerator
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContentGenerator))
        Me.btnCancel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnImport = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.txtKeywords = New System.Windows.Forms.TextBox()
        Me.txtWordCount = New System.Windows.Forms.TextBox()
        Me.AutoLabel3 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.btnGenerate = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rtfContent = New System.Windows.Forms.RichTextBox()
        Me.AutoLabel4 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.rtfSuggested = New System.Windows.Forms.RichTextBox()
        Me.lnkArticleBuilder = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(715, 496)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyle = True
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnImport.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Location = New System.Drawing.Point(634, 496)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 7
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyle = True
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'AutoLabel1
        '
        Me.AutoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel1.Location = New System.Drawing.Point(14, 12)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(63, 16)
        Me.AutoLabel1.TabIndex = 9
        Me.AutoLabel1.Text = "Category"
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(92, 12)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(176, 24)
        Me.cboCategory.Sorted = True
        Me.cboCategory.TabIndex = 10
        '
        'AutoLabel2
        '
        Me.AutoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel2.Location = New System.Drawing.Point(14, 45)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(67, 32)
        Me.AutoLabel2.TabIndex = 11
        Me.AutoLabel2.Text = "Keywords" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(optional)"
        '
        'txtKeywords
        '
        Me.txtKeywords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKeywords.Location = New System.Drawing.Point(92, 45)
        Me.txtKeywords.Name = "txtKeywords"
        Me.txtKeywords.Size = New System.Drawing.Size(176, 22)
        Me.txtKeywords.TabIndex = 12
        '
        'txtWordCount
        '
        Me.txtWordCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWordCount.Location = New System.Drawing.Point(92, 84)
        Me.txtWordCount.Name = "txtWordCount"
        Me.txtWordCount.Size = New System.Drawing.Size(63, 22)
        Me.txtWordCount.TabIndex = 14
        Me.txtWordCount.Text = "300"
        '
        'AutoLabel3
        '
        Me.AutoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel3.Location = New System.Drawing.Point(14, 84)
        Me.AutoLabel3.Name = "AutoLabel3"
        Me.AutoLabel3.Size = New System.Drawing.Size(42, 32)
        Me.AutoLabel3.TabIndex = 13
        Me.AutoLabel3.Text = "Word" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Count"
        '
        'btnGenerate
        '
        Me.btnGenerate.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnGenerate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerate.Location = New System.Drawing.Point(173, 83)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(95, 23)
        Me.btnGenerate.TabIndex = 15
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyle = True
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.AutoLabel1)
        Me.Panel1.Controls.Add(Me.btnGenerate)
        Me.Panel1.Controls.Add(Me.cboCategory)
        Me.Panel1.Controls.Add(Me.txtWordCount)
        Me.Panel1.Controls.Add(Me.AutoLabel2)
        Me.Panel1.Controls.Add(Me.AutoLabel3)
        Me.Panel1.Controls.Add(Me.txtKeywords)
        Me.Panel1.Location = New System.Drawing.Point(18, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(299, 131)
        Me.Panel1.TabIndex = 16
        '
        'rtfContent
        '
        Me.rtfContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfContent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfContent.Location = New System.Drawing.Point(19, 156)
        Me.rtfContent.Name = "rtfContent"
        Me.rtfContent.Size = New System.Drawing.Size(771, 334)
        Me.rtfContent.TabIndex = 17
        Me.rtfContent.Text = ""
        '
        'AutoLabel4
        '
        Me.AutoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel4.Location = New System.Drawing.Point(323, 18)
        Me.AutoLabel4.Name = "AutoLabel4"
        Me.AutoLabel4.Size = New System.Drawing.Size(335, 32)
        Me.AutoLabel4.TabIndex = 18
        Me.AutoLabel4.Text = "Suggest Categories (one keyword set per line)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "These are compiled a" & _
    "nd used to expand the database."
        '
        'rtfSuggested
        '
        Me.rtfSuggested.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfSuggested.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfSuggested.Location = New System.Drawing.Point(323, 53)
        Me.rtfSuggested.Name = "rtfSuggested"
        Me.rtfSuggested.Size = New System.Drawing.Size(467, 96)
        Me.rtfSuggested.TabIndex = 19
        Me.rtfSuggested.Text = ""
        '
        'lnkArticleBuilder
        '
        Me.lnkArticleBuilder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkArticleBuilder.AutoSize = True
        Me.lnkArticleBuilder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkArticleBuilder.Location = New System.Drawing.Point(208, 496)
        Me.lnkArticleBuilder.Name = "lnkArticleBuilder"
        Me.lnkArticleBuilder.Size = New System.Drawing.Size(411, 30)
        Me.lnkArticleBuilder.TabIndex = 20
        Me.lnkArticleBuilder.TabStop = True
        Me.lnkArticleBuilder.Text = "Powered By ArticleBuilder.net. Get more content, FULL articles," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Super Spun content," & _
    " auto-blog posting and more. CLICK HERE!"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(18, 496)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(184, 38)
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        '
        'ContentGenerator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Borders = New System.Windows.Forms.Padding(6)
        Me.ClientSize = New System.Drawing.Size(808, 537)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lnkArticleBuilder)
        Me.Controls.Add(Me.rtfSuggested)
        Me.Controls.Add(Me.AutoLabel4)
        Me.Controls.Add(Me.rtfContent)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Name = "ContentGenerator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ContentGenerator"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnCancel As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents btnImport As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents txtKeywords As System.Windows.Forms.TextBox
    Friend WithEvents txtWordCount As System.Windows.Forms.TextBox
    Friend WithEvents AutoLabel3 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Private WithEvents btnGenerate As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rtfContent As System.Windows.Forms.RichTextBox
    Friend WithEvents AutoLabel4 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents rtfSuggested As System.Windows.Forms.RichTextBox
    Friend WithEvents lnkArticleBuilder As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
