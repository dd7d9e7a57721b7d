' Stand-in for Syncfusion Windows Forms (not served by any registry): the simple controls of
' Syncfusion.Windows.Forms.Tools (form, label, check box, text box, status strip, font list,
' tool strip combo and check box), each a plain Windows Forms control keeping the settings.

Namespace Syncfusion.Windows.Forms.Tools

    Public Class RibbonForm
        Inherits Form

        Public Enum AppearanceType
            Office2007
        End Enum

        Public Enum ColorSchemeType
            Blue
        End Enum

        Public Property Appearance As AppearanceType
        Public Property Borders As Padding
        Public Property ColorScheme As ColorSchemeType
        Public Property HelpButtonImage As Image

    End Class

    Public Class AutoLabel
        Inherits Label
    End Class

    Public Class CheckBoxAdv
        Inherits CheckBox
        Implements ISupportInitialize

        Public Property MetroColor As Color
        Public Property ThemesEnabled As Boolean

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class TextBoxExt
        Inherits TextBox
        Implements ISupportInitialize

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class StatusStripEx
        Inherits StatusStrip

        Public Property MetroColor As Color

    End Class

    ' Assigned to a Dock property; the value matches DockStyle.Bottom.
    Public Enum DockStyleEx
        Bottom = DockStyle.Bottom
    End Enum

    ' Lists the names of the installed font families.
    Public Class FontComboBox
        Inherits ComboBox

        Public Sub New()
            For Each family As FontFamily In FontFamily.Families
                Items.Add(family.Name)
            Next
        End Sub

    End Class

    Public Class ToolStripComboBoxEx
        Inherits ToolStripComboBox
    End Class

    ' A check box hosted in a tool strip.
    Public Class ToolStripCheckBox
        Inherits ToolStripControlHost

        Private m_lastState As CheckState

        Public Event CheckStateChanged As EventHandler

        ' Mono's check box raises only CheckedChanged when Checked is set or the box is clicked, so
        ' both events are watched and CheckStateChanged is raised once per change of state.
        Public Sub New()
            MyBase.New(New CheckBox())
            AddHandler CheckBoxControl.CheckStateChanged, AddressOf OnCheckBoxStateChanged
            AddHandler CheckBoxControl.CheckedChanged, AddressOf OnCheckBoxStateChanged
            ' Mono's finalizer would take the hosted box apart after the display is gone.
            GC.SuppressFinalize(Me)
        End Sub

        Private ReadOnly Property CheckBoxControl As CheckBox
            Get
                Return CType(Control, CheckBox)
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return CheckBoxControl.Checked
            End Get
            Set(value As Boolean)
                CheckBoxControl.Checked = value
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                Return CheckBoxControl.CheckState
            End Get
            Set(value As CheckState)
                CheckBoxControl.CheckState = value
            End Set
        End Property

        ' Mono leaves the hosted box's size to the host.
        Protected Overrides Sub OnBoundsChanged()
            MyBase.OnBoundsChanged()
            CheckBoxControl.Size = Size
        End Sub

        Private Sub OnCheckBoxStateChanged(sender As Object, e As EventArgs)
            If CheckBoxControl.CheckState = m_lastState Then Return
            m_lastState = CheckBoxControl.CheckState
            RaiseEvent CheckStateChanged(Me, e)
        End Sub

    End Class

End Namespace
