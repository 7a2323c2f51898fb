Partial Class frmMain
    Inherits System.Windows.Forms.Form

    #Region " Initialisierung von frmMain "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wichtig für den Windows Form-Designer
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	Friend WithEvents mnuMProfessional As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMBeginner As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMode As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
	Friend WithEvents tb7 As System.Windows.Forms.ToolBarButton
	Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFNew As System.Windows.Forms.MenuItem
	Friend WithEvents mnuF1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFOpen As System.Windows.Forms.MenuItem
	Friend WithEvents tb9 As System.Windows.Forms.ToolBarButton
	Friend WithEvents mnuF2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFSave As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFSaveAs As System.Windows.Forms.MenuItem
	Friend WithEvents tb8 As System.Windows.Forms.ToolBarButton
	Friend WithEvents mnuF3 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFEnd As System.Windows.Forms.MenuItem
	Friend WithEvents lvList As System.Windows.Forms.ListView
	Friend WithEvents mnuEntry As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEAdd As System.Windows.Forms.MenuItem
	Friend WithEvents sbStatus As System.Windows.Forms.StatusBar
	Friend WithEvents mnuERemove As System.Windows.Forms.MenuItem
	Friend WithEvents mnuESearch As System.Windows.Forms.MenuItem
	Friend WithEvents mnuE1 As System.Windows.Forms.MenuItem
	Friend WithEvents tb6 As System.Windows.Forms.ToolBarButton
	Friend WithEvents mnuEEdit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuH1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHPage As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHMail As System.Windows.Forms.MenuItem
	Friend WithEvents SFile As System.Windows.Forms.SaveFileDialog
	Friend WithEvents mnuH2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHInfo As System.Windows.Forms.MenuItem
	Friend WithEvents ilToolbar As System.Windows.Forms.ImageList
	Friend WithEvents OFile As System.Windows.Forms.OpenFileDialog
	Friend WithEvents ilInfo As System.Windows.Forms.ImageList
	Friend WithEvents tbTools As System.Windows.Forms.ToolBar
	Friend WithEvents tb1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ch2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents tb2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tb3 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tb4 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tb5 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ch1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents tb10 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tb11 As System.Windows.Forms.ToolBarButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFNew = New System.Windows.Forms.MenuItem
        Me.mnuF1 = New System.Windows.Forms.MenuItem
        Me.mnuFOpen = New System.Windows.Forms.MenuItem
        Me.mnuF2 = New System.Windows.Forms.MenuItem
        Me.mnuFSave = New System.Windows.Forms.MenuItem
        Me.mnuFSaveAs = New System.Windows.Forms.MenuItem
        Me.mnuF3 = New System.Windows.Forms.MenuItem
        Me.mnuFEnd = New System.Windows.Forms.MenuItem
        Me.mnuEntry = New System.Windows.Forms.MenuItem
        Me.mnuEAdd = New System.Windows.Forms.MenuItem
        Me.mnuERemove = New System.Windows.Forms.MenuItem
        Me.mnuESearch = New System.Windows.Forms.MenuItem
        Me.mnuE1 = New System.Windows.Forms.MenuItem
        Me.mnuEEdit = New System.Windows.Forms.MenuItem
        Me.mnuMode = New System.Windows.Forms.MenuItem
        Me.mnuMBeginner = New System.Windows.Forms.MenuItem
        Me.mnuMProfessional = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHFile = New System.Windows.Forms.MenuItem
        Me.mnuH1 = New System.Windows.Forms.MenuItem
        Me.mnuHPage = New System.Windows.Forms.MenuItem
        Me.mnuHMail = New System.Windows.Forms.MenuItem
        Me.mnuH2 = New System.Windows.Forms.MenuItem
        Me.mnuHInfo = New System.Windows.Forms.MenuItem
        Me.ilToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.ilInfo = New System.Windows.Forms.ImageList(Me.components)
        Me.sbStatus = New System.Windows.Forms.StatusBar
        Me.tbTools = New System.Windows.Forms.ToolBar
        Me.tb1 = New System.Windows.Forms.ToolBarButton
        Me.tb2 = New System.Windows.Forms.ToolBarButton
        Me.tb3 = New System.Windows.Forms.ToolBarButton
        Me.tb4 = New System.Windows.Forms.ToolBarButton
        Me.tb5 = New System.Windows.Forms.ToolBarButton
        Me.tb6 = New System.Windows.Forms.ToolBarButton
        Me.tb7 = New System.Windows.Forms.ToolBarButton
        Me.tb8 = New System.Windows.Forms.ToolBarButton
        Me.tb9 = New System.Windows.Forms.ToolBarButton
        Me.tb10 = New System.Windows.Forms.ToolBarButton
        Me.tb11 = New System.Windows.Forms.ToolBarButton
        Me.lvList = New System.Windows.Forms.ListView
        Me.ch1 = New System.Windows.Forms.ColumnHeader
        Me.ch2 = New System.Windows.Forms.ColumnHeader
        Me.OFile = New System.Windows.Forms.OpenFileDialog
        Me.SFile = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEntry, Me.mnuMode, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFNew, Me.mnuF1, Me.mnuFOpen, Me.mnuF2, Me.mnuFSave, Me.mnuFSaveAs, Me.mnuF3, Me.mnuFEnd})
        Me.mnuFile.Text = "Datei"
        '
        'mnuFNew
        '
        Me.mnuFNew.Index = 0
        Me.mnuFNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuFNew.ShowShortcut = False
        Me.mnuFNew.Text = "&Neu"
        '
        'mnuF1
        '
        Me.mnuF1.Index = 1
        Me.mnuF1.Text = "-"
        '
        'mnuFOpen
        '
        Me.mnuFOpen.Index = 2
        Me.mnuFOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuFOpen.ShowShortcut = False
        Me.mnuFOpen.Text = "&Öffnen"
        '
        'mnuF2
        '
        Me.mnuF2.Index = 3
        Me.mnuF2.Text = "-"
        '
        'mnuFSave
        '
        Me.mnuFSave.Index = 4
        Me.mnuFSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuFSave.ShowShortcut = False
        Me.mnuFSave.Text = "&Speichern"
        '
        'mnuFSaveAs
        '
        Me.mnuFSaveAs.Index = 5
        Me.mnuFSaveAs.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.mnuFSaveAs.ShowShortcut = False
        Me.mnuFSaveAs.Text = "Speichern &unter"
        '
        'mnuF3
        '
        Me.mnuF3.Index = 6
        Me.mnuF3.Text = "-"
        '
        'mnuFEnd
        '
        Me.mnuFEnd.Index = 7
        Me.mnuFEnd.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuFEnd.ShowShortcut = False
        Me.mnuFEnd.Text = "B&eenden"
        '
        'mnuEntry
        '
        Me.mnuEntry.Index = 1
        Me.mnuEntry.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEAdd, Me.mnuERemove, Me.mnuESearch, Me.mnuE1, Me.mnuEEdit})
        Me.mnuEntry.Text = "Eintrag"
        '
        'mnuEAdd
        '
        Me.mnuEAdd.Index = 0
        Me.mnuEAdd.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        Me.mnuEAdd.ShowShortcut = False
        Me.mnuEAdd.Text = "&Hinzufügen"
        '
        'mnuERemove
        '
        Me.mnuERemove.Index = 1
        Me.mnuERemove.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.mnuERemove.ShowShortcut = False
        Me.mnuERemove.Text = "E&ntfernen"
        '
        'mnuESearch
        '
        Me.mnuESearch.Index = 2
        Me.mnuESearch.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuESearch.ShowShortcut = False
        Me.mnuESearch.Text = "Su&chen"
        '
        'mnuE1
        '
        Me.mnuE1.Index = 3
        Me.mnuE1.Text = "-"
        '
        'mnuEEdit
        '
        Me.mnuEEdit.Index = 4
        Me.mnuEEdit.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.mnuEEdit.ShowShortcut = False
        Me.mnuEEdit.Text = "&Bearbeiten"
        '
        'mnuMode
        '
        Me.mnuMode.Index = 2
        Me.mnuMode.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMBeginner, Me.mnuMProfessional})
        Me.mnuMode.Text = "Modus"
        '
        'mnuMBeginner
        '
        Me.mnuMBeginner.Checked = True
        Me.mnuMBeginner.Index = 0
        Me.mnuMBeginner.RadioCheck = True
        Me.mnuMBeginner.Text = "Anfänger"
        '
        'mnuMProfessional
        '
        Me.mnuMProfessional.Index = 1
        Me.mnuMProfessional.RadioCheck = True
        Me.mnuMProfessional.Text = "Profi"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHFile, Me.mnuH1, Me.mnuHPage, Me.mnuHMail, Me.mnuH2, Me.mnuHInfo})
        Me.mnuHelp.Text = "Hilfe"
        '
        'mnuHFile
        '
        Me.mnuHFile.Index = 0
        Me.mnuHFile.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHFile.ShowShortcut = False
        Me.mnuHFile.Text = "Hilfedatei"
        '
        'mnuH1
        '
        Me.mnuH1.Index = 1
        Me.mnuH1.Text = "-"
        '
        'mnuHPage
        '
        Me.mnuHPage.Index = 2
        Me.mnuHPage.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.mnuHPage.ShowShortcut = False
        Me.mnuHPage.Text = "Homepage"
        '
        'mnuHMail
        '
        Me.mnuHMail.Index = 3
        Me.mnuHMail.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.mnuHMail.ShowShortcut = False
        Me.mnuHMail.Text = "E-Mail"
        '
        'mnuH2
        '
        Me.mnuH2.Index = 4
        Me.mnuH2.Text = "-"
        '
        'mnuHInfo
        '
        Me.mnuHInfo.Index = 5
        Me.mnuHInfo.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.mnuHInfo.ShowShortcut = False
        Me.mnuHInfo.Text = "Info"
        '
        'ilToolbar
        '
        Me.ilToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilToolbar.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilToolbar.ImageStream = CType(resources.GetObject("ilToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilToolbar.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilInfo
        '
        Me.ilInfo.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilInfo.ImageSize = New System.Drawing.Size(18, 18)
        Me.ilInfo.ImageStream = CType(resources.GetObject("ilInfo.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilInfo.TransparentColor = System.Drawing.Color.Transparent
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 250)
        Me.sbStatus.Name = "sbStatus"
        Me.sbStatus.Size = New System.Drawing.Size(292, 16)
        Me.sbStatus.TabIndex = 0
        Me.sbStatus.Text = "Bereit"
        '
        'tbTools
        '
        Me.tbTools.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tb1, Me.tb2, Me.tb3, Me.tb4, Me.tb5, Me.tb6, Me.tb7, Me.tb8, Me.tb9, Me.tb10, Me.tb11})
        Me.tbTools.DropDownArrows = True
        Me.tbTools.ImageList = Me.ilToolbar
        Me.tbTools.Name = "tbTools"
        Me.tbTools.ShowToolTips = True
        Me.tbTools.Size = New System.Drawing.Size(292, 25)
        Me.tbTools.TabIndex = 1
        '
        'tb1
        '
        Me.tb1.ImageIndex = 0
        '
        'tb2
        '
        Me.tb2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tb3
        '
        Me.tb3.ImageIndex = 1
        '
        'tb4
        '
        Me.tb4.ImageIndex = 2
        '
        'tb5
        '
        Me.tb5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tb6
        '
        Me.tb6.ImageIndex = 4
        '
        'tb7
        '
        Me.tb7.ImageIndex = 3
        '
        'tb8
        '
        Me.tb8.ImageIndex = 5
        '
        'tb9
        '
        Me.tb9.ImageIndex = 6
        '
        'tb10
        '
        Me.tb10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tb11
        '
        Me.tb11.ImageIndex = 7
        '
        'lvList
        '
        Me.lvList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch1, Me.ch2})
        Me.lvList.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvList.FullRowSelect = True
        Me.lvList.GridLines = True
        Me.lvList.HideSelection = False
        Me.lvList.Location = New System.Drawing.Point(0, 32)
        Me.lvList.Name = "lvList"
        Me.lvList.Size = New System.Drawing.Size(128, 128)
        Me.lvList.SmallImageList = Me.ilToolbar
        Me.lvList.TabIndex = 2
        Me.lvList.View = System.Windows.Forms.View.Details
        '
        'ch1
        '
        Me.ch1.Text = "ID"
        Me.ch1.Width = 90
        '
        'ch2
        '
        Me.ch2.Text = "Text"
        Me.ch2.Width = 900
        '
        'OFile
        '
        Me.OFile.Filter = "GTA Textdateien (*.gxt)|*.gxt"
        Me.OFile.RestoreDirectory = True
        Me.OFile.Title = "Datei öffnen"
        '
        'SFile
        '
        Me.SFile.Filter = "GTA Textdateien (*.gxt)|*.gxt"
        Me.SFile.RestoreDirectory = True
        Me.SFile.Title = "Datei speichern"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lvList, Me.tbTools, Me.sbStatus})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    #End Region

End Class
