' Lets the user choose which toolbar icons to show, as a list of "1"/"0" flags with one flag per
' image. LoadIcons must run before the form loads, since the load handler reads m_icons by image
' index; edits change only the copied list, and Save hands that list to the owning MainForm.
Partial Public Class ToolbarIcons
	Public Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()
	End Sub
	
    Public m_icons As New ArrayList

    Public Sub LoadIcons(ByRef icons As ArrayList)
        ' Keeps a copy of the caller's list, so checkbox changes reach the caller only
        ' on Save.
        m_icons = New ArrayList(icons)
    End Sub

    Public Sub ToolbarIconsLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim _iconNames As New ArrayList
        Dim _li As ListViewItem

        ' Suppresses LvwIconsItemChecked while items are added, so setting Checked from m_icons
        ' does not write back into the list.
        m_loading = True

        _iconNames.Add("Copy Article To Clipboard")
        _iconNames.Add("Export To Different Spin Format")
        _iconNames.Add("Show Article Directory")
        _iconNames.Add("Replace My Favorites")
        _iconNames.Add("Replace Everyone's Favorites")
        _iconNames.Add("Auto-Select Synonyms")
        _iconNames.Add("Manage My Favorites")
        _iconNames.Add("Replace Token")
        _iconNames.Add("Remove Original Word From All Spins")
        _iconNames.Add("Spin Selected Paragraphs Together")

        _iconNames.Add("Copy")
        _iconNames.Add("Cut")
        _iconNames.Add("Paste")
        _iconNames.Add("Undo")
        _iconNames.Add("Redo")
        _iconNames.Add("Find")
        _iconNames.Add("Check Spelling")

        ' One row per image; the image list must not hold more images than the 17 names or the
        ' entries in m_icons, or the indexed reads fail.
        For ii As Integer = 0 To images.Images.Count - 1
            _li = lvwIcons.Items.Add("", ii)
            _li.SubItems.Add(_iconNames.Item(ii))

            ' Any value other than "1" leaves the icon unchecked.
            If m_icons.Item(ii) = "1" Then
                _li.Checked = True
            Else
                _li.Checked = False
            End If
        Next

        m_loading = False

    End Sub

    Public m_loading As Boolean = False
    Public Sub BtnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Public Sub BtnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The owner must be a MainForm, or the cast throws.
        Dim pp As MainForm = CType(Me.Owner, MainForm)

        pp.m_icons = Me.m_icons
        Me.Close()
    End Sub

    Public Sub LvwIconsItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
        If Not m_loading Then
            If e.Item.Checked Then
                m_icons.Item(e.Item.Index) = "1"
            Else
                m_icons.Item(e.Item.Index) = "0"
            End If
        End If
    End Sub
    
End Class
