Module modFunctions

    ' =======================================================================================
    '  Allgemeine Funktionen der Anzeigeform Canvas
    ' =======================================================================================


    '* Bestimmt den Ordnerpfad der Session
    Public Function AppPath() As String
        Dim Pfad As String
        Dim pos As Integer

        '** Pfad ermitteln
        Pfad = System.Reflection.Assembly.GetExecutingAssembly.Location()

        '** Datainame hinterschneiden
        pos = InStrRev(Pfad, "\")
        ' Keeps the trailing backslash: "C:\Apps\GPad.exe" gives "C:\Apps\". A path without a
        ' backslash gives "".
        AppPath = Left(Pfad, pos)

    End Function

    '* Prüft die existens einer Datei
    Public Function FileExist(ByVal FileName As String) As Boolean
        '** Prüfung
        FileExist = System.IO.File.Exists(FileName)
    End Function

    '* Pausessfunktion solang wie übergeben wurde
    Public Function Pause(ByVal Time As Integer)
        Dim i As Integer

        '** Vorgang
        For i = 1 To (Time * 2)
            ' Time is in seconds, waited in 500 ms steps with DoEvents between them, so 5 gives 10
            ' steps. Zero or less returns at once.
            System.Threading.Thread.Sleep(500)
            System.Windows.Forms.Application.DoEvents()
        Next i

    End Function

   
    '* Anzeigen des Spashscreens
    Public Function ShowSplash(ByVal Time As Integer)
        Dim xFrm As New frmSplash

        '** Cursor ausblenden
        Call ShowCursor(False)

        '** Formular anzeigen
        xFrm.Show()

        '** Pausieren
        Pause(Time)

        '** Formular schliessen
        xFrm.Close()
        ' ShowCursor keeps a count, so each hide needs one matching show.
        ShowCursor(True)
        xFrm.Dispose()

    End Function

    '* Laden eines Stringes aus einem Language File
    Public Function LoadLang(ByVal ID As Integer, _
                             ByVal Text As String) As String
        '* Füge den inhalt der Language Datei ein!
        If LangLoader.IsLoaded Then
            ' The language file is used only once it is loaded. Otherwise, or where it holds no
            ' text for the ID, the passed default text is returned.
            LoadLang = LangLoader.GetString(ID)
            If LoadLang Is Nothing Then LoadLang = Text
        Else
            LoadLang = Text
        End If

    End Function

    '* Überschrift der Form setzen
    Public Function SetCaption(ByVal Objekt As Form, _
                               ByVal Filename As String)
        If Filename = "" Then
            Objekt.Text = "GPad"
        Else
            Objekt.Text = "GPad [" & Filename & "]"
        End If
    End Function

End Module
