''' <summary>
''' File > Open, Save As, Save and New, through the main window's menu commands.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Each test class instance gets its own folder under the temp path, so files written by
    ''' different tests do not collide.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "gpad-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>
    ''' A .gxt file as the TKEY/TDAT layout of frmMainEx.File.vb gives it. Each character of a
    ''' text stands for its own byte.
    ''' </summary>
    Private Function WriteGxt(ByVal Name As String, ByVal ParamArray Rows() As String) As String
        ' The two sections are built separately first, because each key entry needs the byte
        ' offset of its text within TDAT.
        Dim Keys As New IO.MemoryStream, Texts As New IO.MemoryStream
        Dim KeyWriter As New IO.BinaryWriter(Keys), TextWriter As New IO.BinaryWriter(Texts)
        ' Rows alternate ID and text. Each key entry is a 4-byte offset plus the ID padded with
        ' NUL to 8 bytes. PadRight never shortens, so IDs passed here must have at most 8
        ' characters.
        For i As Integer = 0 To Rows.Length - 1 Step 2
            KeyWriter.Write(CInt(Texts.Length))
            KeyWriter.Write(Rows(i).PadRight(8, ChrW(0)).Select(Function(C) CByte(AscW(C))).ToArray())
            ' Each character, plus a closing NUL, is written as 2 bytes. For "HELLO"/"Hallo Welt"
            ' the text takes 11 × 2 = 22 bytes, so the next key's offset is 22.
            For Each C As Char In Rows(i + 1) & ChrW(0)
                TextWriter.Write(CShort(AscW(C)))
            Next
        Next
        Dim File As New IO.MemoryStream, Writer As New IO.BinaryWriter(File)
        ' Each section is its 4-character tag, then its Int32 byte length, then its bytes, with
        ' TKEY before TDAT.
        Writer.Write("TKEY".ToCharArray()) : Writer.Write(CInt(Keys.Length)) : Writer.Write(Keys.ToArray())
        Writer.Write("TDAT".ToCharArray()) : Writer.Write(CInt(Texts.Length)) : Writer.Write(Texts.ToArray())
        Dim Path As String = IO.Path.Combine(Folder, Name)
        IO.File.WriteAllBytes(Path, File.ToArray())
        Return Path
    End Function

    ''' <summary>
    ''' Flattens the list to ID, text, ID, text, … for comparison with the arrays the tests write.
    ''' </summary>
    Private Function Rows(ByVal Form As frmMain) As String()
        Return Form.lvList.Items.Cast(Of ListViewItem).SelectMany(Function(I) New String() {I.Text, I.SubItems(1).Text}).ToArray()
    End Function

    <Fact> Sub OpenFillsTheListWithUmlautsMappedBackAndRejectsOtherFiles()
        ' The game stores ü as ¬ and ß as –.
        Dim Good As String = WriteGxt("good.gxt", "HELLO", "Hallo Welt", "UMLAUT", "Gr" & ChrW(&HAC) & ChrW(&H96) & "e")
        Dim Bad As String = IO.Path.Combine(Folder, "bad.gxt")
        IO.File.WriteAllText(Bad, "GXT?this is no text table")
        Ui.Run(Sub()
                   Dim Form As frmMain = Main("OLD", "row")
                   ' Choosing the good file in the open dialog raises no message. The old row is
                   ' replaced by the file's rows, and the title names the file.
                   Assert.Empty(Answer(AddressOf Form.mnuFOpen.PerformClick, Good))
                   Assert.Equal(New String() {"HELLO", "Hallo Welt", "UMLAUT", "Grüße"}, Rows(Form))
                   Assert.Equal("GPad [" & Good & "]", Form.Text)

                   ' The bad file does not have the layout, so there is one message, answered OK,
                   ' and the list is left empty.
                   Dim Texts As List(Of String) = Answer(AddressOf Form.mnuFOpen.PerformClick, Bad, DialogResult.OK)
                   Assert.Equal("Diese Datei ist keine gültige GXT-Datei oder sie ist beschädigt!", Texts.Single())
                   Assert.Empty(Form.lvList.Items)
                   ' The emptied list no longer belongs to the good file: Save asks for a name.
                   Assert.Equal("GPad", Form.Text)
                   Dim Asked As String = Nothing
                   ' The dialog is closed at once. Only its title is recorded, to show that Save
                   ' behaved as Save As.
                   Answer(AddressOf Form.mnuFSave.PerformClick, New Action(Of Form)(Sub(Box)
                                                                                       Asked = Box.Text
                                                                                       Box.Close()
                                                                                   End Sub))
                   Assert.Equal("Datei speichern", Asked)
               End Sub)
    End Sub

    <Fact> Sub SaveAsWritesWhatOpenReadsAndSaveAsksForABackup()
        Dim Path As String = IO.Path.Combine(Folder, "saved.gxt")
        ' Umlauts and colour codes are included so the round trip covers both.
        Dim Written As String() = {"A1", "Erste Zeile", "B2", "Öl für Äpfel", "C3", "~r~Rot ~1~"}
        Ui.Run(Sub()
                   Dim Form As frmMain = Main(Written)
                   ' Save As takes the path from the dialog and confirms with one message.
                   Assert.Equal("Gespeichert!", Answer(AddressOf Form.mnuFSaveAs.PerformClick, Path, DialogResult.OK).Single())
                   Assert.Equal("GPad [" & Path & "]", Form.Text)
                   Dim First As Byte() = IO.File.ReadAllBytes(Path)

                   Main()
                   ' Reading the written file back through GXTReader yields the same pairs, so
                   ' writing and reading agree.
                   Assert.True(GXTReader.OpenFile(Path, Form.lvList))
                   Assert.Equal(Written, Rows(Form))

                   ' Save goes to the same file; Yes keeps the old one as .bak.
                   Form.lvList.Items(0).SubItems(1).Text = "Neu"
                   ' Saving the list's own file first asks whether to back it up. Yes copies the
                   ' previous bytes to path.bak before the new ones are written.
                   Dim Texts As List(Of String) = Answer(AddressOf Form.mnuFSave.PerformClick, DialogResult.Yes, DialogResult.OK)
                   Assert.Equal("Die angegebene Datei existiert bereits. Soll eine Sicherungskopie erstellt werden?", Texts(0))
                   Assert.Equal(First, IO.File.ReadAllBytes(Path & ".bak"))
                   Dim Second As Byte() = IO.File.ReadAllBytes(Path)
                   Assert.NotEqual(First, Second)

                   ' Cancel writes nothing.
                   Form.lvList.Items(0).SubItems(1).Text = "Verworfen"
                   ' Cancel on the backup question aborts the save. The second message reports it,
                   ' and neither file changes.
                   Texts = Answer(AddressOf Form.mnuFSave.PerformClick, DialogResult.Cancel, DialogResult.OK)
                   Assert.Equal("Speichervorgang abgebrochen!", Texts(1))
                   Assert.Equal(Second, IO.File.ReadAllBytes(Path))
                   Assert.Equal(First, IO.File.ReadAllBytes(Path & ".bak"))

                   ' An ID longer than the 8 bytes of the layout is cut to them.
                   Form.lvList.Items(0).Text = "NEUEZEILE"
                   ' No skips the backup and writes the file. The 9-character ID reads back as its
                   ' first 8 characters.
                   Answer(AddressOf Form.mnuFSave.PerformClick, DialogResult.No, DialogResult.OK)
                   Main()
                   Assert.True(GXTReader.OpenFile(Path, Form.lvList))
                   Assert.Equal("NEUEZEIL", Rows(Form)(0))
               End Sub)
    End Sub

    ''' <summary>
    ''' Removing the only row leaves an empty list, and Save then only reports it. There is one OK
    ''' reply, the file is unchanged and no .bak appears, so the empty check comes before the backup
    ''' question.
    ''' </summary>
    <Fact> Sub SavingAnEmptyListWritesNothingAndLeavesTheFileAlone()
        Dim Path As String = WriteGxt("empty.gxt", "KEEP", "bleibt")
        Dim Before As Byte() = IO.File.ReadAllBytes(Path)
        Ui.Run(Sub()
                   Dim Form As frmMain = Main()
                   Answer(AddressOf Form.mnuFOpen.PerformClick, Path)
                   Form.lvList.Items(0).Selected = True
                   Answer(AddressOf Form.mnuERemove.PerformClick, DialogResult.Yes)
                   Dim Texts As List(Of String) = Answer(AddressOf Form.mnuFSave.PerformClick, DialogResult.OK)
                   Assert.Equal("In der Liste befinden sich keine Einträge!", Texts.Single())
                   Assert.Equal(Before, IO.File.ReadAllBytes(Path))
                   Assert.False(IO.File.Exists(Path & ".bak"))
               End Sub)
    End Sub

    ''' <summary>
    ''' New asks first. No keeps the rows and the title, while Yes empties the list and drops the
    ''' file name from the title.
    ''' </summary>
    <Fact> Sub NewEmptiesTheListOnlyAfterYes()
        Dim Path As String = WriteGxt("new.gxt", "KEEP", "bleibt")
        Ui.Run(Sub()
                   Dim Form As frmMain = Main()
                   Answer(AddressOf Form.mnuFOpen.PerformClick, Path)
                   Dim Texts As List(Of String) = Answer(AddressOf Form.mnuFNew.PerformClick, DialogResult.No)
                   Assert.Equal("Wollen Sie wirklich ein neues Dokument beginnen?", Texts.Single())
                   Assert.Equal(New String() {"KEEP", "bleibt"}, Rows(Form))
                   Assert.Equal("GPad [" & Path & "]", Form.Text)

                   Answer(AddressOf Form.mnuFNew.PerformClick, DialogResult.Yes)
                   Assert.Empty(Form.lvList.Items)
                   Assert.Equal("GPad", Form.Text)
               End Sub)
    End Sub
End Class
