Public Class StringLenComparer
    Implements IComparer

    ''' <summary>
    ''' Orders by length alone, shortest first. Anything that is not a String fails the DirectCast.
    ''' </summary>
    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim xs As String = DirectCast(x, String)
        Dim ys As String = DirectCast(y, String)

        If xs.Length < ys.Length Then
            Return -1
        ElseIf xs.Length = ys.Length Then
            Return 0
        Else
            Return 1
        End If
    End Function

End Class
