''' <summary>
''' Draws a menu in the graphic style: every item is owner-drawn, submenu items show their icon in
''' a column at the left, their text with its mnemonic and the check mark of a checked item,
''' separators become a line, and the selected item is highlighted. Top-level items show their
''' text only.
''' </summary>
Public Class GraphicMenu

    ''' <summary>
    ''' Width of the icon column; the 16 px images sit in it with a margin.
    ''' </summary>
    Private Const IconWidth As Integer = 24

    Private Icons As New Hashtable

    ''' <summary>
    ''' Makes every item of the menu, at all levels, owner-drawn.
    ''' </summary>
    Public Sub Init(ByVal Menu As Menu)
        For Each Item As MenuItem In Menu.MenuItems
            Item.OwnerDraw = True
            AddHandler Item.MeasureItem, AddressOf Item_MeasureItem
            AddHandler Item.DrawItem, AddressOf Item_DrawItem
            Init(Item)
        Next
    End Sub

    Public Sub AddIcon(ByVal Item As MenuItem, ByVal Icon As Image)
        Icons(Item) = Icon
    End Sub

    ''' <summary>
    ''' Shows the mnemonic underlined, as a normal menu does.
    ''' </summary>
    Private ReadOnly TextFormat As New StringFormat With {.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show, _
     .LineAlignment = StringAlignment.Center}

    Private Sub Item_MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
        Dim Item As MenuItem = CType(sender, MenuItem)
        Dim Size As SizeF = e.Graphics.MeasureString(Item.Text, SystemInformation.MenuFont, _
         New PointF(0, 0), TextFormat)

        If TypeOf Item.Parent Is MainMenu Then
            e.ItemWidth = CInt(Size.Width) + 12
            e.ItemHeight = SystemInformation.MenuHeight
        ElseIf Item.Text = "-" Then
            e.ItemWidth = IconWidth
            e.ItemHeight = 5
        Else
            e.ItemWidth = IconWidth + CInt(Size.Width) + 16
            e.ItemHeight = Math.Max(IconWidth - 2, CInt(Size.Height) + 4)
        End If
    End Sub

    Private Sub Item_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Dim Item As MenuItem = CType(sender, MenuItem)
        Dim Selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
        Dim Bounds As Rectangle = e.Bounds

        If Selected Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, Bounds)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Menu, Bounds)
        End If

        If TypeOf Item.Parent Is MainMenu Then
            ' Top-level items: text only, with the margin that MeasureItem added.
            Bounds.Inflate(-6, 0)
        ElseIf Item.Text = "-" Then
            Dim Y As Integer = Bounds.Top + Bounds.Height \ 2
            e.Graphics.DrawLine(SystemPens.ControlDark, Bounds.Left + IconWidth, Y, Bounds.Right, Y)
            Exit Sub
        Else
            Dim Icon As Rectangle = New Rectangle(Bounds.Left, Bounds.Top, IconWidth, Bounds.Height)
            Dim Image As Image = CType(Icons(Item), Image)
            If Item.Checked Then
                ' Radio items show a bullet, the others a check mark.
                Dim Glyph As MenuGlyph = MenuGlyph.Checkmark
                If Item.RadioCheck Then Glyph = MenuGlyph.Bullet
                ControlPaint.DrawMenuGlyph(e.Graphics, Icon.Left + 4, Icon.Top + (Icon.Height - 16) \ 2, _
                 16, 16, Glyph)
            ElseIf Not Image Is Nothing Then
                e.Graphics.DrawImage(Image, Icon.Left + (IconWidth - Image.Width) \ 2, _
                 Icon.Top + (Icon.Height - Image.Height) \ 2, Image.Width, Image.Height)
            End If
            Bounds = New Rectangle(Bounds.Left + IconWidth + 4, Bounds.Top, _
             Bounds.Width - IconWidth - 4, Bounds.Height)
        End If

        Dim Brush As Brush = SystemBrushes.MenuText
        If Selected Then Brush = SystemBrushes.HighlightText
        e.Graphics.DrawString(Item.Text, e.Font, Brush, Bounds, TextFormat)
    End Sub

End Class
