''' <summary>
''' GraphicMenu measures and draws the items that Init made owner-drawn.
''' </summary>
Public Class GraphicMenuTests

    ''' <summary>
    ''' Draws an item into a 160×24 bitmap whose bounds equal the whole image, with the given state,
    ''' through the DrawItem handler that Init attached.
    ''' </summary>
    Private Function Draw(ByVal Item As MenuItem, ByVal State As DrawItemState) As Bitmap
        Dim Image As New Bitmap(160, 24)
        Using Graphics As Graphics = Graphics.FromImage(Image)
            Raise(Item, "OnDrawItem", New DrawItemEventArgs(Graphics, SystemInformation.MenuFont, New Rectangle(0, 0, 160, 24), 0, State))
        End Using
        Return Image
    End Function

    <Fact> Sub ItemsShowIconCheckMarkSeparatorAndHighlight()
        Ui.Run(Sub()
                   Dim Top As New MenuItem("&Datei"), Item As New MenuItem("&Neu"), Line As New MenuItem("-")
                   Dim Checked As New MenuItem("Profi") With {.Checked = True, .RadioCheck = True}
                   Top.MenuItems.AddRange({Item, Line, Checked})
                   Dim Menu As New MainMenu(New MenuItem() {Top})
                   Dim Graphic As New GraphicMenu
                   Graphic.Init(Menu)
                   Assert.True(Top.OwnerDraw And Item.OwnerDraw And Line.OwnerDraw And Checked.OwnerDraw)
                   Dim Icon As New Bitmap(16, 16)
                   Graphics.FromImage(Icon).Clear(Color.Red)
                   Graphic.AddIcon(Item, Icon)

                   Dim Sizes As New List(Of Size)
                   Using Screen As Graphics = Graphics.FromImage(New Bitmap(1, 1))
                       ' Following GraphicMenu's MeasureItem, the top item is its text width + 12
                       ' wide. The submenu item is 24 + text width + 16 wide and at least 22 high,
                       ' and the separator is 24 wide and 5 high.
                       For Each Measured As MenuItem In {Top, Item, Line}
                           Dim e As New MeasureItemEventArgs(Screen, 0)
                           Raise(Measured, "OnMeasureItem", e)
                           Sizes.Add(New Size(e.ItemWidth, e.ItemHeight))
                       Next
                   End Using
                   ' The submenu item has room for the icon column beside its text.
                   Assert.InRange(Sizes(1).Width, Sizes(0).Width + 20, 200)
                   Assert.InRange(Sizes(1).Height, 16, 40)
                   Assert.InRange(Sizes(2).Height, 1, Sizes(1).Height - 1)

                   Dim Plain As Bitmap = Draw(Item, DrawItemState.None)
                   ' The 16 px icon is centred in the 24×24 icon column at x and y 4 to 19, so
                   ' (12, 12) is red. (150, 2) shows only the fill for the state.
                   Assert.Equal(Color.Red.ToArgb(), Plain.GetPixel(12, 12).ToArgb())
                   Assert.Equal(SystemColors.Menu.ToArgb(), Plain.GetPixel(150, 2).ToArgb())
                   Assert.Equal(SystemColors.Highlight.ToArgb(), Draw(Item, DrawItemState.Selected).GetPixel(150, 2).ToArgb())
                   ' The separator line runs at y = 24 \ 2 = 12, from x 24 to the right edge.
                   Assert.Equal(SystemColors.ControlDark.ToArgb(), Draw(Line, DrawItemState.None).GetPixel(100, 12).ToArgb())
                   Dim Mark As Bitmap = Draw(Checked, DrawItemState.None)
                   ' The radio item draws a 16 px bullet at (4, 4) in the icon column, so some
                   ' pixel of the 24×24 corner differs from the menu colour.
                   Assert.Contains(Enumerable.Range(0, 24 * 24).Select(Function(P) Mark.GetPixel(P Mod 24, P \ 24).ToArgb()), Function(C) C <> SystemColors.Menu.ToArgb())
                   ' Text only at the top level: the icon column stays empty.
                   Dim Bar As Bitmap = Draw(Top, DrawItemState.None)
                   ' Top-level bounds are narrowed by 6 px on each side, so x 2 holds only the
                   ' background.
                   Assert.Equal(SystemColors.Menu.ToArgb(), Bar.GetPixel(2, 12).ToArgb())
               End Sub)
    End Sub
End Class
