''' <summary>
''' Shows the result page of a Copyscape check.
''' </summary>
Public Class Copyscape
    Inherits System.Windows.Forms.Form

    Public Sub LoadHTML(ByVal html As String)
        Throw New NotImplementedException()
    End Sub

End Class
