''' <summary>
''' Entry point, plus the single app-wide instances shared by the other modules.
''' </summary>
Module modProgram
    ' =======================================================================================
    ' Allgemeiner Informationen zur Programmierung dieses Programms
    ' =======================================================================================
    '
    '   Objekt Namensvrgaben:
    '   
    '       Objekt          Präfix    Beispiel
    '       ~~~~~~~~~~~~~~~ ~~~~~~~~  ~~~~~~~~~
    '       Label           lbl       lblText
    '       TextBox         txt       txtText
    '       Button          btn       btnButton
    '       CheckBox        chk       chkCheck
    '       RadioButton     opt       optRadio
    '       ComboBox        cmb       cmbCombo
    '       ListBox         lst       lstList
    '       Timer           tmr       tmrTimer
    '       Formular        frm       frmTest
    '       GroupBox        fra       fraGroup
    '       PictureBox      pic       picTest
    '       Image           img       imgTemp
    '       MainMenu        mnu       mnuExit
    '       SubMenu         sub       subCommand
    '       ContextMenu     ctx       ctxShow
    '       HScrollBar      hsc       hscBar
    '       VScrollBar      vsc       vscBar
    '       ImageList       iml       imlList
    '       ColorDialog     cdg       cdgDialog
    '       OpenFileDialog  dlg       dlgOpen
    '       SaveFileDialog  dlg       dlgSave
    '       FontDialog      dlg       dlgFont
    '       TreeView        tre       treTree
    '       TabControl      tab       tabTab
    '
    '   Procedure Namensvergaben:
    '               
    '       Objektname_Ereignisname(ByVal sender as System.Object, _
    '                               ByVal e As System.EventArgs);
    '

    '*Einstellungen der Programm Optionen
    Public LangLoader As New clsLanguage 'Loader für Spracheinstellungen
    Public GMenue As New GraphicMenu     'Menü im grafischen Stil nachbauen


    '*Objekt Variabeln der Applikation
    Public MainForm As New frmMain

    Public GXTReader As New clsFileReader

    '*Einstiegs Punkt der Applikation
    <STAThread()> Sub Main()
        Dim Msg As String
        Dim Temp As String

        ' Called before any window is shown.
        InitCommonControls()

        '*Spracheinstellungen Laden
        If LangLoader.GetFile() <> "" Then LangLoader.OpenFile("")

        '*Ausführen unter einem Debugger verhindern
        If CBool(IsDebuggerPresent()) Or System.Diagnostics.Debugger.IsAttached Then
            ' Gives the German text unless a language file is loaded.
            Temp = LoadLang(1, "Das Debuggen dieser Anwendung ist nicht erlaubt!")
            Msg = vbCrLf & vbCrLf & Temp & vbCrLf & vbCrLf
            ' The message goes to both the native debug output and the managed debugger log, so
            ' either kind of debugger shows it. After the box closes, End stops the program before
            ' any window appears.
            OutputDebugString(Msg)
            System.Diagnostics.Debugger.Log(0, "Error", Temp)
            MsgBox(Temp, vbExclamation)
            End
        End If

        '*Begrüssungs Screen anzeigen
        ShowSplash(5)

        '*Hauptbildschirm anzeigen
        MainForm.Show()

        '*Program halten bis beenden des Programmes
        ' Application.Run handles the messages, keyboard shortcuts included (a DoEvents loop skips
        ' them under Mono), until the main form closes; that ends the program.
        System.Windows.Forms.Application.Run(MainForm)

        '*Programm beenden
        End

    End Sub

End Module
