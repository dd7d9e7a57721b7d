' Stand-in for Syncfusion Windows Forms (not served by any registry): the docking manager and its
' client panel (Syncfusion.Windows.Forms.Tools). The manager docks the controls it is given at the
' sides of its host (the first on the left, later ones on the right); the client panel fills the
' room that is left. A hidden docked control leaves a tab with its dock label on its edge.

Namespace Syncfusion.Windows.Forms.Tools

    Public Enum CaptionButtonType
        Close
        Maximize
        Menu
        Pin
        Restore
    End Enum

    Public Class CaptionButton

        Friend ReadOnly ButtonType As CaptionButtonType
        Friend ReadOnly ButtonName As String

        Public Sub New(type As CaptionButtonType, name As String)
            ButtonType = type
            ButtonName = name
        End Sub

    End Class

    Public Class CaptionButtonsCollection

        Private ReadOnly m_buttons As New List(Of CaptionButton)

        Public Function Add(button As CaptionButton) As Integer
            m_buttons.Add(button)
            Return m_buttons.Count - 1
        End Function

        ' Takes the other collection's buttons; one of the same name is replaced only if replace is True.
        Public Sub MergeWith(other As CaptionButtonsCollection, replace As Boolean)
            For Each button As CaptionButton In other.m_buttons
                Dim index As Integer = m_buttons.FindIndex(Function(b) b.ButtonName = button.ButtonName)
                If index < 0 Then
                    m_buttons.Add(button)
                ElseIf replace Then
                    m_buttons(index) = button
                End If
            Next
        End Sub

    End Class

    Public Class DockingClientPanel
        Inherits Panel

        Public Sub New()
            Dock = DockStyle.Fill
        End Sub

        ' Front of the z-order, so the docked controls around it are laid out first.
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then BringToFront()
        End Sub

    End Class

    ' The tab a hidden docked control leaves on its edge of the host: its dock label, written
    ' along the edge.
    Friend Class DockTab
        Inherits Control

        Public Sub New(label As String)
            Text = label
            Width = Font.Height + 8
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.Etched)
            e.Graphics.TranslateTransform(Width, 0)
            e.Graphics.RotateTransform(90)
            Using brush As New SolidBrush(ForeColor)
                e.Graphics.DrawString(Text, Font, brush, 6, 4)
            End Using
        End Sub

    End Class

    Public Class DockingManager
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly m_docked As New List(Of Control)
        Private ReadOnly m_shown As New Dictionary(Of Control, Boolean)
        Private ReadOnly m_labels As New Dictionary(Of Control, String)
        Private ReadOnly m_tabs As New Dictionary(Of Control, DockTab)
        Private m_host As Control

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
            CaptionButtons = New CaptionButtonsCollection()
        End Sub

        Public ReadOnly Property CaptionButtons As CaptionButtonsCollection
        Public Property ActiveCaptionFont As Font
        Public Property InActiveCaptionFont As Font
        Public Property CloseEnabled As Boolean
        Public Property DockLayoutStream As MemoryStream
        Public Property MetroColor As Color
        Public Property Office2007MdiChildForm As Boolean
        Public Property PersistState As Boolean
        Public Property ReduceFlickeringInRtl As Boolean
        Public Property VisualStyle As VisualStyle

        Public Property HostControl As Control
            Get
                Return m_host
            End Get
            Set(value As Control)
                m_host = value
                For Each docked As Control In m_docked
                    PlaceInHost(docked)
                Next
            End Set
        End Property

        Public Sub SetEnableDocking(control As Control, value As Boolean)
            If value Then
                If Not m_docked.Contains(control) Then
                    m_docked.Add(control)
                    m_shown(control) = True
                    m_tabs(control) = NewTab(control)
                End If
                PlaceInHost(control)
            ElseIf m_docked.Remove(control) Then
                m_shown.Remove(control)
                control.Dock = DockStyle.None
                m_tabs(control).Dispose()
                m_tabs.Remove(control)
            End If
        End Sub

        ' The label names the control's tab.
        Public Sub SetDockLabel(control As Control, label As String)
            m_labels(control) = label
        End Sub

        ' The caption buttons belong to a caption bar the stand-in does not draw.
        Public Sub SetCustomCaptionButtons(control As Control, buttons As CaptionButtonsCollection)
        End Sub

        ' An auto-hidden control starts hidden, until ActivateControl, LoadDockState or its tab shows it.
        Public Sub SetAutoHideOnLoad(control As Control, value As Boolean)
            If m_docked.Contains(control) Then SetShown(control, Not value)
        End Sub

        Public Sub ActivateControl(control As Control)
            If m_docked.Contains(control) Then SetShown(control, True)
            control.Focus()
        End Sub

        ' Keeps whether each docked control is shown, and its size.
        Public Sub SaveDockState(serializer As Syncfusion.Runtime.Serialization.AppStateSerializer)
            For Each docked As Control In m_docked
                serializer.SetValue(StateKey(docked, "Visible"), m_shown(docked).ToString())
                serializer.SetValue(StateKey(docked, "Width"), docked.Width.ToString())
                serializer.SetValue(StateKey(docked, "Height"), docked.Height.ToString())
            Next
        End Sub

        ' Returns False, changing nothing, when the serializer holds no state for these controls.
        Public Function LoadDockState(serializer As Syncfusion.Runtime.Serialization.AppStateSerializer) As Boolean
            Dim found As Boolean = False
            For Each docked As Control In m_docked
                Dim visible As String = serializer.GetValue(StateKey(docked, "Visible"))
                Dim width As String = serializer.GetValue(StateKey(docked, "Width"))
                Dim height As String = serializer.GetValue(StateKey(docked, "Height"))
                If visible Is Nothing OrElse width Is Nothing OrElse height Is Nothing Then Continue For
                found = True
                docked.Size = New Size(CInt(width), CInt(height))
                SetShown(docked, CBool(visible))
            Next
            Return found
        End Function

        Private Function StateKey(control As Control, name As String) As String
            Return "DockingManager." & control.Name & "." & name
        End Function

        Private Sub SetShown(control As Control, shown As Boolean)
            m_shown(control) = shown
            control.Visible = shown
            m_tabs(control).Visible = Not shown
        End Sub

        ' A click on the tab shows its control.
        Private Function NewTab(control As Control) As DockTab
            Dim label As String = Nothing
            m_labels.TryGetValue(control, label)
            Dim tab As New DockTab(label) With {.Visible = False}
            AddHandler tab.Click, Sub() SetShown(control, True)
            Return tab
        End Function

        Private Sub PlaceInHost(control As Control)
            If m_host Is Nothing Then Return
            If m_docked.IndexOf(control) = 0 Then
                control.Dock = DockStyle.Left
            Else
                control.Dock = DockStyle.Right
            End If
            If control.Parent IsNot m_host Then m_host.Controls.Add(control)
            ' After the control, so it docks first, on the outer side.
            m_tabs(control).Dock = control.Dock
            If m_tabs(control).Parent IsNot m_host Then m_host.Controls.Add(m_tabs(control))
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
