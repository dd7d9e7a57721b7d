' Stand-in for Syncfusion Windows Forms (not served by any registry): the tab control and its
' pages (Syncfusion.Windows.Forms.Tools), built on the Windows Forms TabControl and TabPage.

Namespace Syncfusion.Windows.Forms.Tools

    Public Class TabControlAdv
        Inherits TabControl
        Implements ISupportInitialize

        Private ReadOnly m_pages As TabPageAdvCollection

        Public Sub New()
            m_pages = New TabPageAdvCollection(Me)
        End Sub

        Public Shadows ReadOnly Property TabPages As TabPageAdvCollection
            Get
                Return m_pages
            End Get
        End Property

        Public Shadows Property SelectedTab As TabPageAdv
            Get
                Return TryCast(MyBase.SelectedTab, TabPageAdv)
            End Get
            Set(value As TabPageAdv)
                MyBase.SelectedTab = value
            End Set
        End Property

        Public Property ActiveTabFont As Font
        Public Property BorderStyle As BorderStyle
        Public Property Office2007ColorScheme As Office2007Theme
        Public Property TabGap As Integer
        Public Property TabPanelBackColor As Color
        Public Property TabStyle As Type
        Public Property ThemesEnabled As Boolean

        ' Each tab then has a close button; a click on it closes the page, which the press on the
        ' tab has just selected.
        Public Property ShowTabCloseButton As Boolean
            Get
                Return DrawMode = TabDrawMode.OwnerDrawFixed
            End Get
            Set(value As Boolean)
                DrawMode = If(value, TabDrawMode.OwnerDrawFixed, TabDrawMode.Normal)
                Padding = New Point(If(value, 16, 6), 3)
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            MyBase.OnDrawItem(e)
            Dim bounds As Rectangle = GetTabRect(e.Index)
            bounds.Width -= CloseButtonBounds(e.Index).Width
            Dim page As TabPageAdv = TabPages(e.Index)
            TextRenderer.DrawText(e.Graphics, page.Text, If(page.TabFont, e.Font), bounds, If(page.TabForeColor.IsEmpty, ForeColor, page.TabForeColor), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            ControlPaint.DrawCaptionButton(e.Graphics, CloseButtonBounds(e.Index), System.Windows.Forms.CaptionButton.Close, ButtonState.Flat)
        End Sub

        ' Mono sizes every tab for the control's font: a tab this control draws in a wider font of its
        ' own has the room it needs added to the padding of the tabs.
        Friend Sub FitTabFonts()
            If Not ShowTabCloseButton Then Exit Sub
            Dim wider As Integer = 0
            For Each page As TabPageAdv In TabPages
                If page.TabFont IsNot Nothing Then wider = Math.Max(wider, TextRenderer.MeasureText(page.Text, page.TabFont).Width - TextRenderer.MeasureText(page.Text, Font).Width)
            Next
            Padding = New Point(16 + (wider + 1) \ 2, 3)
            Invalidate()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            FitTabFonts()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If ShowTabCloseButton AndAlso SelectedIndex >= 0 AndAlso CloseButtonBounds(SelectedIndex).Contains(e.Location) Then SelectedTab.Close()
        End Sub

        Private Function CloseButtonBounds(index As Integer) As Rectangle
            Dim tab As Rectangle = GetTabRect(index)
            Return New Rectangle(tab.Right - 17, tab.Top + (tab.Height - 13) \ 2, 13, 13)
        End Function

        ' Mono's TabControl takes the focus while a page is being removed, before it moves its
        ' selection; when the selected page was the last one there is then no page to enter.
        Protected Overrides Sub OnEnter(e As EventArgs)
            If SelectedIndex >= TabCount Then Return
            MyBase.OnEnter(e)
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class TabPageAdvCollection
        Inherits TabControl.TabPageCollection

        Friend Sub New(owner As TabControlAdv)
            MyBase.New(owner)
        End Sub

        Public Shadows Function Add(page As TabPageAdv) As Integer
            MyBase.Add(page)
            Return IndexOf(page)
        End Function

    End Class

    Public Class TabPageAdv
        Inherits TabPage

        ' Raised by Close with the page as sender; setting args.Cancel keeps the page.
        Public Event Closing(sender As Object, args As TabPageAdvClosingEventArgs)

        Public Property Image As Image
        Public Property ImageSize As Size
        Public Property ShowCloseButton As Boolean
        Public Property ThemesEnabled As Boolean

        ' The tab control draws the page's tab with its own font and colour where they are set.
        Private m_tabFont As Font
        Private m_tabForeColor As Color

        Public Property TabFont As Font
            Get
                Return m_tabFont
            End Get
            Set(value As Font)
                m_tabFont = value
                If TypeOf Parent Is TabControlAdv Then CType(Parent, TabControlAdv).FitTabFonts()
            End Set
        End Property

        Public Property TabForeColor As Color
            Get
                Return m_tabForeColor
            End Get
            Set(value As Color)
                m_tabForeColor = value
                If Parent IsNot Nothing Then Parent.Invalidate()
            End Set
        End Property

        ' The page is only taken out of its tab control, so it can be added again later.
        Public Sub Close()
            Dim args As New TabPageAdvClosingEventArgs(Me)
            RaiseEvent Closing(Me, args)
            If args.Cancel Then Return
            If Parent IsNot Nothing Then
                ' Mono's tab control keeps the index of a removed selected page and fails on it when
                ' the focus moves; a neighbour is selected first, as a closing tab hands on.
                Dim tabs As TabControl = TryCast(Parent, TabControl)
                If tabs IsNot Nothing AndAlso tabs.SelectedTab Is Me AndAlso tabs.TabCount > 1 Then tabs.SelectedIndex = If(tabs.SelectedIndex > 0, tabs.SelectedIndex - 1, 1)
                Parent.Controls.Remove(Me)
            End If
        End Sub

    End Class

    Public Class TabPageAdvClosingEventArgs
        Inherits CancelEventArgs

        Friend Sub New(page As TabPageAdv)
            Me.TabPage = page
        End Sub

        Public ReadOnly Property TabPage As TabPageAdv

    End Class

    ' Tab styles named through GetType; they draw nothing.
    Public Class TabRendererDockingWhidbey
    End Class

    Public Class TabRendererOffice2007
    End Class

    Public Class TabRendererVS2008
    End Class

End Namespace
