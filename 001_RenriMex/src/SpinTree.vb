' Builds a tree view from spin text: a root Article node, one node per paragraph and nested nodes
' for brace groups. BuildTree clears the view and calls DoBuildTree, which recurses into each
' balanced {...} group whose inner text GlobalVars.IsMultiSpin rejects.
Imports System.Text

Partial Public Class SpinTree

	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
	End Sub
	
    Public Sub BuildTree(ByVal spinText As String)
        tvwSpin.Nodes.Clear()

        Me.DoBuildTree(spinText, tvwSpin.Nodes.Add("Article"))
    End Sub

    Private Sub DoBuildTree(ByVal spinText As String, ByRef parentNode As TreeNode)
        Dim _index As Integer
        Dim _lastIndex As Integer
        Dim _depth As Integer = 0
        Dim _newNode As TreeNode
        Dim _paragraphs() As String
        Dim _spinText As String = ""
        Dim _builder As New StringBuilder

        'split into its different paragraphs
        spinText = spinText.Replace(vbCrLf, Chr(10))

        ' Each LF-separated line, even an empty one, becomes a paragraph node.
        _paragraphs = spinText.Split(Chr(10))
        For Each _paraText As String In _paragraphs
            _newNode = parentNode.Nodes.Add(_paraText)
            _lastIndex = 0
            _builder.Length = 0

            _index = _paraText.IndexOf("{")
            While _index > -1
                _spinText = ""
                ' Counts brace depth from the opening brace, so the group ends where depth returns
                ' to zero; in "a {x|y} b" that gives _lastIndex 7 and inner text "x|y".
                For ii As Integer = _index To _paraText.Length - 1
                    If _paraText.Substring(ii, 1) = "{" Then
                        _depth += 1
                    ElseIf _paraText.Substring(ii, 1) = "}" Then
                        _depth -= 1

                        If _depth = 0 Then
                            _lastIndex = ii + 1
                            _spinText = _paraText.Substring(_index, _lastIndex - _index)

                            _spinText = _spinText.Substring(1, _spinText.Length - 2)

                            If GlobalVars.IsMultiSpin(_spinText) Then
                                _builder.Append(_spinText)
                            Else
                                Me.DoBuildTree(_spinText, _newNode)
                            End If

                            Exit For
                        End If
                    End If
                Next

                ' An unclosed brace stops the scan; depth is reset for the next paragraph, and the
                ' text from that brace on is kept.
                If _depth <> 0 Then
                    _depth = 0
                    _lastIndex = _index
                    Exit While
                End If

                _index = _paraText.IndexOf("{", _lastIndex)
            End While

            ' The last child holds the collected multi-spin contents plus the text after the last
            ' closed group.
            _builder.Append(_paraText.Substring(_lastIndex))
            _newNode.Nodes.Add(_builder.ToString)

        Next

    End Sub
End Class
