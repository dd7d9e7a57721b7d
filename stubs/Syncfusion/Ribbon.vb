' Stand-in for Syncfusion Windows Forms (not served by any registry): the ribbon
' (Syncfusion.Windows.Forms.Tools). A control docked at the top of its form: a menu strip holds the
' application menu button, the quick items and one button per tab; below it the selected tab's
' panel shows the tool strips the designer put in it.

Namespace Syncfusion.Windows.Forms.Tools

    Public Enum RibbonHeaderImage
        None
    End Enum

    Public Class RibbonControlAdv
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly m_headerStrip As New MenuStrip()
        Private ReadOnly m_menuButton As New ToolStripDropDownButton()
        Private ReadOnly m_tabs As New List(Of ToolStripTabItem)
        Private ReadOnly m_quickItems As New List(Of ToolStripItem)
        Private m_selectedTab As ToolStripTabItem

        Public Sub New()
            Dock = DockStyle.Top
            Header = New RibbonHeader(Me)
            OfficeMenu = New OfficeMenu()
            SystemText = New RibbonSystemText()
            m_menuButton.DropDown = OfficeMenu
            m_headerStrip.Items.Add(m_menuButton)
            Controls.Add(m_headerStrip)
        End Sub

        Public ReadOnly Property Header As RibbonHeader
        Public ReadOnly Property OfficeMenu As OfficeMenu
        Public ReadOnly Property SystemText As RibbonSystemText

        Public Property CanReduceCaptionLength As Boolean
        Public Property CaptionFont As Font
        Public Property HideMenuButtonToolTip As Boolean
        Public Property MaximizeToolTip As String
        Public Property MinimizeToolTip As String
        Public Property MenuColor As Color
        Public Property OfficeColorScheme As ToolStripEx.ColorScheme
        Public Property RibbonHeaderImage As RibbonHeaderImage
        Public Property TitleColor As Color

        Public Property MenuButtonImage As Image
            Get
                Return m_menuButton.Image
            End Get
            Set(value As Image)
                m_menuButton.Image = value
            End Set
        End Property

        Public Property MenuButtonText As String
            Get
                Return m_menuButton.Text
            End Get
            Set(value As String)
                m_menuButton.Text = value
            End Set
        End Property

        ' Shows the tab's panel and hides the others.
        Public Property SelectedTab As ToolStripTabItem
            Get
                Return m_selectedTab
            End Get
            Set(value As ToolStripTabItem)
                m_selectedTab = value
                For Each tab As ToolStripTabItem In m_tabs
                    Dim selected As Boolean = tab Is value
                    tab.Checked = selected
                    If selected AndAlso tab.Panel.Parent IsNot Me Then
                        tab.Panel.Dock = DockStyle.Fill
                        Controls.Add(tab.Panel)
                        tab.Panel.BringToFront()
                    End If
                    If tab.Panel.Parent Is Me Then tab.Panel.Visible = selected
                Next
            End Set
        End Property

        Public Sub SetUseInCustomQuickAccessDialog(item As ToolStrip, value As Boolean)
        End Sub

        Public Sub SetUseInCustomQuickAccessDialog(item As ToolStripItem, value As Boolean)
        End Sub

        ' Keeps the selected tab by name.
        Public Sub SaveState(serializer As Syncfusion.Runtime.Serialization.AppStateSerializer)
            Dim tabName As String = ""
            If m_selectedTab IsNot Nothing Then tabName = m_selectedTab.Name
            serializer.SetValue(StateKey(), tabName)
        End Sub

        Public Sub LoadState(serializer As Syncfusion.Runtime.Serialization.AppStateSerializer)
            Dim tabName As String = serializer.GetValue(StateKey())
            If String.IsNullOrEmpty(tabName) Then Return
            For Each tab As ToolStripTabItem In m_tabs
                If tab.Name = tabName Then SelectedTab = tab
            Next
        End Sub

        Private Function StateKey() As String
            Return "RibbonControlAdv." & Name & ".SelectedTab"
        End Function

        Friend Sub AddTab(item As ToolStripTabItem)
            m_tabs.Add(item)
            m_headerStrip.Items.Add(item)
            AddHandler item.Click, AddressOf OnTabClick
            If m_selectedTab Is Nothing Then SelectedTab = item Else SelectedTab = m_selectedTab
        End Sub

        ' Quick items sit after the menu button, before the tabs.
        Friend Sub AddQuickItem(item As ToolStripItem)
            m_quickItems.Add(item)
            m_headerStrip.Items.Insert(m_quickItems.Count, item)
        End Sub

        Private Sub OnTabClick(sender As Object, e As EventArgs)
            SelectedTab = CType(sender, ToolStripTabItem)
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ' The quick items take the text and image their source items were given meanwhile.
        Private Sub EndInit() Implements ISupportInitialize.EndInit
            For Each item As ToolStripItem In m_quickItems
                If TypeOf item Is QuickButtonReflectable Then CType(item, QuickButtonReflectable).Reflect()
                If TypeOf item Is QuickSplitButtonReflectable Then CType(item, QuickSplitButtonReflectable).Reflect()
            Next
        End Sub

    End Class

    Public Class RibbonHeader

        Private ReadOnly m_ribbon As RibbonControlAdv

        Friend Sub New(ribbon As RibbonControlAdv)
            m_ribbon = ribbon
        End Sub

        Public Sub AddMainItem(item As ToolStripTabItem)
            m_ribbon.AddTab(item)
        End Sub

        Public Sub AddQuickItem(item As ToolStripItem)
            m_ribbon.AddQuickItem(item)
        End Sub

    End Class

    Public Class RibbonSystemText

        Public Property QuickAccessDialogDropDownName As String

    End Class

    ' The application menu: a drop-down showing its main strip above its auxiliary strip.
    Public Class OfficeMenu
        Inherits ToolStripDropDown

        Public Sub New()
            Dim mainItem As New ToolStripPanelItem()
            Dim auxItem As New ToolStripPanelItem()
            MainPanel = mainItem.PanelStrip
            AuxPanel = auxItem.PanelStrip
            AddHandler MainPanel.ItemClicked, AddressOf OnPanelItemClicked
            AddHandler AuxPanel.ItemClicked, AddressOf OnPanelItemClicked
            Items.Add(mainItem)
            Items.Add(auxItem)
        End Sub

        Public ReadOnly Property MainPanel As ToolStrip
        Public ReadOnly Property AuxPanel As ToolStrip

        Private Sub OnPanelItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
            Close()
        End Sub

    End Class

    ' One tab of the ribbon; clicking it shows its panel.
    Public Class ToolStripTabItem
        Inherits ToolStripButton

        Public Sub New()
            Panel = New RibbonPanel()
        End Sub

        Public Property Panel As RibbonPanel
        Public Property Position As Integer

    End Class

    ' Lays the tool strips of one tab side by side.
    Public Class RibbonPanel
        Inherits FlowLayoutPanel

        Public Sub New()
            WrapContents = False
            AutoScroll = True
        End Sub

        Public Property ScrollPosition As Integer

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is ToolStrip Then e.Control.Dock = DockStyle.None
        End Sub

        ' A tool strip that does not size itself (the designer gives it no height) still fits its items.
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            For Each strip As ToolStrip In Controls.OfType(Of ToolStrip)()
                If Not strip.AutoSize Then strip.Size = strip.GetPreferredSize(Size.Empty)
            Next
            MyBase.OnLayout(levent)
        End Sub

    End Class

    Public Class ToolStripEx
        Inherits ToolStrip

        Public Enum ColorScheme
            Managed
        End Enum

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Image As Image

        ' Mono sizes a horizontal strip for one line of small items; ribbon items are taller.
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim preferred As Size = MyBase.GetPreferredSize(proposedSize)
            For Each item As ToolStripItem In Items
                If item.Available Then
                    Dim height As Integer = item.GetPreferredSize(Size.Empty).Height + item.Margin.Vertical + Padding.Vertical
                    preferred.Height = Math.Max(preferred.Height, height)
                End If
            Next
            Return preferred
        End Function

    End Class

    ' A group of items stacked inside a ribbon tool strip.
    Public Class ToolStripPanelItem
        Inherits ToolStripControlHost

        Public Sub New()
            MyBase.New(New ToolStrip())
            PanelStrip.AutoSize = False
            PanelStrip.Dock = DockStyle.None
            PanelStrip.GripStyle = ToolStripGripStyle.Hidden
            PanelStrip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            AddHandler PanelStrip.ItemAdded, AddressOf OnItemAdded
            ' Mono's finalizer would take the hosted strip apart after the display is gone.
            GC.SuppressFinalize(Me)
        End Sub

        Friend ReadOnly Property PanelStrip As ToolStrip
            Get
                Return CType(Control, ToolStrip)
            End Get
        End Property

        Public ReadOnly Property Items As ToolStripItemCollection
            Get
                Return PanelStrip.Items
            End Get
        End Property

        Public Property LayoutStyle As ToolStripLayoutStyle
            Get
                Return PanelStrip.LayoutStyle
            End Get
            Set(value As ToolStripLayoutStyle)
                PanelStrip.LayoutStyle = value
            End Set
        End Property

        Public Property Transparent As Boolean

        ' As large as all the items need, stacked or in a row. Mono's own measure leaves out the
        ' items its last layout put on the overflow, and leaves the hosted strip's size to the host.
        Public Overrides Function GetPreferredSize(constrainingSize As Size) As Size
            Dim vertical As Boolean = PanelStrip.LayoutStyle <> ToolStripLayoutStyle.HorizontalStackWithOverflow
            Dim total As Size = PanelStrip.Padding.Size + New Size(4, 4)
            Dim width As Integer = 0
            Dim height As Integer = 0
            For Each item As ToolStripItem In PanelStrip.Items
                Dim itemSize As Size = If(item.AutoSize, item.GetPreferredSize(Size.Empty), item.Size) + item.Margin.Size
                If vertical Then
                    width = Math.Max(width, itemSize.Width)
                    height += itemSize.Height
                Else
                    width += itemSize.Width
                    height = Math.Max(height, itemSize.Height)
                End If
            Next
            Return total + New Size(width, height)
        End Function

        ' A hosted control takes its item's size: Mono keeps the size it had when it was laid out with
        ' no room, before the strip had its own.
        Protected Overrides Sub OnBoundsChanged()
            MyBase.OnBoundsChanged()
            PanelStrip.Size = Size
            PanelStrip.PerformLayout()
            For Each item As ToolStripItem In PanelStrip.Items
                If TypeOf item Is ToolStripControlHost Then CType(item, ToolStripControlHost).Control.Size = item.Size
            Next
        End Sub

        ' A click on a hosted control is a click on its item, which Mono does not pass on.
        Private Sub OnItemAdded(sender As Object, e As ToolStripItemEventArgs)
            Dim host As ToolStripControlHost = TryCast(e.Item, ToolStripControlHost)
            If host IsNot Nothing Then AddHandler host.Control.Click, Sub() host.PerformClick()
        End Sub

    End Class

    ' A quick-access button that stands for another item and clicks it.
    Public Class QuickButtonReflectable
        Inherits ToolStripButton

        Private ReadOnly m_item As ToolStripItem

        Public Sub New(item As ToolStripItem)
            m_item = item
            Reflect()
        End Sub

        Friend Sub Reflect()
            Text = m_item.Text
            Image = m_item.Image
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            m_item.PerformClick()
        End Sub

    End Class

    ' A quick-access split button that stands for another split button: its button clicks the
    ' source's button, and its drop-down offers copies of the source's drop-down items.
    Public Class QuickSplitButtonReflectable
        Inherits ToolStripSplitButton

        Private ReadOnly m_item As ToolStripItem

        Public Sub New(item As ToolStripItem)
            m_item = item
            Reflect()
        End Sub

        Friend Sub Reflect()
            Text = m_item.Text
            Image = m_item.Image
            DropDownItems.Clear()
            If TypeOf m_item Is ToolStripDropDownItem Then
                For Each source As ToolStripItem In CType(m_item, ToolStripDropDownItem).DropDownItems
                    Dim copy As New ToolStripMenuItem(source.Text, source.Image)
                    copy.Tag = source
                    AddHandler copy.Click, AddressOf OnCopyClick
                    DropDownItems.Add(copy)
                Next
            End If
        End Sub

        Protected Overrides Sub OnButtonClick(e As EventArgs)
            MyBase.OnButtonClick(e)
            If TypeOf m_item Is ToolStripSplitButton Then
                CType(m_item, ToolStripSplitButton).PerformButtonClick()
            Else
                m_item.PerformClick()
            End If
        End Sub

        Private Sub OnCopyClick(sender As Object, e As EventArgs)
            CType(CType(sender, ToolStripItem).Tag, ToolStripItem).PerformClick()
        End Sub

    End Class

End Namespace
