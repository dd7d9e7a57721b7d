''' <summary>
''' Shows one column of spin alternatives in lstSyns, with "(blank)" first, the loaded terms
''' selected and any known synonyms of the first term added unselected. LoadText fills the column
''' from spin text, and GetSpin turns the current selections back into spin text. A column opened
''' for an item of another column keeps that column as m_previous and the item's position as
''' m_parentIndex. Any selection change rewrites that item with this column's spin text and repeats
''' upward, until the first column asks its NestedSpin to raise SpinChanged, so SetParents must be
''' called before selections change.
''' </summary>
Public Class NestedFlowList
  Private m_parent As NestedSpin
  Private m_previous As NestedFlowList
  Private m_parentIndex As Integer
  Private m_level As Integer

  Private m_loadingSpinText As Boolean = False

  Public Sub New()
    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub
  ''' <summary>
  ''' Passing no previous column marks this as the first column, which reports straight to the
  ''' NestedSpin.
  ''' </summary>
  Public Sub SetParents(ByRef parentNestedSpin As NestedSpin, Optional ByRef parentNestedFlowList As NestedFlowList = Nothing, Optional ByVal parentIndex As Integer = 0)
    m_parent = parentNestedSpin
    m_previous = parentNestedFlowList
    m_parentIndex = parentIndex
  End Sub

  Public Function GetSpin() As String
    Dim spinText As New System.Text.StringBuilder

    ' Several selections become one alternation, e.g. "(blank)", "big", "large" gives
    ' "{|big|large}"; "(blank)" adds an empty alternative but still gets its separator.
    If Me.lstSyns.SelectedItems.Count > 1 Then
      spinText.Append("{")
      For i As Integer = 0 To Me.lstSyns.SelectedItems.Count - 1
        If Me.lstSyns.SelectedItems.Item(i) <> "(blank)" Then spinText.Append(Me.lstSyns.SelectedItems.Item(i))
        If i < Me.lstSyns.SelectedItems.Count - 1 Then
          spinText.Append("|")
        End If
      Next
      spinText.Append("}")
    Else
      ' A single selection is used as it is; "(blank)" or no selection gives empty text.
      If Me.lstSyns.SelectedItems.Count = 1 AndAlso Me.lstSyns.SelectedItems.Item(0) <> "(blank)" Then
        spinText.Append(Me.lstSyns.SelectedItems.Item(0))
      End If
    End If

    Return spinText.ToString
  End Function

  Public Sub LoadText(ByVal spinText As String, ByVal level As Integer)
    Dim terms As ArrayList
    If spinText.StartsWith("{") And spinText.EndsWith("}") Then
      terms = SpinFunctions.ParseSpin(spinText)
    Else
      terms = New ArrayList
      terms.Add(spinText)
    End If
    m_level = level
    ' The flag makes the selection-changed handler ignore the selections LoadSyns makes, so
    ' loading pushes no text to parent columns.
    m_loadingSpinText = True
    LoadSyns(terms, level)
    m_loadingSpinText = False 'now once selections are made, we want to raise the events
  End Sub
  Private Sub LoadSyns(ByRef terms As ArrayList, ByVal level As Integer)
    Me.lstSyns.Items.Clear()
    Me.lstSyns.Items.Add("(blank)")
    Dim i As Integer
    For i = 0 To terms.Count - 1
      Dim term As String = terms(i)
      If term.Length > 0 Then
        Dim idx As Integer = Me.lstSyns.Items.Add(term)
        Me.lstSyns.SelectedIndices.Add(idx)
      End If
    Next
    ' The first term's capitalisation decides how added synonyms are cased: with a space and
    ' unchanged by Proper they get Proper, otherwise an upper non-digit first character
    ' capitalises their first letter, e.g. root "Big" turns synonym "large" into "Large".
    Dim root As String = terms(0)

    Dim bProper As Boolean
    Dim bCapped As Boolean

    If root.IndexOf(" ") > -1 And Proper(root, False) = root Then
      bProper = True
    ElseIf root.Length > 0 AndAlso root.Substring(0, 1) = root.Substring(0, 1).ToUpper AndAlso Not IsNumeric(root.Substring(0, 1)) Then
      bCapped = True
    End If
    If g_synonyms.ContainsKey(root.ToLower) Then
      Dim syns As String()
      syns = g_synonyms.Item(root.ToLower).Split("|")
      For Each syn As String In syns
        If syn.Length > 0 Then
          If bProper Then
            syn = Proper(syn, False)
          ElseIf bCapped Then
            syn = syn.Substring(0, 1).ToUpper + syn.Substring(1)
          End If
          ' FindStringExact ignores case, so a synonym differing only in case from an existing
          ' item is not added.
          If lstSyns.FindStringExact(syn.ToLower) = -1 Then
            lstSyns.Items.Add(syn)
          End If
        End If
      Next

    End If
  End Sub

  ''' <summary>
  ''' Called by a child column: index is the item the child was opened for, which takes the child's
  ''' spin text and is selected before the change climbs one more level.
  ''' </summary>
  Public Sub UpdateSelectedItem(ByVal spinText As String, ByVal index As Integer)
    Me.lstSyns.Items.Item(index) = spinText
    Me.lstSyns.SelectedIndices.Add(index)
    If m_previous Is Nothing Then
      m_parent.RaiseSpinChanged(Me)
    Else
      m_previous.UpdateSelectedItem(Me.GetSpin, m_parentIndex)
    End If

  End Sub

  Public Sub LstSynsSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not m_loadingSpinText Then
      If m_previous Is Nothing Then
        m_parent.RaiseSpinChanged(Me)
      Else
        m_previous.UpdateSelectedItem(Me.GetSpin, m_parentIndex)
      End If
    End If
  End Sub

  Public Sub TxtAddKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    If e.KeyCode = Keys.Enter Then
      AddText()
    End If
  End Sub
  Public Sub AddText()
    ' A typed term already in the list, matched ignoring case, is selected instead of added again.
    Dim i As Integer = lstSyns.FindStringExact(txtAdd.Text.Trim)
    If i = -1 Then
      lstSyns.SelectedIndices.Add(lstSyns.Items.Add(txtAdd.Text.Trim))
    Else
      lstSyns.SelectedIndices.Add(i)
    End If
    txtAdd.Text = ""
  End Sub

  Public Sub BtnAddClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    AddText()
  End Sub

  Public Sub TxtAddPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
    If e.KeyCode = Keys.Enter Then
      AddText()
    End If
  End Sub
  Public Sub LstSynsMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    'prevents the hand from showing, like in a link
    Me.Cursor = Cursors.Default
  End Sub
End Class
