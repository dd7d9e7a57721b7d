' Stand-in for Syncfusion Windows Forms (not served by any registry): the tree view and its nodes
' (Syncfusion.Windows.Forms.Tools). A Windows Forms TreeView inside a UserControl shows the nodes;
' each TreeNodeAdv keeps a TreeNode that mirrors it.

Namespace Syncfusion.Windows.Forms.Tools

    ''' <summary>
    ''' A Windows Forms TreeView fills the user control and does the drawing, selection and label
    ''' editing; every TreeNodeAdv owns one TreeNode whose Tag points back to it, which is how the
    ''' selected node and edited labels are mapped back. Adding a node through a collection tied to
    ''' a tree first takes it out of any collection it was in, then moves its TreeNode under that
    ''' collection's TreeNode list and records the owning collection and parent. Text, colour and
    ''' the first left image index are copied to the TreeNode when set, and the new text of a label
    ''' edit is written back only once the TreeView accepts it.
    ''' </summary>
    Public Enum TreeStyle
        [Default]
    End Enum

    Public Delegate Sub TreeNodeAdvEditEventHandler(sender As Object, e As TreeNodeAdvEditEventArgs)

    Public Class TreeNodeAdvEditEventArgs
        Inherits EventArgs
    End Class

    Public Class TreeViewAdv
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly m_tree As New TreeView()
        Private ReadOnly m_nodes As TreeNodeAdvCollection
        Private m_leftImageList As ImageList

        ' Raised after a label edit started by BeginEdit is accepted; the node then holds the new text.
        Public Event NodeEditorValidated As TreeNodeAdvEditEventHandler

        Public Sub New()
            m_tree.Dock = DockStyle.Fill
            m_tree.HideSelection = False
            Controls.Add(m_tree)
            m_nodes = New TreeNodeAdvCollection(Nothing, m_tree.Nodes)
            HelpTextControl = New Label()
            ToolTipControl = New Label()
            AddHandler m_tree.NodeMouseClick, AddressOf OnTreeNodeMouseClick
            AddHandler m_tree.AfterLabelEdit, AddressOf OnTreeAfterLabelEdit
        End Sub

        ' The top-level nodes.
        Public ReadOnly Property Nodes As TreeNodeAdvCollection
            Get
                Return m_nodes
            End Get
        End Property

        Public Property SelectedNode As TreeNodeAdv
            Get
                Return TreeNodeAdv.FromViewNode(m_tree.SelectedNode)
            End Get
            Set(value As TreeNodeAdv)
                If value Is Nothing Then
                    m_tree.SelectedNode = Nothing
                ElseIf value.ViewNode.TreeView Is m_tree Then
                    m_tree.SelectedNode = value.ViewNode
                End If
            End Set
        End Property

        Public Property LeftImageList As ImageList
            Get
                Return m_leftImageList
            End Get
            Set(value As ImageList)
                m_leftImageList = value
                m_tree.ImageList = value
            End Set
        End Property

        Public Property HideSelection As Boolean
            Get
                Return m_tree.HideSelection
            End Get
            Set(value As Boolean)
                m_tree.HideSelection = value
            End Set
        End Property

        Public Property LabelEdit As Boolean
            Get
                Return m_tree.LabelEdit
            End Get
            Set(value As Boolean)
                m_tree.LabelEdit = value
            End Set
        End Property

        Public ReadOnly Property HelpTextControl As Label
        Public ReadOnly Property ToolTipControl As Label
        ''' <summary>
        ''' These appearance and behaviour settings are only stored: nothing in this stub reads
        ''' them, so they leave the tree as the plain TreeView shows it, unlike Syncfusion, where
        ''' they change how the tree looks and acts.
        ''' </summary>
        Public Property CanSelectDisabledNode As Boolean
        Public Property GridOfficeScrollBars As OfficeScrollBars
        Public Property MetroColor As Color
        Public Property Office2007ScrollBars As Boolean
        Public Property ShowFocusRect As Boolean
        Public Property Style As TreeStyle

        ' Starts editing the label of the selected node.
        Public Sub BeginEdit()
            If m_tree.SelectedNode Is Nothing Then Return
            m_tree.LabelEdit = True
            m_tree.SelectedNode.BeginEdit()
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            m_tree.ContextMenuStrip = ContextMenuStrip
        End Sub

        ' A click on a node selects it first, then Click is raised with the mouse details.
        Private Sub OnTreeNodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
            m_tree.SelectedNode = e.Node
            OnClick(New MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
        End Sub

        Private Sub OnTreeAfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs)
            If e.CancelEdit OrElse e.Label Is Nothing Then Return
            Dim node As TreeNodeAdv = TreeNodeAdv.FromViewNode(e.Node)
            If node Is Nothing Then Return
            node.SetEditedText(e.Label)
            RaiseEvent NodeEditorValidated(Me, New TreeNodeAdvEditEventArgs())
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class TreeNodeAdv

        Private ReadOnly m_viewNode As New TreeNode()
        Private ReadOnly m_nodes As TreeNodeAdvCollection
        Private m_text As String = ""
        Private m_textColor As Color = Color.Empty
        Private m_leftImageIndices As Integer()
        Private m_parent As TreeNodeAdv

        Public Sub New()
            m_viewNode.Tag = Me
            m_nodes = New TreeNodeAdvCollection(Me, m_viewNode.Nodes)
        End Sub

        Public Property Tag As Object

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(value As String)
                m_text = value
                m_viewNode.Text = value
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return m_textColor
            End Get
            Set(value As Color)
                m_textColor = value
                m_viewNode.ForeColor = value
            End Set
        End Property

        ' The first index picks the image shown from the tree's LeftImageList.
        Public Property LeftImageIndices As Integer()
            Get
                Return m_leftImageIndices
            End Get
            Set(value As Integer())
                m_leftImageIndices = value
                Dim index As Integer = -1
                If value IsNot Nothing AndAlso value.Length > 0 Then index = value(0)
                m_viewNode.ImageIndex = index
                m_viewNode.SelectedImageIndex = index
            End Set
        End Property

        Public ReadOnly Property Nodes As TreeNodeAdvCollection
            Get
                Return m_nodes
            End Get
        End Property

        ' Nothing for a top-level node or one in no tree.
        Public ReadOnly Property Parent As TreeNodeAdv
            Get
                Return m_parent
            End Get
        End Property

        Public Sub ExpandAll()
            m_viewNode.ExpandAll()
        End Sub

        Friend ReadOnly Property ViewNode As TreeNode
            Get
                Return m_viewNode
            End Get
        End Property

        Friend Property OwnerCollection As TreeNodeAdvCollection

        Friend Sub SetParent(parent As TreeNodeAdv)
            m_parent = parent
        End Sub

        ' The tree node already shows the edited label.
        Friend Sub SetEditedText(text As String)
            m_text = text
        End Sub

        Friend Shared Function FromViewNode(node As TreeNode) As TreeNodeAdv
            If node Is Nothing Then Return Nothing
            Return TryCast(node.Tag, TreeNodeAdv)
        End Function

    End Class

    ' The children of a node or the top level of a tree. A collection made with New() is a plain
    ' list: adding a node to it leaves the node where it is in the tree.
    Public Class TreeNodeAdvCollection
        Implements IEnumerable

        Private ReadOnly m_list As New List(Of TreeNodeAdv)
        Private ReadOnly m_owner As TreeNodeAdv
        Private ReadOnly m_viewNodes As TreeNodeCollection

        Public Sub New()
        End Sub

        Friend Sub New(owner As TreeNodeAdv, viewNodes As TreeNodeCollection)
            m_owner = owner
            m_viewNodes = viewNodes
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TreeNodeAdv
            Get
                Return m_list(index)
            End Get
        End Property

        Public Function Add(node As TreeNodeAdv) As Integer
            If m_viewNodes IsNot Nothing Then
                If node.OwnerCollection IsNot Nothing Then node.OwnerCollection.Remove(node)
                node.OwnerCollection = Me
                node.SetParent(m_owner)
                m_viewNodes.Add(node.ViewNode)
            End If
            m_list.Add(node)
            Return m_list.Count - 1
        End Function

        Public Sub Remove(node As TreeNodeAdv)
            If Not m_list.Remove(node) Then Return
            If m_viewNodes IsNot Nothing Then
                node.ViewNode.Remove()
                node.OwnerCollection = Nothing
                node.SetParent(Nothing)
            End If
        End Sub

        ' Walks a copy, so the loop body may change the collection.
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_list.ToArray().GetEnumerator()
        End Function

    End Class

End Namespace
