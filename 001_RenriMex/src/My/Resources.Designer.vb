Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("RenriMex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property document_new_5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_new_5"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_new_61() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_new_61"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property project_open_21() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("project_open_21"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property note_new() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("note_new"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
