''' <summary>
''' Reads and writes GXT text tables between a binary file and a two-column ListView of names and
''' texts. The file starts with a TKEY header (four-char tag, four-byte size) and one twelve-byte
''' entry per string (four-byte offset, eight-char name), followed by a TDAT header and then the
''' texts. OpenFile checks the headers and offsets, then seeks to each entry's text and fills the
''' list. SaveFile rebuilds the offsets from the list and writes the same layout. Texts pass through
''' paired converters: one puts a null after each character, the other maps a few table characters
''' to and from German letters.
''' </summary>
Public Class clsFileReader

    Private Structure Header
        <VBFixedString(4)> Public Identification As String
        Public Size As Integer
    End Structure

    Private Structure GNode
        Public Position As Integer
        <VBFixedString(8)> Public Name As String
    End Structure
    ''' <summary>
    ''' Each OpenFile or SaveFile call replaces this text with LoadLang(34, ...) of its current
    ''' value before any message uses it.
    ''' </summary>
    Private ErrorText As String = "Diese Datei ist keine gültige GXT-" & _
     "Datei oder sie ist beschädigt!"
    Public Function OpenFile(ByVal FileName As String, ByVal List As _
     ListView) As Boolean
        On Error GoTo Failed
        ErrorText = LoadLang(34, ErrorText)

        Dim Table As Header
        Dim Data As Header
        ' Each early validation exit below closes this file number before returning False.
        Dim ID As Integer = FreeFile()
        ' FileGet fills a fixed-length string to its current length, so the four spaces make it
        ' read exactly the four-character tag.
        Table.Identification = Space(4)
        Data.Identification = Space(4)

        FileOpen(ID, FileName, OpenMode.Binary, OpenAccess.Read, OpenShare _
         .Default)

        FileGet(ID, Table.Identification)
        FileGet(ID, Table.Size)

        'Verpacktes Format?
        If Table.Identification <> "TKEY" Then 'Unbekanntes Format
            MsgBox(ErrorText, vbExclamation) : FileClose(ID) : Exit Function
        End If

        ' Both headers together take 16 bytes, so the key table must fit in the rest; a 100-byte
        ' file allows a Size of at most 84.
        If Table.Size < 0 OrElse Table.Size > LOF(ID) - 16 Then
            MsgBox(ErrorText, vbExclamation) : FileClose(ID) : Exit Function
        End If

        ' Each entry takes 12 bytes, so a Size of 36 gives three entries.
        Dim Count As Integer = CType(Table.Size / 12, Integer)
        Dim Node(Count - 1) As GNode

        For i As Integer = 0 To Count - 1
            Node(i).Name = Space(8)
            FileGet(ID, Node(i).Position)
            FileGet(ID, Node(i).Name)
            ' An offset counts from the start of the text block and must point inside it, which
            ' lies after both headers and the whole table.
            If Node(i).Position < 0 OrElse _
             Node(i).Position >= LOF(ID) - 16 - Table.Size Then
                MsgBox(ErrorText, vbExclamation) : FileClose(ID) : Exit Function
            End If
        Next

        FileGet(ID, Data.Identification)
        FileGet(ID, Data.Size)

        'Verpacktes Format?
        If Data.Identification <> "TDAT" Then 'Unbekanntes Format
            MsgBox(ErrorText, vbExclamation) : FileClose(ID) : Exit Function
        End If

        With List
            .BeginUpdate()

            For i As Integer = 0 To Count - 1
                ' The text block starts at byte 16 + Size and Seek counts from 1, so with Size 24
                ' and offset 10 reading starts at position 51.
                Seek(ID, 16 + Table.Size + Node(i).Position + 1)
                Dim Temp As String = ""

                Dim Pair As String
                ' Reading two characters at a time keeps the stop test aligned on character-null
                ' pairs. The loop ends on a double-null terminator or at end of file.
                Do
                    Pair = Space(2)
                    FileGet(ID, Pair)
                    Temp = Temp & Pair
                Loop While Right(Temp, 2) <> vbNullChar & vbNullChar _
                 AndAlso Seek(ID) <= LOF(ID)

                ' The name is cut at its first null padding character, and the text is stripped of
                ' its nulls before its letters are mapped back.
                Dim Item As New ListViewItem(NoNull(Node(i).Name))
                Item.SubItems.Add(GXT2Umlaut(BackConvert(Temp)))
                .Items.Add(Item)

                ' Updates the status text and pumps messages so the window stays responsive during
                ' long loads.
                If i Mod 10 Then
                    MainForm.sbStatus.Text = LoadLang(35, "Arbeite: ") & _
                     (100 / Count * (i + 1)) & " %"
                    Application.DoEvents()
                End If
            Next

            .EndUpdate()
        End With

        MainForm.sbStatus.Text = LoadLang(36, "Bereit")

        FileClose(ID)
        Return True

' Any runtime error lands here. Abort ends the whole program, Retry runs the failing statement
' again, and Ignore continues after it.
Failed:
        Dim Res As MsgBoxResult = MsgBox(LoadLang(37, _
         "Es ist ein Fehler aufgetreten:") & vbCrLf & vbCrLf & "Nummer:" & _
         Err.Number & vbCrLf & "Beschreibung:" & Err.Description & vbCrLf & _
        "Call-Stack:" & vbCrLf & Err.GetException.StackTrace _
        , MsgBoxStyle.AbortRetryIgnore)
        If Res = MsgBoxResult.Abort Then
            End : Exit Function
        ElseIf Res = MsgBoxResult.Retry Then
            Resume
        Else
            Resume Next
        End If
    End Function

    Public Function SaveFile(ByVal FileName As String, ByVal List As _
     ListView) As Boolean
        ErrorText = LoadLang(34, ErrorText)

        ' An empty list writes nothing and returns False.
        If List.Items.Count = 0 Then
            MsgBox(LoadLang(40, "In der Liste befinden sich keine Einträge!" _
            ), MsgBoxStyle.Exclamation) : Return False
        End If

        ' Yes moves the old file to .bak, replacing any earlier backup, and No deletes it. Cancel
        ' stops the save and returns False.
        If FileExist(FileName) = True Then
            Dim Result As MsgBoxResult = MsgBox(LoadLang(38, _
            "Die angegebene Datei existiert bereits. Soll eine Sicherungsko" &
            "pie erstellt" & " werden?"), MsgBoxStyle.Question Or _
             MsgBoxStyle.YesNoCancel)

            If Result = MsgBoxResult.Yes Then
                If FileExist(FileName & ".bak") = True Then Kill(FileName &
                ".bak")

                Rename(FileName, FileName + ".bak")
            ElseIf Result = MsgBoxResult.No Then
                Kill(FileName)
            Else
                MsgBox(LoadLang(39, "Speichervorgang abgebrochen!"), _
                 MsgBoxStyle.Information)
                Return False
            End If
        End If

        Dim Table As Header
        Dim Data As Header
        Table.Identification = "TKEY"
        ' Twelve bytes per entry, matching the reader's division by 12.
        Table.Size = List.Items.Count * 12

        Dim TableReady(List.Items.Count - 1) As GNode
        Dim DataReady(List.Items.Count - 1) As String
        Dim Position As Integer

        For i As Integer = 0 To List.Items.Count - 1
            ' Pads the name with null characters to 8, and cuts a longer one to its first 8.
            TableReady(i).Name = Left(List.Items(i).Text & New String _
             (vbNullChar, 8), 8)
            ' Applies the conversions in the reverse order of OpenFile, so a load and save round
            ' trip keeps the German letters.
            DataReady(i) = Umlaut2GXT(StringConvert(List.Items(i).SubItems(1) _
                .Text))
            TableReady(i).Position = Position
            ' Offsets add up the converted lengths. "Hi" and then "Yo" each become six characters,
            ' which gives offsets 0 and 6 and a TDAT size of 12.
            Position = Position + Len(DataReady(i))

            If i Mod 10 Then
                ' The first pass covers 0 to 50 percent, so with 4 items i = 1 shows 25; the write
                ' pass adds 50 to reach 75.
                MainForm.sbStatus.Text = LoadLang(35, "Arbeite: ") & (50 / _
                 List.Items.Count * (i + 1)) & " %"
                Application.DoEvents()
            End If
        Next

        Data.Identification = "TDAT"
        Data.Size = Position

        Dim ID As Integer = FreeFile()
        FileOpen(ID, FileName, OpenMode.Binary, OpenAccess.Write, OpenShare _
            .Default)

        FilePut(ID, Table.Identification)
        FilePut(ID, Table.Size)

        ' Writes the fields in the same order OpenFile reads them: position first, then the
        ' eight-character name.
        For i As Integer = 0 To UBound(TableReady)
            FilePut(ID, TableReady(i).Position)
            FilePut(ID, TableReady(i).Name)
        Next

        FilePut(ID, Data.Identification)
        FilePut(ID, Data.Size)

        For i As Integer = 0 To UBound(DataReady)
            FilePut(ID, DataReady(i))

            If i Mod 10 Then
                MainForm.sbStatus.Text = LoadLang(35, "Arbeite: ") & (50 / _
                 List.Items.Count * (i + 1) + 50) & " %"
                Application.DoEvents()
            End If
        Next

        FileClose(ID)

        MainForm.sbStatus.Text = LoadLang(36, "Bereit")
        MsgBox(LoadLang(41, "Gespeichert!"), MsgBoxStyle.Information)

        Return True
    End Function

    ''' <summary>
    ''' Removes items from the last index down to the first; an empty list returns at once.
    ''' </summary>
    Public Function Close(ByVal List As ListView)
        If List.Items.Count = 0 Then Exit Function
        With List
            .BeginUpdate()
            For i As Integer = .Items.Count - 1 To 0 Step -1
                List.Items.RemoveAt(i)
            Next
            .EndUpdate()
        End With
    End Function

    ''' <summary>
    ''' Replaces the seven table characters with German letters and copies every other character
    ''' unchanged; Umlaut2GXT performs the reverse mapping.
    ''' </summary>
    Private Function GXT2Umlaut(ByVal Text As String) As String
        For i As Long = 1 To Len(Text)
            Select Case Mid(Text, i, 1)
                Case "š" : GXT2Umlaut = GXT2Umlaut & "ä"
                Case "¬" : GXT2Umlaut = GXT2Umlaut & "ü"
                Case "•" : GXT2Umlaut = GXT2Umlaut & "Ü"
                Case "¨" : GXT2Umlaut = GXT2Umlaut & "ö"
                Case "–" : GXT2Umlaut = GXT2Umlaut & "ß"
                Case "‘" : GXT2Umlaut = GXT2Umlaut & "Ö"
                Case "ƒ" : GXT2Umlaut = GXT2Umlaut & "Ä"
                Case Else
                    GXT2Umlaut = GXT2Umlaut & Mid(Text, i, 1)
            End Select
        Next
    End Function

    Private Function Umlaut2GXT(ByVal Text As String) As String
        For i As Long = 1 To Len(Text)
            Select Case Mid(Text, i, 1)
                Case "ä" : Umlaut2GXT = Umlaut2GXT & "š"
                Case "ü" : Umlaut2GXT = Umlaut2GXT & "¬"
                Case "Ü" : Umlaut2GXT = Umlaut2GXT & "•"
                Case "ö" : Umlaut2GXT = Umlaut2GXT & "¨"
                Case "ß" : Umlaut2GXT = Umlaut2GXT & "–"
                Case "Ö" : Umlaut2GXT = Umlaut2GXT & "‘"
                Case "Ä" : Umlaut2GXT = Umlaut2GXT & "ƒ"
                Case Else
                    Umlaut2GXT = Umlaut2GXT & Mid(Text, i, 1)
            End Select
        Next
    End Function

    ''' <summary>
    ''' Text in GXT umwandeln
    ''' </summary>
    ''' <param name="Text">
    ''' Kodierter Text</param>
    Private Function StringConvert(ByVal Text As String) As String
        ' The terminator is appended first so it also gets a null after it: "Hi" becomes H, null,
        ' i, null, null, null.
        Text = Text & vbNullChar
        For i As Long = 1 To Len(Text)
            StringConvert = StringConvert & Mid(Text, i, 1) & vbNullChar
        Next
    End Function

    ''' <summary>
    ''' GXT-Kodierung entfernen
    ''' </summary>
    ''' <param name="Text">
    ''' Kodierter Text</param>
    Private Function BackConvert(ByVal Text As String) As String
        ' Keeps every odd position, which drops the nulls put in between. The remaining terminator
        ' null is then cut off, so H, null, i, null, null, null returns "Hi".
        For i As Long = 1 To Len(Text) Step 2
            BackConvert = BackConvert & Mid(Text, i, 1)
        Next
        If Right(BackConvert, 1) = vbNullChar Then _
         BackConvert = Left(BackConvert, Len(BackConvert) - 1)
    End Function

    ''' <summary>
    ''' Text vom 0-Zeichen befreien</summary>
    ''' <param name="Text">
    ''' Names-String</param>
    Private Function NoNull(ByVal Text As String) As String
        ' Cuts at the first null, so a name padded to eight characters returns only its real part.
        If InStr(Text, vbNullChar) > 0 Then
            NoNull = Left(Text, InStr(Text, vbNullChar) - 1)
        Else
            NoNull = Text
        End If
    End Function
End Class
