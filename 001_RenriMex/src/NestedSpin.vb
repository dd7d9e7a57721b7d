''' <summary>
''' Lays out NestedFlowList columns side by side in flowNestedSpin, where each column's lstSyns.Tag
''' holds its 1-based position. LoadText resets to one column and fills it. Clicking a selected
''' item, or resting the pointer on one for 300 ms as checked by the timer, drops every column after
''' the clicked one and opens a new column for that item's text. The mouse handlers record the last
''' list and move time that TimerTick reads, and SpinChanged carries the first column's spin text.
''' </summary>
Public Class NestedSpin
  Public Event SpinChanged(ByVal spinText As String)
  Public Sub New()
    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Public Sub NestedSpinResize(ByVal sender As Object, ByVal e As System.EventArgs)
    For Each lst As NestedFlowList In Me.flowNestedSpin.Controls
      lst.Height = Me.flowNestedSpin.Height
    Next
  End Sub
  Public Sub ClearItems()
    Dim lst As New NestedFlowList
    lst.SetParents(Me)
    lst.lstSyns.Tag = 1

    ' Dispose takes a control out of its parent's collection, so the count falls to zero;
    ' m_lastListBox is cleared so the timer stops reading a disposed list.
    While Me.flowNestedSpin.Controls.Count > 0
      Me.flowNestedSpin.Controls(0).Dispose()
    End While
    m_lastListBox = Nothing
    Me.flowNestedSpin.Controls.Add(lst)
    lst.Height = Me.flowNestedSpin.Height
    AddHandler lst.lstSyns.Click, AddressOf HandleMouseClick
    AddHandler lst.lstSyns.MouseMove, AddressOf HandleMouseMove
    AddHandler lst.lstSyns.MouseEnter, AddressOf HandleMouseEnter
    Me.timer.Enabled = True

  End Sub
  Private m_currentHoverIdx As Integer
  Private m_lastListBox As ListBox
  Private m_lastMouseMove As Date

  Public Sub HandleMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    m_lastListBox = sender
    m_lastMouseMove = Date.Now
  End Sub
  Public Sub HandleMouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim lst As ListBox = sender
    Dim pt As Point = lst.PointToClient(Cursor.Position)
    Dim i As Integer = lst.IndexFromPoint(pt)
    Dim currentLvl As Integer = lst.Tag
    Dim flowList As New NestedFlowList
    If i > -1 Then
      m_currentHoverIdx = i
      ' Trims to currentLvl columns, e.g. a click in the column tagged 2 of four removes columns 4
      ' and 3, leaving the clicked column last so it becomes the new column's previous list.
      While flowNestedSpin.Controls.Count > currentLvl
        Dim removed As Control = flowNestedSpin.Controls(flowNestedSpin.Controls.Count - 1)
        flowNestedSpin.Controls.RemoveAt(flowNestedSpin.Controls.Count - 1)
        If removed.Contains(m_lastListBox) Then m_lastListBox = Nothing
        removed.Dispose()
      End While
      ' Only a selected item opens a child column; a click that deselects it just closes the
      ' columns after it.
      If lst.SelectedIndices.Contains(i) Then
        flowList.Height = flowNestedSpin.Height
        flowList.lstSyns.Tag = currentLvl + 1
        flowList.SetParents(Me, Me.flowNestedSpin.Controls.Item(flowNestedSpin.Controls.Count - 1), i)
        flowList.LoadText(lst.Items(i), currentLvl + 1)
        AddHandler flowList.lstSyns.Click, AddressOf HandleMouseClick
        AddHandler flowList.lstSyns.MouseMove, AddressOf HandleMouseMove
        AddHandler flowList.lstSyns.MouseEnter, AddressOf HandleMouseEnter
        flowNestedSpin.Controls.Add(flowList)
      End If
    End If

  End Sub
  Public Sub HandleMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Entering a list forgets the last expanded index, so resting on any item other than index 0
    ' counts as a new item for the timer.
    m_currentHoverIdx = 0
  End Sub
  Public Sub LoadText(ByVal spinText As String)
    ClearItems()
    Dim lst As NestedFlowList = Me.flowNestedSpin.Controls(0)
    lst.LoadText(spinText, 0)
  End Sub

  Public Sub RaiseSpinChanged(ByVal sender As NestedFlowList)
    RaiseEvent SpinChanged(sender.GetSpin)
  End Sub
  Public Sub FlowNestedSpinMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    'prevents the hand from showing, like in a link
    Me.Cursor = Cursors.Default
  End Sub

  Public Sub TimerTick(ByVal sender As Object, ByVal e As System.EventArgs)
    If m_lastListBox IsNot Nothing Then
      Dim pt As Point = m_lastListBox.PointToClient(Cursor.Position)
      Dim i As Integer = m_lastListBox.IndexFromPoint(pt)
      If i <> m_currentHoverIdx Then
        ' Expands only after 300 ms without mouse movement over a selected item; HandleMouseClick
        ' then sets m_currentHoverIdx to that item, so later ticks do not repeat it.
        If Date.Now.Subtract(m_lastMouseMove).TotalMilliseconds >= 300 AndAlso i > -1 AndAlso m_lastListBox.SelectedIndices.Contains(i) Then
          HandleMouseClick(m_lastListBox, e)
        End If
      End If
    End If
  End Sub
End Class
