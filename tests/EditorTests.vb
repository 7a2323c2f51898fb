''' <summary>
''' Entry > Edit in both modes, Entry > Search, and the TextBoxes' edit menu.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Joins a row's ID and the text in its first subitem with "|", so one assertion can check both
    ''' columns of a row.
    ''' </summary>
    Private Function Row(ByVal Form As frmMain, ByVal Index As Integer) As String
        Return Form.lvList.Items(Index).Text & "|" & Form.lvList.Items(Index).SubItems(1).Text
    End Function

    ''' <summary>
    ''' In Beginner mode the stored codes are shown as colours and placeholders, and Ok turns the
    ''' edited colours back into codes. Here ~r~ and ~w~ become red and light grey, ~1~ becomes
    ''' {ZAHL}, ~K~~vehicle_horn~ becomes {HUPEN}, and ~n~ stays as plain text.
    ''' </summary>
    <Fact> Sub BeginnerEditorShowsColouredTagsAndOkGivesTheStoredForm()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main("COLOR", "~r~Rot~n~ ~1~ ~K~~vehicle_horn~ ~w~grau")
                   Form.lvList.Items(0).Selected = True
                   Dim Shown As String = Nothing
                   Dim Colours As New List(Of Integer)
                   ' Besides the action that drives the editor, one OK reply is supplied for the
                   ' single message box that the assertion below expects: the warning that the
                   ' text holds number variables.
                   Dim Texts As List(Of String) = Answer(AddressOf Form.mnuEEdit.PerformClick, DialogResult.OK,
                       New Action(Of Form)(Sub(Box)
                                               Dim Editor As frmBeg = CType(Box, frmBeg)
                                               ' The owner is disabled while the editor is open, as
                                               ' frmProf does in its Load, and enabled again once
                                               ' the editor closes.
                                               Assert.False(Form.Enabled)
                                               Shown = Editor.rtfText.Text
                                               ' Characters 0, 4 and the last one: the "R" and the
                                               ' "n" of "Rot~n~" carry the red of ~r~, and the
                                               ' final "u" of "grau" carries the grey of ~w~.
                                               For Each Position As Integer In {0, 4, Shown.Length - 1}
                                                   Editor.rtfText.Select(Position, 1)
                                                   Colours.Add(Editor.rtfText.SelectionColor.ToArgb())
                                               Next
                                               ' The user colours "grau" green.
                                               Editor.rtfText.Select(Shown.Length - 4, 4)
                                               ' Clicking the green swatch colours the selected
                                               ' "grau", which Ok writes back as ~g~ in place of
                                               ' ~w~.
                                               Raise(Editor.pbGreen, "OnClick", EventArgs.Empty)
                                               ' A line break typed at the end becomes a space.
                                               Editor.rtfText.Select(Shown.Length, 0)
                                               ' The text is appended after "grau", and the stored
                                               ' row ends in " !" because Ok turns the line feed
                                               ' into a space.
                                               Editor.rtfText.SelectedText = vbLf & "!"
                                               Editor.CmdOk.PerformClick()
                                           End Sub))
                   Assert.StartsWith("ACHTUNG!" & vbCrLf & vbCrLf & "Dieser Text enthält Variablen für Zahlen.", Texts.Single())
                   Assert.Equal("Rot~n~ {ZAHL} {HUPEN} grau", Shown)
                   Assert.Equal({Color.Red.ToArgb(), Color.Red.ToArgb(), Color.FromArgb(224, 224, 224).ToArgb()}, Colours)
                   ' The stored form writes ~K~ as ~k~ and the horn placeholder as ~VEHICLE_HORN~
                   ' in upper case, whatever case the input had.
                   Assert.Equal("COLOR|~r~Rot~n~ ~1~ ~k~~VEHICLE_HORN~ ~g~grau !", Row(Form, 0))
                   Assert.True(Form.Enabled)

                   ' Close leaves the row as it was.
                   Answer(AddressOf Form.mnuEEdit.PerformClick, DialogResult.OK,
                          New Action(Of Form)(Sub(Box)
                                                  CType(Box, frmBeg).rtfText.Text = "anders"
                                                  CType(Box, frmBeg).CmdClose.PerformClick()
                                              End Sub))
                   Assert.Equal("COLOR|~r~Rot~n~ ~1~ ~k~~VEHICLE_HORN~ ~g~grau !", Row(Form, 0))
               End Sub)
    End Sub

    ''' <summary>
    ''' Edit needs exactly one selected row: no selection and two selected rows give the same
    ''' message, which is answered with OK.
    ''' </summary>
    <Fact> Sub EditNeedsExactlyOneSelectedRowAndWritesBackToIt()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main("A", "a", "B", "b")
                   Dim Message As String = "Bitte wählen Sie (nur) einen Eintrag aus!"
                   Assert.Equal(Message, Answer(AddressOf Form.mnuEEdit.PerformClick, DialogResult.OK).Single())
                   Form.lvList.Items(0).Selected = True
                   Form.lvList.Items(1).Selected = True
                   Assert.Equal(Message, Answer(AddressOf Form.mnuEEdit.PerformClick, DialogResult.OK).Single())

                   ' Ok writes to the row that was edited, though Search selected another meanwhile.
                   Form.lvList.Items(1).Selected = False
                   ' Search is modeless, so it stays open and owned by the main window while the
                   ' editor runs.
                   Form.mnuESearch.PerformClick()
                   Dim Search As frmSearch = Form.OwnedForms.OfType(Of frmSearch).Single()
                   Search.txtSearch.Text = "b"
                   ' Inside the editor, Search starts after the selected row 0 and selects row 1,
                   ' whose ID "B" matches "b" regardless of case. Ok still writes "NEU" into row
                   ' 0, the row the editor was opened for.
                   Answer(AddressOf Form.mnuEEdit.PerformClick, New Action(Of Form)(Sub(Box)
                                                                                        Search.CmdSearch.PerformClick()
                                                                                        CType(Box, frmBeg).txtID.Text = "NEU"
                                                                                        CType(Box, frmBeg).CmdOk.PerformClick()
                                                                                    End Sub))
                   Assert.Equal({"NEU|a", "B|b"}, {Row(Form, 0), Row(Form, 1)})
                   ' The search window is owned and modeless, so the test closes it itself.
                   Search.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Professional mode opens frmProf on the raw stored entry. No reply is supplied for a warning
    ''' here, although the text holds ~1~.
    ''' </summary>
    <Fact> Sub ProfessionalModeEditsTheRawEntryAndBeginnerModeSwitchesBack()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main("RAW", "~r~Rot ~1~ ~k~~VEHICLE_HORN~")
                   Form.lvList.Items(0).Selected = True
                   Form.mnuMProfessional.PerformClick()
                   Dim Shown As String = Nothing
                   Answer(AddressOf Form.mnuEEdit.PerformClick,
                          New Action(Of Form)(Sub(Box)
                                                  Dim Editor As frmProf = CType(Box, frmProf)
                                                  Assert.False(Form.Enabled)
                                                  Shown = Editor.txtID.Text & "|" & Editor.txtText.Text
                                                  Editor.txtID.Text = "NEWID"
                                                  ' frmProf's Ok replaces vbCrLf first and then vbLf,
                                                  ' so "Zeile 1"+LF+"~g~Zeile 2"+CRLF+"3" gives "Zeile
                                                  ' 1 ~g~Zeile 2 3". The other order would leave a
                                                  ' lone CR before the space.
                                                  Editor.txtText.Text = "Zeile 1" & vbLf & "~g~Zeile 2" & vbCrLf & "3"
                                                  Editor.CmdOk.PerformClick()
                                              End Sub))
                   Assert.Equal("RAW|~r~Rot ~1~ ~k~~VEHICLE_HORN~", Shown)
                   Assert.Equal("NEWID|Zeile 1 ~g~Zeile 2 3", Row(Form, 0))
                   Assert.True(Form.Enabled)

                   ' Close never sets EDone, so the typed "verworfen" does not reach the row.
                   Answer(AddressOf Form.mnuEEdit.PerformClick,
                          New Action(Of Form)(Sub(Box)
                                                  CType(Box, frmProf).txtText.Text = "verworfen"
                                                  CType(Box, frmProf).CmdClose.PerformClick()
                                              End Sub))
                   Assert.Equal("NEWID|Zeile 1 ~g~Zeile 2 3", Row(Form, 0))

                   ' Back in Beginner mode, Edit opens frmBeg again. The text now holds no ~1~,
                   ' and only the action is supplied.
                   Form.mnuMBeginner.PerformClick()
                   Dim Opened As Form = Nothing
                   Answer(AddressOf Form.mnuEEdit.PerformClick, New Action(Of Form)(Sub(Box)
                                                                                        Opened = Box
                                                                                        Box.Close()
                                                                                    End Sub))
                   Assert.IsType(Of frmBeg)(Opened)
               End Sub)
    End Sub

    ''' <summary>
    ''' "Hallo" is the text of row 0, "hallo" sits in row 2's text and "HALLO4" is row 3's ID. Each
    ''' search begins one row after the selection, so the hits come in that order, and a fourth
    ''' search, starting at row 4, finds nothing.
    ''' </summary>
    <Fact> Sub SearchSelectsTheNextMatchingRowAndReportsTheEnd()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main("A1", "Hallo", "B2", "Welt", "C3", "noch ein hallo", "HALLO4", "x")
                   Form.mnuESearch.PerformClick()
                   Dim Search As frmSearch = Form.OwnedForms.OfType(Of frmSearch).Single()
                   ' The search window is modeless, so the main window stays enabled.
                   Assert.True(Form.Enabled)

                   ' An empty search text is rejected before the list is scanned.
                   Assert.Equal("Bitte geben Sie einen Suchtext ein!", Answer(AddressOf Search.CmdSearch.PerformClick, DialogResult.OK).Single())
                   Search.txtSearch.Text = "hallo"
                   For Each Expected As Integer In {0, 2, 3}
                       Search.CmdSearch.PerformClick()
                       Assert.Equal({Expected}, Form.lvList.SelectedIndices.Cast(Of Integer))
                   Next
                   Assert.Equal("Kein weiterer Eintrag gefunden!", Answer(AddressOf Search.CmdSearch.PerformClick, DialogResult.OK).Single())

                   ' Close removes the form from the owner's OwnedForms.
                   Search.CmdClose.PerformClick()
                   Assert.Empty(Form.OwnedForms.OfType(Of frmSearch))
               End Sub)
    End Sub

    ''' <summary>
    ''' The TextBox's context menu enables its entries by the box's state: cut, copy and delete need
    ''' a selection, paste needs clipboard text, select all needs some text left unselected, and
    ''' undo needs an earlier edit.
    ''' </summary>
    <Fact> Sub TextBoxMenuEnablesItsEntriesAndEditsTheTextBox()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main()
                   Form.mnuESearch.PerformClick()
                   Dim Search As frmSearch = Form.OwnedForms.OfType(Of frmSearch).Single()
                   Dim Box As TextBox = Search.txtSearch
                   Dim Menu As TextBoxContextMenu = CType(Box.ContextMenu, TextBoxContextMenu)
                   ' As when the menu is shown on the TextBox.
                   GetType(ContextMenu).GetField("src_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Menu, Box)
                   ' Raises Popup so the menu sets its entries' state, then lists the enabled
                   ' entries other than separators, comma-joined in menu order.
                   Dim Enabled As Func(Of String) = Function()
                                                        Raise(Menu, "OnPopup", EventArgs.Empty)
                                                        Return String.Join(",", Menu.MenuItems.Cast(Of MenuItem).Where(Function(I) I.Enabled AndAlso I.Text <> "-").Select(Function(I) I.Text))
                                                    End Function

                   ' With an empty box and an empty clipboard, no entry is enabled.
                   Clipboard.Clear()
                   Assert.Equal("", Enabled())
                   Box.Text = "Hallo Welt"
                   Box.Select(0, 5)
                   ' Five of the ten characters are selected. Paste stays off because the
                   ' clipboard is empty, and Undo stays off because nothing has been edited yet.
                   Assert.Equal("Cut,Copy,Delete,Select All", Enabled())

                   Menu.MenuItemCopy.PerformClick()
                   Menu.MenuItemDelete.PerformClick()
                   ' Copy put "Hallo" on the clipboard, and Delete removed it without touching the
                   ' clipboard, leaving the caret at 0.
                   Assert.Equal(" Welt", Box.Text)
                   Assert.Equal({0, 0}, {Box.SelectionStart, Box.SelectionLength})
                   Assert.Contains("Paste", Enabled())
                   Menu.MenuItemPaste.PerformClick()
                   ' Paste inserts the clipboard text at the caret, which restores the original
                   ' text.
                   Assert.Equal("Hallo Welt", Box.Text)

                   Menu.MenuItemSelectAll.PerformClick()
                   Assert.Equal("Hallo Welt", Box.SelectedText)
                   ' With the whole text selected, Select All has nothing left to do and is
                   ' disabled.
                   Assert.DoesNotContain("Select All", Enabled())
                   Menu.MenuItemCut.PerformClick()
                   Assert.Equal("", Box.Text)
                   Assert.Equal("Hallo Welt", Clipboard.GetText())

                   ' After the cut, Undo is the first enabled entry, and undoing restores the cut
                   ' text.
                   Assert.StartsWith("Undo", Enabled())
                   Menu.MenuItemUndo.PerformClick()
                   Assert.Equal("Hallo Welt", Box.Text)
                   Search.Close()
               End Sub)
    End Sub
End Class
