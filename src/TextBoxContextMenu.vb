''' <summary>
''' Builds a right-click menu for a TextBox with Undo, Cut, Copy, Paste, Delete and Select All,
''' split by two separators. Each time the menu pops up, ConfigureContextMenu reads the TextBox it
''' was opened on and enables each item from that box's undo state, its selection and the clipboard.
''' Every click handler then works on that same SourceControl, so the menu must be attached only to
''' TextBox controls, or the casts fail.
''' </summary>
Public Class TextBoxContextMenu
    Inherits ContextMenu

    Public MenuItemUndo As MenuItem
    Public MenuItemCut As MenuItem
    Public MenuItemCopy As MenuItem
    Public MenuItemDelete As MenuItem
    Public MenuItemPaste As MenuItem
    Public MenuItemSelectAll As MenuItem

    ''' <summary>
    ''' The Popup handler enables items by position: 0 Undo, 1 separator, 2 Cut, 3 Copy, 4 Paste, 5
    ''' Delete, 6 separator, 7 Select All. Reordering these Add calls means changing those indices
    ''' too.
    ''' </summary>
    Public Sub New()
        AddHandler Popup, AddressOf Me.ConfigureContextMenu

        ' Populate the ContextMenu control with MenuItem objects.
        MenuItemUndo = MenuItems.Add("Undo", AddressOf TextBox_Undo)
        MenuItems.Add("-")
        MenuItemCut = MenuItems.Add("Cut", AddressOf TextBox_Cut)
        MenuItemCopy = MenuItems.Add("Copy", AddressOf TextBox_Copy)
        MenuItemPaste = MenuItems.Add("Paste", AddressOf TextBox_Paste)
        MenuItemDelete = MenuItems.Add("Delete", AddressOf TextBox_Delete)
        MenuItems.Add("-")
        MenuItemSelectAll = MenuItems.Add("Select All", AddressOf TextBox_SelectAll)
    End Sub

    Private Sub ConfigureContextMenu(ByVal sender As Object, ByVal e As EventArgs)
        Dim src As TextBox
        src = CType(SourceControl, TextBox)

        MenuItems(0).Enabled = src.CanUndo
        ' Select All is off once the whole text is already selected, and also for an empty box,
        ' where both strings are empty.
        MenuItems(7).Enabled = (src.SelectedText <> src.Text)
        MenuItems(2).Enabled = (src.SelectionLength > 0)
        MenuItems(3).Enabled = (src.SelectionLength > 0)
        ' Paste is on only when the clipboard holds string data; an empty clipboard gives Nothing.
        Dim Data As IDataObject = Clipboard.GetDataObject()
        MenuItems(4).Enabled = Not Data Is Nothing AndAlso Data.GetDataPresent(GetType(System.String))
        MenuItems(5).Enabled = (src.SelectionLength > 0)
    End Sub

    Private Sub TextBox_Undo(ByVal sender As Object, ByVal e As EventArgs)
        Dim src As TextBox
        src = CType(SourceControl, TextBox)
        src.Undo()
        ' Clearing the undo buffer leaves CanUndo false, so the Undo item is disabled at the next
        ' popup.
        src.ClearUndo()
    End Sub

    Private Sub TextBox_Cut(ByVal sender As Object, ByVal e As EventArgs)
        Dim src As TextBox
        src = CType(SourceControl, TextBox)
        src.Cut()
    End Sub

    Private Sub TextBox_Copy(ByVal sender As Object, ByVal e As EventArgs)
        Dim src As TextBox
        src = CType(SourceControl, TextBox)
        src.Copy()
    End Sub

    Private Sub TextBox_Paste(ByVal sender As Object, ByVal e As EventArgs)
        Dim src As TextBox
        src = CType(SourceControl, TextBox)
        src.Paste()
    End Sub

    Private Sub TextBox_Delete(ByVal sender As Object, ByVal e As EventArgs)
        Dim src As TextBox
        Dim Text As String
        Dim TempS As String
        Dim pos As Integer
        src = CType(SourceControl, TextBox)

        ' For example, with text "abcdef", SelectionStart 2 and "cde" selected, the result is
        ' "abf" with the caret at 2.
        TempS = src.SelectedText
        pos = src.SelectionStart

        Text = src.Text
        ' Cuts the selected characters out of the text starting at SelectionStart. Assigning Text
        ' moves the caret (and may keep a selection), so it is put back at the start of the
        ' removed range with nothing selected.
        Text = Text.Remove(pos, TempS.Length)
        src.Text = Text

        src.Select(pos, 0)
    End Sub

    Private Sub TextBox_SelectAll(ByVal sender As Object, ByVal e As EventArgs)
        Dim src As TextBox
        src = CType(SourceControl, TextBox)
        src.SelectAll()
    End Sub

End Class
