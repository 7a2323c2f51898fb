''' <summary>
''' The main window: its start, its list commands, its toolbar and its Help menu.
''' </summary>
Public Class MainTests

    ''' <summary>
    ''' Checks the start-up window: its title, ten toolbar images, 18×18 info images, the four
    ''' top-level menus and owner drawing on its items.
    ''' </summary>
    <Fact> Sub MainWindowLoadsWithItsGraphicMenuAndToolbarImages()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main()
                   Assert.Equal("GPad", Form.Text)
                   Assert.Equal(10, Form.ilToolbar.Images.Count)
                   Assert.Equal(New Size(18, 18), Form.ilInfo.Images(0).Size)
                   Assert.NotNull(Form.Icon)
                   Assert.Equal({"Datei", "Eintrag", "Modus", "Hilfe"}, Form.mnuMain.MenuItems.Cast(Of MenuItem).Select(Function(I) I.Text))
                   ' Collects the top-level items and their direct children, which Init's
                   ' recursion made owner-drawn. The item text labels a failure.
                   Dim Items = Form.mnuMain.MenuItems.Cast(Of MenuItem).SelectMany(Function(I) I.MenuItems.Cast(Of MenuItem).Concat({I}))
                   Assert.All(Items, Sub(I) Assert.True(I.OwnerDraw, I.Text))
               End Sub)
    End Sub

    ''' <summary>
    ''' Add appends a row with a placeholder ID and text, selects it and opens the editor on it.
    ''' Closing the editor keeps the row.
    ''' </summary>
    <Fact> Sub AddAppendsAPlaceholderAndEditsItAndRemoveDeletesTheSelectedRows()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main("A", "a", "B", "b")
                   Dim Edited As String = Nothing
                   Answer(AddressOf Form.mnuEAdd.PerformClick, New Action(Of Form)(Sub(Box)
                                                                                       Edited = CType(Box, frmBeg).txtID.Text & "|" & CType(Box, frmBeg).rtfText.Text
                                                                                       Box.Close()
                                                                                   End Sub))
                   Assert.Equal("XXX|XXXXXXXXXXXX", Edited)
                   Assert.Equal({"A", "B", "XXX"}, Form.lvList.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
                   Assert.Equal({2}, Form.lvList.SelectedIndices.Cast(Of Integer))

                   ' Row 2 is still selected from Add, so with row 0 two rows are selected, and
                   ' Yes on the question deletes both.
                   Form.lvList.Items(0).Selected = True
                   Dim Texts As List(Of String) = Answer(AddressOf Form.mnuERemove.PerformClick, DialogResult.Yes)
                   Assert.Equal("Wollen Sie die gewählen Einträge wirklich löschen?", Texts.Single())
                   Assert.Equal({"B"}, Form.lvList.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
               End Sub)
    End Sub

    <Fact> Sub ColumnClickTogglesTheSortOrder()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main("B", "x", "C", "y", "A", "z")
                   ' The list sorts by ID whichever column is clicked. The click on column 1 sorts
                   ' ascending, and the next click turns the order to descending.
                   Raise(Form.lvList, "OnColumnClick", New ColumnClickEventArgs(1))
                   Assert.Equal({"A", "B", "C"}, Form.lvList.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
                   Raise(Form.lvList, "OnColumnClick", New ColumnClickEventArgs(0))
                   Assert.Equal(SortOrder.Descending, Form.lvList.Sorting)
                   Assert.Equal({"C", "B", "A"}, Form.lvList.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
                   ' Sorting goes back to None at the end of the test.
                   Form.lvList.Sorting = SortOrder.None
               End Sub)
    End Sub

    ''' <summary>
    ''' An opener in place of xdg-open that notes the folder and what it was handed.
    ''' </summary>
    Private Function FakeOpener() As String
        ' Puts a shell script named xdg-open first on PATH. Each call appends a line with its
        ' working folder and its argument to the log file, whose path is returned.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "gpad-opener-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$PWD $1"" >> """ & Folder & "/opened""" & vbLf)
        ' The script can only be run once it is marked executable.
        Process.Start("chmod", "+x " & Folder & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return IO.Path.Combine(Folder, "opened")
    End Function

    Private Function Opened(ByVal Log As String, ByVal Count As Integer) As String()
        ' The opener runs as a separate process, so the log is polled every 50 ms, up to 100
        ' times, until it has Count lines.
        For Wait As Integer = 1 To 100
            If IO.File.Exists(Log) AndAlso IO.File.ReadAllLines(Log).Length >= Count Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Return IO.File.ReadAllLines(Log)
    End Function

    <Fact> Sub ToolbarButtonsRunTheCommandOfTheirImage()
        Dim Log As String = FakeOpener()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main()
                   Answer(AddressOf Form.mnuFNew.PerformClick, DialogResult.Yes)
                   Dim Seen As New List(Of String)
                   Dim Note As New Action(Of Form)(Sub(Box)
                                                       Seen.Add(Box.Text)
                                                       Box.Close()
                                                   End Sub)
                   ' Raises the toolbar's ButtonClick for one button and returns the message texts
                   ' that Answer collected for the given reply.
                   Dim Press = Function(Button As ToolBarButton, Reply As Object) Answer(Sub() Raise(Form.tbTools, "OnButtonClick", New ToolBarButtonClickEventArgs(Button)), Reply)

                   ' The list was emptied by New above. tb1 asks the New question, which is
                   ' answered No.
                   Assert.Equal("Wollen Sie wirklich ein neues Dokument beginnen?", Press(Form.tb1, DialogResult.No).Single())
                   Press(Form.tb3, Note)
                   Press(Form.tb4, Note)
                   Press(Form.tb6, Note)
                   ' tb3 and tb4 open the open and save dialogs; the save dialog asks for a name
                   ' because no file is loaded. tb6 opens the editor and also adds the XXX row.
                   Assert.Equal({"Datei öffnen", "Datei speichern", "Bearbeiten"}, Seen)
                   Assert.Equal("XXX", Form.lvList.Items.Cast(Of ListViewItem).Single().Text)
                   ' tb7 asks to delete, tb9 demands one selected row, tb8 opens the modeless
                   ' search and tb11 opens the help file.
                   Assert.Equal("Wollen Sie die gewählen Einträge wirklich löschen?", Press(Form.tb7, DialogResult.No).Single())
                   Form.lvList.SelectedItems.Clear()
                   Assert.Equal("Bitte wählen Sie (nur) einen Eintrag aus!", Press(Form.tb9, DialogResult.OK).Single())
                   Raise(Form.tbTools, "OnButtonClick", New ToolBarButtonClickEventArgs(Form.tb8))
                   Form.OwnedForms.OfType(Of frmSearch).Single().Close()
                   Raise(Form.tbTools, "OnButtonClick", New ToolBarButtonClickEventArgs(Form.tb11))
               End Sub)
        ' The help file is handed to the opener by name, with the current directory as the working
        ' folder.
        Assert.Equal(Environment.CurrentDirectory & " GPad.txt", Opened(Log, 1).Single())
    End Sub

    <Fact> Sub HelpMenuOpensTheHelpFileTheHomepageAndTheMailAddress()
        Dim Log As String = FakeOpener()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main()
                   Form.mnuHFile.PerformClick()
                   Form.mnuHPage.PerformClick()
                   Form.mnuHMail.PerformClick()
               End Sub)
        Dim Here As String = Environment.CurrentDirectory
        ' Help File, Homepage and Mail each make one call to the opener, in the order clicked.
        Assert.Equal({Here & " GPad.txt", Here & " http://www.homepage.example", Here & " mailto:author@mail.example"}, Opened(Log, 3))
        ' The help file exists in the current directory after the run.
        Assert.True(IO.File.Exists(IO.Path.Combine(Here, "GPad.txt")))
    End Sub

    ''' <summary>
    ''' Unlike Search, Info disables its owner until it is closed, and closing removes it from
    ''' OwnedForms.
    ''' </summary>
    <Fact> Sub InfoDisablesTheMainWindowUntilItIsClosed()
        Ui.Run(Sub()
                   Dim Form As frmMain = Main()
                   Form.mnuHInfo.PerformClick()
                   Dim About As frmAbout = Form.OwnedForms.OfType(Of frmAbout).Single()
                   Assert.False(Form.Enabled)
                   Assert.Equal(New Size(375, 239), About.BackgroundImage.Size)
                   About.CmdClose.PerformClick()
                   Assert.True(Form.Enabled)
                   Assert.Empty(Form.OwnedForms.OfType(Of frmAbout))
               End Sub)
    End Sub
End Class
