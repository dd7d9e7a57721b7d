' Stand-in for Syncfusion Windows Forms (not served by any registry): the grid of text cells
' (Syncfusion.Windows.Forms.Grid). Row 0 and column 0 are the header row and column; cells run
' from (0, 0) to (RowCount, ColCount). An owner-drawn scrollable control shows them.

Namespace Syncfusion.Windows.Forms.Grid

    Public Enum GridSelectionFlags
        Cell
    End Enum

    Public Enum GridSerializeCellsBehavior
        IncludeStaticText
    End Enum

    Public Delegate Sub GridCellClickEventHandler(sender As Object, e As GridCellClickEventArgs)

    Public Class GridCellClickEventArgs
        Inherits EventArgs

        Friend Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

    End Class

    Public Class GridFontInfo

        Public Property Bold As Boolean
        Public Property Facename As String
        Public Property Italic As Boolean
        Public Property Size As Single
        Public Property Strikeout As Boolean
        Public Property Underline As Boolean
        Public Property Unit As GraphicsUnit = GraphicsUnit.Point

        ' The font these settings describe, or Nothing when no face is named.
        Friend Function ToFont() As Font
            If String.IsNullOrEmpty(Facename) OrElse Size <= 0 Then Return Nothing
            Dim style As FontStyle = FontStyle.Regular
            If Bold Then style = style Or FontStyle.Bold
            If Italic Then style = style Or FontStyle.Italic
            If Strikeout Then style = style Or FontStyle.Strikeout
            If Underline Then style = style Or FontStyle.Underline
            Return New Font(Facename, Size, style, Unit)
        End Function

    End Class

    Public Class GridStyleInfo

        Public Sub New()
            Font = New GridFontInfo()
        End Sub

        Public Property Text As String = ""
        Public ReadOnly Property Font As GridFontInfo

    End Class

    Public Class GridRangeInfo

        Private ReadOnly m_isTable As Boolean

        Private Sub New(isTable As Boolean)
            m_isTable = isTable
        End Sub

        ' The range of the whole grid.
        Public Shared Function Table() As GridRangeInfo
            Return New GridRangeInfo(True)
        End Function

        Friend ReadOnly Property IsTable As Boolean
            Get
                Return m_isTable
            End Get
        End Property

    End Class

    Public Class GridRangeStyle

        Public Sub New()
            StyleInfo = New GridStyleInfo()
        End Sub

        Public Property Range As GridRangeInfo
        Public ReadOnly Property StyleInfo As GridStyleInfo

    End Class

    Public Class GridRangeStyleCollection

        Private ReadOnly m_styles As New List(Of GridRangeStyle)

        ''' <summary>
        ''' Only the whole-table font of these styles is ever used in this stub; other ranges and
        ''' settings such as Text are ignored, while Syncfusion's grid applies a range style's
        ''' settings to the cells it covers.
        ''' </summary>
        Public Sub AddRange(styles As GridRangeStyle())
            m_styles.AddRange(styles)
        End Sub

        ' The font of the last whole-grid style that names one.
        Friend Function TableFont() As Font
            Dim result As Font = Nothing
            For Each style As GridRangeStyle In m_styles
                If style.Range IsNot Nothing AndAlso style.Range.IsTable Then
                    Dim font As Font = style.StyleInfo.Font.ToFont()
                    If font IsNot Nothing Then result = font
                End If
            Next
            Return result
        End Function

    End Class

    Public Class GridControl
        Inherits ScrollableControl
        Implements ISupportInitialize

        ''' <summary>
        ''' Every column in this stub is this fixed width and cannot be resized, unlike Syncfusion's
        ''' grid, whose column widths can be set per column and dragged by the user.
        ''' </summary>
        Private Const CellWidth As Integer = 70
        Private ReadOnly m_cells As New Dictionary(Of Point, GridStyleInfo)
        Private m_rowCount As Integer
        Private m_colCount As Integer

        Public Event CellClick As GridCellClickEventHandler

        Public Sub New()
            RangeStyles = New GridRangeStyleCollection()
            AutoScroll = True
            BackColor = SystemColors.Window
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public ReadOnly Property RangeStyles As GridRangeStyleCollection
        ''' <summary>
        ''' The selection setting is kept but unused here: no cell is ever selected or highlighted,
        ''' whereas Syncfusion's grid lets the user select cells as this flag allows.
        ''' </summary>
        Public Property AllowSelection As GridSelectionFlags
        Public Property SerializeCellsBehavior As GridSerializeCellsBehavior
        Public Property SmartSizeBox As Boolean
        Public Property UseRightToLeftCompatibleTextBox As Boolean

        Public Property RowCount As Integer
            Get
                Return m_rowCount
            End Get
            Set(value As Integer)
                m_rowCount = value
                TrimCells()
            End Set
        End Property

        Public Property ColCount As Integer
            Get
                Return m_colCount
            End Get
            Set(value As Integer)
                m_colCount = value
                TrimCells()
            End Set
        End Property

        ' The style of one cell; setting its Text changes the cell.
        Default Public ReadOnly Property Item(rowIndex As Integer, colIndex As Integer) As GridStyleInfo
            Get
                Dim key As New Point(colIndex, rowIndex)
                Dim cell As GridStyleInfo = Nothing
                If Not m_cells.TryGetValue(key, cell) Then
                    cell = New GridStyleInfo()
                    m_cells(key) = cell
                End If
                Invalidate()
                Return cell
            End Get
        End Property

        Private ReadOnly Property CellHeight As Integer
            Get
                Return CellFont().Height + 6
            End Get
        End Property

        Private Function CellFont() As Font
            Dim font As Font = RangeStyles.TableFont()
            If font Is Nothing Then font = Me.Font
            Return font
        End Function

        Private Sub TrimCells()
            Dim outside As New List(Of Point)
            For Each key As Point In m_cells.Keys
                If key.X > m_colCount OrElse key.Y > m_rowCount Then outside.Add(key)
            Next
            For Each key As Point In outside
                m_cells.Remove(key)
            Next
            AutoScrollMinSize = New Size((m_colCount + 1) * CellWidth + 1, (m_rowCount + 1) * CellHeight + 1)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim font As Font = CellFont()
            Dim height As Integer = CellHeight
            Dim origin As Point = AutoScrollPosition
            Dim format As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis
            For row As Integer = 0 To m_rowCount
                For col As Integer = 0 To m_colCount
                    Dim bounds As New Rectangle(origin.X + col * CellWidth, origin.Y + row * height, CellWidth, height)
                    If Not bounds.IntersectsWith(e.ClipRectangle) Then Continue For
                    If row = 0 OrElse col = 0 Then e.Graphics.FillRectangle(SystemBrushes.Control, bounds)
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, bounds)
                    Dim cell As GridStyleInfo = Nothing
                    If m_cells.TryGetValue(New Point(col, row), cell) Then
                        Dim textBounds As Rectangle = Rectangle.Inflate(bounds, -3, 0)
                        TextRenderer.DrawText(e.Graphics, cell.Text, font, textBounds, ForeColor, format)
                    End If
                Next
            Next
        End Sub

        ' A click inside the cells raises CellClick with the cell's row and column.
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            ' A click only raises CellClick here; no in-place editor opens, unlike Syncfusion's
            ' grid, where cells can be edited.
            MyBase.OnMouseClick(e)
            Dim x As Integer = e.X - AutoScrollPosition.X
            Dim y As Integer = e.Y - AutoScrollPosition.Y
            Dim col As Integer = x \ CellWidth
            Dim row As Integer = y \ CellHeight
            If col <= m_colCount AndAlso row <= m_rowCount Then
                Focus()
                RaiseEvent CellClick(Me, New GridCellClickEventArgs(row, col))
            End If
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
