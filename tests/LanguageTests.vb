''' <summary>
''' The language file that Language.xml names in the program's folder replaces the German texts.
''' </summary>
Public Class LanguageTests

    ''' <summary>
    ''' The file's coding: each character is XORed with the key's, the key repeating.
    ''' </summary>
    Private Function Coded(ByVal Text As String, ByVal Key As String) As String
        ' XOR with the same key undoes itself, so one function both codes and decodes. With a
        ' 2-character key, characters 0, 1 and 2 use key characters 0, 1 and 0.
        Return New String(Text.Select(Function(C, i) ChrW(AscW(C) Xor AscW(Key(i Mod Key.Length)))).ToArray())
    End Function

    Private Sub WriteString(ByVal Writer As IO.BinaryWriter, ByVal Text As String)
        ' A string is stored as an Int16 length and one byte per character, so every character
        ' must fit in a byte.
        Writer.Write(CShort(Text.Length))
        Writer.Write(Text.Select(Function(C) CByte(AscW(C))).ToArray())
    End Sub

    <Fact> Sub LanguageFileTextsReplaceTheGermanDefaults()
        Dim Folder As String = IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Dim Saved As clsLanguage = LangLoader
        ' The global loader and the two files in the program folder are restored in Finally, so
        ' other tests keep the German texts.
        Try
            Ui.Run(Sub()
                       LangLoader = New clsLanguage
                       ' Without Language.xml no file is named, and LoadLang returns the default
                       ' it is given.
                       Assert.True(String.IsNullOrEmpty(LangLoader.GetFile()))
                       Assert.Equal("Datei", LoadLang(42, "Datei"))

                       ' The header stores the key coded with the program's own key.
                       Dim Key As String = Coded("Schluessel", "C-N" & Chr(7) & "Jan  Beispielb")
                       Using Writer As New IO.BinaryWriter(IO.File.Create(IO.Path.Combine(Folder, "english.lng")))
                           Writer.Write("LNG".ToCharArray())
                           For Each Text As String In {"English", "Autor", "autor@example.org", "Schluessel"}
                               WriteString(Writer, Text)
                           Next
                           ' The two Int32s give the first and last ID, 42 to 44, followed by one
                           ' coded text per ID in order: 42 is File, 43 is New and 44 is Öpen.
                           Writer.Write(42)
                           Writer.Write(44)
                           For Each Text As String In {"File", "New", "Öpen"}
                               WriteString(Writer, Coded(Text, Key))
                           Next
                       End Using
                       IO.File.WriteAllText(IO.Path.Combine(Folder, "Language.xml"), "<Language><FileName>english.lng</FileName></Language>")

                       ' As Sub Main loads it.
                       If LangLoader.GetFile() <> "" Then LangLoader.OpenFile("")
                       Assert.Equal("File", LoadLang(42, "Datei"))
                       Dim Window As New frmMain
                       Window.Show()
                       ' A window created after loading takes its menu texts from the file, with
                       ' the umlaut of "Öpen" intact.
                       Assert.Equal({"File", "New", "Öpen"}, {Window.mnuFile.Text, Window.mnuFNew.Text, Window.mnuFOpen.Text})
                       Window.Dispose()
                   End Sub)
        Finally
            LangLoader = Saved
            IO.File.Delete(IO.Path.Combine(Folder, "Language.xml"))
            IO.File.Delete(IO.Path.Combine(Folder, "english.lng"))
        End Try
    End Sub
End Class
