<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuplicateResults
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DuplicateResults))
        Me.lvwResults = New System.Windows.Forms.ListView
        Me.colUrl = New System.Windows.Forms.ColumnHeader
        Me.colDupCount = New System.Windows.Forms.ColumnHeader
        Me.lnkUrl = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lvwResults
        '
        Me.lvwResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUrl, Me.colDupCount})
        Me.lvwResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwResults.FullRowSelect = True
        Me.lvwResults.GridLines = True
        Me.lvwResults.Location = New System.Drawing.Point(0, 1)
        Me.lvwResults.Name = "lvwResults"
        Me.lvwResults.Size = New System.Drawing.Size(790, 439)
        Me.lvwResults.TabIndex = 0
        Me.lvwResults.UseCompatibleStateImageBehavior = False
        Me.lvwResults.View = System.Windows.Forms.View.Details
        '
        'colUrl
        '
        Me.colUrl.Text = "Url"
        Me.colUrl.Width = 644
        '
        'colDupCount
        '
        Me.colDupCount.Text = "Dup Words"
        Me.colDupCount.Width = 96
        '
        'lnkUrl
        '
        Me.lnkUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkUrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkUrl.Location = New System.Drawing.Point(0, 443)
        Me.lnkUrl.Name = "lnkUrl"
        Me.lnkUrl.Size = New System.Drawing.Size(790, 23)
        Me.lnkUrl.TabIndex = 1
        '
        'DuplicateResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 468)
        Me.Controls.Add(Me.lnkUrl)
        Me.Controls.Add(Me.lvwResults)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DuplicateResults"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Duplicate Results"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwResults As System.Windows.Forms.ListView
    Friend WithEvents colUrl As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDupCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lnkUrl As System.Windows.Forms.LinkLabel
End Class
