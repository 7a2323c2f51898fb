''' <summary>
''' Loads a translation table from a binary language file whose name is read from Language.xml in
''' the program folder. OpenFile reads an "LNG" tag, four length-prefixed header strings, and the
''' lowest and highest entry numbers. It then reads one length-prefixed string per entry number and
''' XOR-decrypts each with a key derived from the header's cypher string. GetString maps an entry
''' number into Node by subtracting Lower. GetFile sets IsLoaded only when both the XML file and the
''' named language file exist.
''' </summary>
Public Class clsLanguage
    Private Structure LNG_Header
        ''' <summary>
        ''' Kennung "LNG" (gepackt im Programm)</summary>
        Public Identification As String
        ''' <summary>
        ''' Sprache</summary>
        Public Language As String
        ''' <summary>
        ''' Name of Coder</summary>
        Public Author As String
        ''' <summary>
        ''' E-Mail of Coder</summary>
        Public EMail As String
        ''' <summary>
        ''' Verschlüsselungs-String (die Übersetzungen sind mit diesem Code
        ''' verschlüsselt)</summary>
        Public Cypher As String
        ''' <summary>
        ''' Unterste Eintragsnummer</summary>
        Public Lower As Integer
        ''' <summary>
        ''' Oberste Eintragsnummer</summary>
        Public Upper As Integer
    End Structure
    Private Const XMLFile As String = "Language.xml"
    Dim Header As LNG_Header
    Dim Node() As String
    Public IsLoaded As Boolean
    ''' <summary>
    ''' Returns Nothing when either file is missing, and IsLoaded then stays unchanged.
    ''' </summary>
    Public Function GetFile() As String
        If IO.File.Exists(AppPath() & XMLFile) = True Then
            Dim FileName As String = ReadXml(AppPath() & XMLFile, "Language", _
             "FileName")
            If IO.File.Exists(AppPath() & FileName) = True Then
                IsLoaded = True
                Return FileName
            End If
        End If
    End Function

    ''' <summary>
    ''' With Lower 10, ID 13 reads Node(3). An ID out of range, or a table that was never loaded,
    ''' yields Nothing because the error is skipped.
    ''' </summary>
    Public Function GetString(ByVal ID As Integer) As String
        On Error Resume Next
        GetString = Node(ID - Header.Lower)
    End Function

    ''' <summary>
    ''' Sprachdatei laden
    ''' </summary>
    ''' <param name="FileName">
    ''' Name der Sprachdatei (optional)</param>
    Public Function OpenFile(Optional ByVal FileName As String = "")
        ' With no name given, the name comes from Language.xml.
        If FileName = "" Then FileName = GetFile()
        If IO.File.Exists(AppPath() & FileName) = False Then Exit Function
        Dim ID As Integer = FreeFile()
        FileOpen(ID, AppPath() & FileName, OpenMode.Binary, OpenAccess.Read, _
         OpenShare.Default)
        ' A file cut short throws on the read past its end; Finally still closes it.
        Try
            Header.Identification = Space(3)
            FileGet(ID, Header.Identification)
            VB6ReadString(ID, Header.Language)
            VB6ReadString(ID, Header.Author)
            VB6ReadString(ID, Header.EMail)
            VB6ReadString(ID, Header.Cypher)
            FileGet(ID, Header.Lower)
            FileGet(ID, Header.Upper)
            ' A wrong tag leaves Node as it was, and Finally still closes the file.
            If Header.Identification = "LNG" Then
                ReDim Node(Header.Upper - Header.Lower) ' Anzahl der Eigenschaften
                ' The stored cypher is itself XOR-ed with a fixed key. XOR undoes itself, so
                ' Encrypt both decodes the key and decrypts each entry.
                Dim CypherText As String = Encode(Header.Cypher)
                For i As Long = LBound(Node) To UBound(Node)
                    VB6ReadString(ID, Node(i))
                    Node(i) = Encrypt(Node(i), CypherText)
                Next
            End If
        Finally
            FileClose(ID)
        End Try
    End Function

    Private Function ReadXML(ByVal FileName As String, _
     ByVal ParamArray Path As String()) As String
        On Error GoTo Failed
        Dim Temp As String = ReadFile(FileName)
        For i As Integer = LBound(Path) To UBound(Path)
            ' Drops everything through the opening tag, then cuts at the closing tag, narrowing
            ' one nesting level per path element, ignoring case. With <a><b>x</b></a> and path a,
            ' b, the first pass leaves <b>x</b> and the second leaves x.
            Temp = Right(Temp, Len(Temp) - InStr(1, UCase(Temp), UCase("<" _
            & Path(i) & ">"), CompareMethod.Binary) - (Len(Path(i)) + 1))
            Temp = Left(Temp, InStr(1, UCase(Temp), UCase("</" & Path(i) & _
            ">"), CompareMethod.Binary) - 1)
        Next
        ReadXML = Temp
        Exit Function
' A missing closing tag gives Left a negative length, which lands here. The message shows the path
' joined with backslashes, and the result is Nothing.
Failed:
        Dim ErrorString As String = "Fehlerhafte XML-Datei: " & FileName & _
        vbCrLf & vbCrLf & " Path: " & Path(0)
        For i As Integer = LBound(Path) + 1 To UBound(Path)
            ErrorString = ErrorString & "\" & Path(i)
        Next
        MsgBox(ErrorString, MsgBoxStyle.Critical)
        Exit Function
    End Function

    ''' <summary>
    ''' Dateiinhalt einlesen</summary>
    ''' <param name="FileName">
    ''' Dateiname</param>
    Private Function ReadFile(ByVal FileName As String) As String
        Dim ID As Integer = FreeFile()
        FileOpen(ID, FileName, OpenMode.Binary, OpenAccess.Default, OpenShare _
         .Default)
        ' The buffer is sized to the file length, so a single FileGet reads the whole file.
        Dim Temp As String = Space(CInt(FileLen(FileName)))
        FileGet(ID, Temp)
        FileClose(ID)
        Return Temp
    End Function

    ''' <summary>
    ''' Text Verschlüsseln (1 - 255)</summary>
    ''' <param name="Secret">
    ''' Verschlüsseln</param>
    ''' <param name="PassWord">
    ''' Passwort</param>
    Private Function Encrypt(ByVal Secret As String, _
     ByVal PassWord As String) As String
        Dim Temp As Integer
        Dim L As Integer = Len(PassWord)
        For i As Integer = 1 To Len(Secret)
            ' Cycles through key positions 1 to L. CInt of True is -1, so the correction term adds
            ' L when i Mod L is 0; with L 3 the positions run 1, 2, 3, 1.
            Temp = Asc(Mid$(PassWord, i Mod L - L * CInt(i Mod L = 0), 1))
            Encrypt = Encrypt & Chr(Asc(Mid$(Secret, i, 1)) Xor Temp)
            If i Mod 1000 = 0 Then Application.DoEvents()
        Next
    End Function

    ''' <summary>
    ''' Text verdrehen</summary>
    ''' <param name="Data">
    ''' Daten</param>
    Private Function Encode(ByVal Data As String) As String
        Return Encrypt(Data, "C-N" & Chr(7) & "Jan  Beispielb")
    End Function

    Public Shared Function VB6ReadString(ByVal FileID As Integer,
     ByRef Value As String)
        Dim Count As Short
        ' A 16-bit length prefix comes first; a zero length reads nothing more and leaves Value
        ' unchanged.
        FileGet(FileID, Count)
        If Count = 0 Then Exit Function
        Value = Space(Count)
        FileGet(FileID, Value)
    End Function
End Class
