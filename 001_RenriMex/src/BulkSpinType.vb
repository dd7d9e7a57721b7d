''' <summary>
''' Chooses what a bulk spin does to the files of a folder.
''' </summary>
Public Class BulkSpinType
    Inherits System.Windows.Forms.Form

    Public SpinType As String = ""

End Class
