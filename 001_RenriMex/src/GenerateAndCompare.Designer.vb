<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenerateAndCompare
    Inherits System.Windows.Forms.Form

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
        Dim GridRangeStyle1 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GenerateAndCompare))
        Me.tabSpins = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.statusStrip = New Syncfusion.Windows.Forms.Tools.StatusStripEx
        Me.status = New System.Windows.Forms.ToolStripStatusLabel
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.txtSpinCount = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.btnGenerate = New Syncfusion.Windows.Forms.ButtonAdv
        Me.gridSpins = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.split = New System.Windows.Forms.SplitContainer
        Me.btnCopy = New Syncfusion.Windows.Forms.ButtonAdv
        CType(Me.tabSpins, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statusStrip.SuspendLayout()
        CType(Me.txtSpinCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSpins, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.split.Panel1.SuspendLayout()
        Me.split.Panel2.SuspendLayout()
        Me.split.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSpins
        '
        Me.tabSpins.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.tabSpins.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSpins.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSpins.Location = New System.Drawing.Point(3, 32)
        Me.tabSpins.Name = "tabSpins"
        Me.tabSpins.Size = New System.Drawing.Size(840, 316)
        Me.tabSpins.TabGap = 10
        Me.tabSpins.TabIndex = 0
        Me.tabSpins.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.tabSpins.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererOffice2007)
        '
        'statusStrip
        '
        Me.statusStrip.Dock = CType(2, Syncfusion.Windows.Forms.Tools.DockStyleEx)
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.statusStrip.Location = New System.Drawing.Point(0, 546)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(843, 22)
        Me.statusStrip.TabIndex = 1
        Me.statusStrip.Text = "StatusStripEx1"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 0)
        '
        'AutoLabel1
        '
        Me.AutoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel1.Location = New System.Drawing.Point(4, 3)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(114, 16)
        Me.AutoLabel1.TabIndex = 2
        Me.AutoLabel1.Text = "Generate Articles:"
        '
        'txtSpinCount
        '
        Me.txtSpinCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpinCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpinCount.Location = New System.Drawing.Point(124, 3)
        Me.txtSpinCount.Name = "txtSpinCount"
        Me.txtSpinCount.Size = New System.Drawing.Size(38, 22)
        Me.txtSpinCount.TabIndex = 3
        Me.txtSpinCount.Text = "10"
        '
        'btnGenerate
        '
        Me.btnGenerate.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnGenerate.Location = New System.Drawing.Point(169, 3)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(75, 23)
        Me.btnGenerate.TabIndex = 4
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyle = True
        '
        'gridSpins
        '
        Me.gridSpins.AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Cell
        Me.gridSpins.ColCount = 0
        Me.gridSpins.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSpins.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.gridSpins.Location = New System.Drawing.Point(0, 0)
        Me.gridSpins.Name = "gridSpins"
        GridRangeStyle1.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table()
        GridRangeStyle1.StyleInfo.Font.Bold = False
        GridRangeStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle1.StyleInfo.Font.Italic = False
        GridRangeStyle1.StyleInfo.Font.Size = 9.75!
        GridRangeStyle1.StyleInfo.Font.Strikeout = False
        GridRangeStyle1.StyleInfo.Font.Underline = False
        GridRangeStyle1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridSpins.RangeStyles.AddRange(New Syncfusion.Windows.Forms.Grid.GridRangeStyle() {GridRangeStyle1})
        Me.gridSpins.RowCount = 0
        Me.gridSpins.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeStaticText
        Me.gridSpins.Size = New System.Drawing.Size(843, 190)
        Me.gridSpins.SmartSizeBox = False
        Me.gridSpins.TabIndex = 5
        Me.gridSpins.UseRightToLeftCompatibleTextBox = True
        '
        'split
        '
        Me.split.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.split.Location = New System.Drawing.Point(0, 1)
        Me.split.Name = "split"
        Me.split.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'split.Panel1
        '
        Me.split.Panel1.Controls.Add(Me.btnCopy)
        Me.split.Panel1.Controls.Add(Me.tabSpins)
        Me.split.Panel1.Controls.Add(Me.AutoLabel1)
        Me.split.Panel1.Controls.Add(Me.btnGenerate)
        Me.split.Panel1.Controls.Add(Me.txtSpinCount)
        '
        'split.Panel2
        '
        Me.split.Panel2.Controls.Add(Me.gridSpins)
        Me.split.Size = New System.Drawing.Size(843, 542)
        Me.split.SplitterDistance = 348
        Me.split.TabIndex = 6
        '
        'btnCopy
        '
        Me.btnCopy.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCopy.Location = New System.Drawing.Point(250, 3)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(75, 23)
        Me.btnCopy.TabIndex = 5
        Me.btnCopy.Text = "Copy Article"
        Me.btnCopy.UseVisualStyle = True
        '
        'GenerateAndCompare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 568)
        Me.Controls.Add(Me.split)
        Me.Controls.Add(Me.statusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GenerateAndCompare"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate And Compare Spins"
        CType(Me.tabSpins, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statusStrip.ResumeLayout(False)
        CType(Me.txtSpinCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridSpins, System.ComponentModel.ISupportInitialize).EndInit()
        Me.split.Panel1.ResumeLayout(False)
        Me.split.Panel1.PerformLayout()
        Me.split.Panel2.ResumeLayout(False)
        Me.split.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabSpins As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents statusStrip As Syncfusion.Windows.Forms.Tools.StatusStripEx
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents txtSpinCount As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents btnGenerate As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents gridSpins As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents split As System.Windows.Forms.SplitContainer
    Friend WithEvents btnCopy As Syncfusion.Windows.Forms.ButtonAdv
End Class
