' Stand-in for Syncfusion Windows Forms (not served by any registry): the button and the
' appearance enums of the Syncfusion.Windows.Forms namespace, as the designers use them.

Namespace Syncfusion.Windows.Forms

    Public Enum ButtonAppearance
        Metro
        Office2007
        ThemesOffice2007
    End Enum

    Public Enum ButtonAdvBorderStyle
        None
    End Enum

    Public Enum Office2007Theme
        Black
    End Enum

    Public Enum OfficeScrollBars
        Office2007
    End Enum

    Public Enum VisualStyle
        Office2010
    End Enum

    ' A plain button; the appearance settings are kept but draw nothing different.
    Public Class ButtonAdv
        Inherits Button

        Public Property Appearance As ButtonAppearance
        Public Property BorderStyleAdv As ButtonAdvBorderStyle
        Public Property UseVisualStyle As Boolean

    End Class

End Namespace
