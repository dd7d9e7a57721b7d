<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompareSpins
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompareSpins))
        Me.rtf1 = New System.Windows.Forms.RichTextBox
        Me.rtf2 = New System.Windows.Forms.RichTextBox
        Me.btnClose = New Syncfusion.Windows.Forms.ButtonAdv
        Me.lblSpin1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.lblSpin2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.lblWords1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.lblWords2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.lblUnique = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.btnCompare = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnCopyArticle1 = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnCopyArticle2 = New Syncfusion.Windows.Forms.ButtonAdv
        Me.SuspendLayout()
        '
        'rtf1
        '
        Me.rtf1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtf1.Location = New System.Drawing.Point(18, 60)
        Me.rtf1.Name = "rtf1"
        Me.rtf1.Size = New System.Drawing.Size(401, 494)
        Me.rtf1.TabIndex = 0
        Me.rtf1.Text = ""
        '
        'rtf2
        '
        Me.rtf2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtf2.Location = New System.Drawing.Point(425, 60)
        Me.rtf2.Name = "rtf2"
        Me.rtf2.Size = New System.Drawing.Size(401, 494)
        Me.rtf2.TabIndex = 1
        Me.rtf2.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(739, 561)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyle = True
        '
        'lblSpin1
        '
        Me.lblSpin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpin1.Location = New System.Drawing.Point(18, 41)
        Me.lblSpin1.Name = "lblSpin1"
        Me.lblSpin1.Size = New System.Drawing.Size(51, 16)
        Me.lblSpin1.TabIndex = 3
        Me.lblSpin1.Text = "Spin 1"
        '
        'lblSpin2
        '
        Me.lblSpin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpin2.Location = New System.Drawing.Point(425, 41)
        Me.lblSpin2.Name = "lblSpin2"
        Me.lblSpin2.Size = New System.Drawing.Size(51, 16)
        Me.lblSpin2.TabIndex = 4
        Me.lblSpin2.Text = "Spin 2"
        '
        'lblWords1
        '
        Me.lblWords1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWords1.Location = New System.Drawing.Point(85, 41)
        Me.lblWords1.Name = "lblWords1"
        Me.lblWords1.Size = New System.Drawing.Size(58, 16)
        Me.lblWords1.TabIndex = 5
        Me.lblWords1.Text = "0 Words"
        '
        'lblWords2
        '
        Me.lblWords2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWords2.Location = New System.Drawing.Point(501, 41)
        Me.lblWords2.Name = "lblWords2"
        Me.lblWords2.Size = New System.Drawing.Size(58, 16)
        Me.lblWords2.TabIndex = 6
        Me.lblWords2.Text = "0 Words"
        '
        'lblUnique
        '
        Me.lblUnique.AutoSize = False
        Me.lblUnique.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnique.ForeColor = System.Drawing.Color.Blue
        Me.lblUnique.Location = New System.Drawing.Point(18, 15)
        Me.lblUnique.Name = "lblUnique"
        Me.lblUnique.Size = New System.Drawing.Size(807, 23)
        Me.lblUnique.TabIndex = 7
        Me.lblUnique.Text = "The Two Articles Are 0% Unique"
        Me.lblUnique.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCompare
        '
        Me.btnCompare.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnCompare.Location = New System.Drawing.Point(658, 560)
        Me.btnCompare.Name = "btnCompare"
        Me.btnCompare.Size = New System.Drawing.Size(75, 23)
        Me.btnCompare.TabIndex = 8
        Me.btnCompare.Text = "Compare"
        Me.btnCompare.UseVisualStyle = True
        '
        'btnCopyArticle1
        '
        Me.btnCopyArticle1.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnCopyArticle1.Location = New System.Drawing.Point(18, 563)
        Me.btnCopyArticle1.Name = "btnCopyArticle1"
        Me.btnCopyArticle1.Size = New System.Drawing.Size(75, 23)
        Me.btnCopyArticle1.TabIndex = 9
        Me.btnCopyArticle1.Text = "Copy Article"
        Me.btnCopyArticle1.UseVisualStyle = True
        '
        'btnCopyArticle2
        '
        Me.btnCopyArticle2.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.btnCopyArticle2.Location = New System.Drawing.Point(425, 563)
        Me.btnCopyArticle2.Name = "btnCopyArticle2"
        Me.btnCopyArticle2.Size = New System.Drawing.Size(75, 23)
        Me.btnCopyArticle2.TabIndex = 10
        Me.btnCopyArticle2.Text = "Copy Article"
        Me.btnCopyArticle2.UseVisualStyle = True
        '
        'CompareSpins
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Borders = New System.Windows.Forms.Padding(6)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(843, 604)
        Me.Controls.Add(Me.btnCopyArticle2)
        Me.Controls.Add(Me.btnCopyArticle1)
        Me.Controls.Add(Me.btnCompare)
        Me.Controls.Add(Me.lblUnique)
        Me.Controls.Add(Me.lblWords2)
        Me.Controls.Add(Me.lblWords1)
        Me.Controls.Add(Me.lblSpin2)
        Me.Controls.Add(Me.lblSpin1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.rtf2)
        Me.Controls.Add(Me.rtf1)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Name = "CompareSpins"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Compare Spins"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtf1 As System.Windows.Forms.RichTextBox
    Friend WithEvents rtf2 As System.Windows.Forms.RichTextBox
    Friend WithEvents btnClose As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents lblSpin1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblSpin2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblWords1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblWords2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents lblUnique As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents btnCompare As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnCopyArticle1 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnCopyArticle2 As Syncfusion.Windows.Forms.ButtonAdv
End Class
