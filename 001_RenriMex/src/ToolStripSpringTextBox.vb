''' <summary>
''' ToolStripSpringTextBox stretches to fill the space left free on its ToolStrip.
''' </summary>
Public Class ToolStripSpringTextBox
    Inherits ToolStripTextBox

    Public Sub New()
        ' nothing to do.
    End Sub

    ''' <summary>
    ''' The ToolStrip layout sizes the item from this. Only the width is computed here.
    ''' </summary>
    Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size
        ' Use default size if the item is on the overflow menu or 
        ' ToolStripSpringTextBox is on the vertical ToolStrip.
        If Me.IsOnOverflow Or Me.Owner.Orientation = Orientation.Vertical Then
            Return Me.DefaultSize
        End If

        ' Declare a variable to store the total available width 
        ' as integer, Now it has the width of the ToolStrip.
        Dim width As Integer = Me.Owner.DisplayRectangle.Width

        ' Subtract the width of the overflow button if it is displayed.
        If Me.Owner.OverflowButton.Visible Then
            width = width - Me.Owner.OverflowButton.Width - _
                Me.Owner.OverflowButton.Margin.Horizontal
        End If

        ' Declare a variable that counts the ToolStripSpringTextBox items.
        ' Then iterate through each item on the ToolStrip.
        ' Get the total width of all the other items and subtract it from
        ' the total available width to determine the free width.
        ' Do not count hidden items of the overflow.
        Dim spring As Integer = 0
        Dim item As ToolStripItem
        For Each item In Me.Owner.Items
            ' Items moved to the overflow menu take no width on the strip itself.
            If item.IsOnOverflow Then Continue For
            If TypeOf item Is ToolStripSpringTextBox Then
                ' For ToolStripSpringTextBox, just subtract the margin 
                ' and increment the count.
                spring += 1
                ' Spring boxes count only their margins, so the leftover width is what they share.
                width = width - item.Margin.Horizontal
            Else
                ' If the item is not ToolStripSpringTextBox then 
                ' subtract its width and margin from the total width.
                width = width - item.Width - item.Margin.Horizontal
            End If
        Next ' the width now has the width of the extra space if any.

        ' Divide the extra width by the number of SpringTextBoxes.
        If spring > 1 Then
            ' With 300 pixels free and 2 spring boxes, each gets 150. CInt rounds half to even, so
            ' 301 / 2 also gives 150. A single box keeps all the free width.
            width = CInt(width / spring)

        End If

        ' If the width is smaller than the default width, use 
        ' the default width.
        If width < Me.DefaultSize.Width Then
            ' A crowded strip can leave the free width small or negative, and this floor keeps the
            ' box at its default width.
            width = Me.DefaultSize.Width
        End If

        ' Retrieve the preferred size. Then replace its width with
        ' the calculated width.
        Dim size As Size = MyBase.GetPreferredSize(constrainingSize)
        ' Height still comes from the base preferred size.
        size.Width = width

        Return size
    End Function
End Class
