' Main window of a two-column list editor. Each row holds an ID as item text and a text value as
' its second column. GXTReader loads and saves the rows, and LoadLang replaces the captions when
' the window loads. Menu items and toolbar buttons end in the same handlers, and the FileName
' field ties New, Open, Save and Save As together. Edit opens a beginner or professional editor
' depending on the Mode menu. It waits by pumping messages until that editor hides, then copies
' the values back only when the editor set EDone.
Option Strict On
Option Explicit On 

Imports System.ComponentModel

Public Class frmMain
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

#Region " Private Variables "
	''' <summary>
	''' Path of the current document; an empty string means untitled, so Save falls through to Save
	''' As. Only a successful Open or Save As sets it; New and a failed Open clear it.
	''' </summary>
	Private FileName As String
#End Region

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each caption is passed to LoadLang with a numeric id and with the text the control
        ' already has as the second argument.
        sbStatus.Text = LoadLang(36, sbStatus.Text)

        ch1.Text = LoadLang(16, ch1.Text)
        ch2.Text = LoadLang(17, ch2.Text)

        mnuFile.Text = LoadLang(42, mnuFile.Text)
        mnuFNew.Text = LoadLang(43, mnuFNew.Text)
        mnuFOpen.Text = LoadLang(44, mnuFOpen.Text)
        mnuFSave.Text = LoadLang(45, mnuFSave.Text)
        mnuFSaveAs.Text = LoadLang(46, mnuFSaveAs.Text)
        mnuFEnd.Text = LoadLang(47, mnuFEnd.Text)
        mnuEntry.Text = LoadLang(48, mnuEntry.Text)
        mnuEAdd.Text = LoadLang(49, mnuEAdd.Text)
        mnuERemove.Text = LoadLang(50, mnuERemove.Text)
        mnuESearch.Text = LoadLang(10, mnuESearch.Text)
        mnuEEdit.Text = LoadLang(15, mnuEEdit.Text)
        mnuMode.Text = LoadLang(51, mnuMode.Text)
        mnuMBeginner.Text = LoadLang(52, mnuMBeginner.Text)
        mnuMProfessional.Text = LoadLang(53, mnuMProfessional.Text)
        mnuHelp.Text = LoadLang(54, mnuHelp.Text)
        mnuHFile.Text = LoadLang(55, mnuHFile.Text)
        mnuHPage.Text = LoadLang(56, mnuHPage.Text)
        mnuHMail.Text = LoadLang(57, mnuHMail.Text)
        mnuHInfo.Text = LoadLang(58, mnuHInfo.Text)

        ' GMenue.Init gets the main menu before any AddIcon call. The icons come from the
        ' toolbar's image list, so a menu item and its toolbar button show the same picture; Save
        ' and Save As share image 2, End and Remove share image 3.
        GMenue.Init(mnuMain)

        GMenue.AddIcon(mnuFNew, ilToolbar.Images(0))
        GMenue.AddIcon(mnuFOpen, ilToolbar.Images(1))
        GMenue.AddIcon(mnuFSave, ilToolbar.Images(2))
        GMenue.AddIcon(mnuFSaveAs, ilToolbar.Images(2))
        GMenue.AddIcon(mnuFEnd, ilToolbar.Images(3))
        GMenue.AddIcon(mnuEAdd, ilToolbar.Images(4))
        GMenue.AddIcon(mnuERemove, ilToolbar.Images(3))
        GMenue.AddIcon(mnuESearch, ilToolbar.Images(5))
        GMenue.AddIcon(mnuEEdit, ilToolbar.Images(6))
        GMenue.AddIcon(mnuHFile, ilToolbar.Images(7))
        GMenue.AddIcon(mnuHPage, ilToolbar.Images(8))
        GMenue.AddIcon(mnuHMail, ilToolbar.Images(9))
        GMenue.AddIcon(mnuHInfo, ilInfo.Images(0))

        ' An empty name is the untitled caption, the same call New and a failed Open use.
        SetCaption(Me, "")

        Me.Show()
        Me.TopMost = False

        ' The list fills the space between toolbar and status bar, two pixels below the toolbar.
        ' With a client height of 400, a toolbar of 28 and a status bar of 22, Top is 30 and
        ' Height is 400 - 28 - 22 - 2 = 348, so the list ends at 378, where the status bar starts.
        lvList.Top = tbTools.Height + 2
        lvList.Width = Me.ClientSize.Width
        lvList.Height = Me.ClientSize.Height - tbTools.Height - sbStatus.Height - 2

    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Same layout as in Load, so both must be changed together.
        lvList.Top = tbTools.Height + 2
        lvList.Width = Me.ClientSize.Width
        lvList.Height = Me.ClientSize.Height - tbTools.Height - sbStatus.Height - 2

    End Sub

    Private Sub frmMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Every close passes through here, File > End included. Answering No cancels the close;
        ' Yes lets it go on without saving the list.
        If (MsgBox(LoadLang(62, "Wollen Sie GPad wirklich beenden?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No) Then
            e.Cancel = True
        End If

    End Sub

    Private Sub mnuFEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFEnd.Click

        Me.Close()

    End Sub

    Private Sub mnuHFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHFile.Click

        ' A null verb opens the file with its default program, and 3 is the Win32 maximized show
        ' state. A relative name like this is looked up from the process's current directory.
        ShellExecute(Me.Handle.ToInt32, Nothing, "GPad.txt", Nothing, Nothing, 3)

    End Sub

    Private Sub mnuHPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHPage.Click

        ' The shell hands the web address to the registered browser.
        ShellExecute(Me.Handle.ToInt32, Nothing, "http://www.homepage.example", Nothing, Nothing, 3)

    End Sub

    Private Sub mnuHMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHMail.Click

        ' The mailto address goes to the registered mail program.
        ShellExecute(Me.Handle.ToInt32, Nothing, "mailto:author@mail.example", Nothing, Nothing, 3)

    End Sub

    Private Sub mnuHInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHInfo.Click

        Dim newAbout As New frmAbout()

        ' As an owned form the about window stays above this one and is minimized and closed with
        ' it. Show is modeless, so repeated clicks open further copies.
        Me.AddOwnedForm(newAbout)
        newAbout.Show()

    End Sub

    Private Sub mnuFNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFNew.Click

        ' Only Yes empties the list and resets caption and path; No leaves the document as it was.
        If MsgBox(LoadLang(63, "Wollen Sie wirklich ein neues Dokument beginnen?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
            GXTReader.Close(lvList)
            SetCaption(Me, "")
            FileName = ""
        End If

    End Sub

    Private Sub mnuFOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFOpen.Click

        OFile.Title = LoadLang(59, OFile.Title)
        OFile.Filter = LoadLang(61, OFile.Filter)
        ' The name is cleared first, so an empty name after the dialog means it was cancelled. The
        ' dialog's result itself is not read.
        OFile.FileName = ""
        OFile.ShowDialog()
        If Not (OFile.FileName = "") Then
            ' The list is emptied before loading, whether or not the load then succeeds. A failed
            ' load also drops the old path, so Save cannot write the emptied list over that file.
            GXTReader.Close(lvList)
            If GXTReader.OpenFile(OFile.FileName, lvList) Then
                SetCaption(Me, OFile.FileName)
                FileName = OFile.FileName
            Else
                SetCaption(Me, "")
                FileName = ""
            End If
        End If

    End Sub

    Private Sub mnuFSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFSave.Click

        ' With no path yet, Save becomes Save As. Otherwise it writes to the stored path, ignoring
        ' SaveFile's result and leaving the caption as it is.
        If FileName = "" Then
            mnuFSaveAs_Click(sender, e)
        Else
            GXTReader.SaveFile(FileName, lvList)
        End If

    End Sub

    Private Sub mnuFSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFSaveAs.Click

        SFile.Title = LoadLang(60, SFile.Title)
        SFile.Filter = LoadLang(61, SFile.Filter)
        SFile.FileName = ""
        SFile.ShowDialog()
        If Not (SFile.FileName = "") Then
            ' Path and caption change only when SaveFile reports success; a failed write keeps the
            ' previous FileName.
            If GXTReader.SaveFile(SFile.FileName, lvList) Then
                SetCaption(Me, SFile.FileName)
                FileName = SFile.FileName
            End If
        End If

    End Sub

    Private Sub mnuEAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEAdd.Click

        ' A new row gets placeholder texts and is made the only selected row, so Edit finds
        ' exactly one selection. If the editor is cancelled, the placeholder row stays in the
        ' list.
        Dim newItem As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem
        newItem.Text = "XXX"
        newItem.ImageIndex = 4
        newItem.SubItems.Add("XXXXXXXXXXXX")
        lvList.Items.Add(newItem)
        lvList.SelectedItems.Clear()
        newItem.Selected = True
        Edit()

    End Sub

    Private Sub mnuERemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuERemove.Click

        ' The question is asked even when nothing is selected.
        If (MsgBox(LoadLang(64, "Wollen Sie die gewählen Einträge wirklich löschen?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No) Then Exit Sub
        If (lvList.SelectedItems.Count) > 0 Then
            ' Removing a row shrinks SelectedItems, so the loop runs from the end. With three rows
            ' selected it removes index 2, then 1, then 0; counting upward would skip rows.
            For i As Integer = (lvList.SelectedItems.Count - 1) To 0 Step -1
                lvList.SelectedItems(i).Remove()
            Next
        End If

    End Sub

    Private Sub mnuESearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuESearch.Click

        Dim newSearch As New frmSearch()

        Me.AddOwnedForm(newSearch)
        newSearch.Show()

    End Sub

    Private Sub mnuMBeginner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMBeginner.Click

        ' The two mode items act as a pair. Edit opens the professional editor only while that
        ' item is checked and opens the beginner editor in every other case.
        mnuMBeginner.Checked = True
        mnuMProfessional.Checked = False

    End Sub

    Private Sub mnuMProfessional_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMProfessional.Click

        mnuMBeginner.Checked = False
        mnuMProfessional.Checked = True

    End Sub

    Public Sub Edit()

        ' Zero or several selected rows only bring up the warning; nothing is opened.
        If (lvList.SelectedItems.Count <> 1) Then
            MsgBox(LoadLang(65, "Bitte wählen Sie (nur) einen Eintrag aus!"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, Nothing)
        Else
            ' The row is kept, so the edit goes back to it even if the selection changes meanwhile.
            Dim Item As System.Windows.Forms.ListViewItem = lvList.SelectedItems(0)
            If mnuMProfessional.Checked Then
                Dim newEdit As New frmProf()
                newEdit.EID = Item.Text
                newEdit.EText = Item.SubItems(1).Text
                Me.AddOwnedForm(newEdit)
                newEdit.Show()
                ' The editor is shown modeless, and this loop keeps the message queue running
                ' until the editor hides itself. The editor must hide or close to end the loop.
                ' Meanwhile the main window still handles its own menus and toolbar.
                While (newEdit.Visible)
                    System.Windows.Forms.Application.DoEvents()
                End While
                ' Anything but EDone = True discards the editor's values and leaves the row
                ' unchanged.
                If newEdit.EDone = True Then
                    Item.Text = newEdit.EID
                    Item.SubItems(1).Text = newEdit.EText
                End If
            Else
                ' The beginner editor follows the same protocol: EID and EText in, wait while
                ' visible, EDone decides the copy back.
                Dim newEdit As New frmBeg()
                newEdit.EID = Item.Text
                newEdit.EText = Item.SubItems(1).Text
                Me.AddOwnedForm(newEdit)
                newEdit.Show()
                While (newEdit.Visible)
                    System.Windows.Forms.Application.DoEvents()
                End While
                If newEdit.EDone = True Then
                    Item.Text = newEdit.EID
                    Item.SubItems(1).Text = newEdit.EText
                End If
            End If
        End If

    End Sub

    Private Sub lvList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvList.DoubleClick

        ' Runs after the list has finished the click and let go of the mouse, so that the editor
        ' gets the next clicks.
        Me.BeginInvoke(New MethodInvoker(AddressOf Edit))

    End Sub

    Private Sub mnuEEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEEdit.Click

        ' The menu calls Edit directly; only the double-click is deferred.
        Edit()

    End Sub

    Private Sub tbTools_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbTools.ButtonClick

        ' Buttons are told apart by their image index, not by button object. Changing a button's
        ' image changes its action. Separators carry no image index and match no case.
        ' The toolbar lets go of the mouse first, so that an editor opened here gets the next clicks.
        tbTools.Capture = False
        ' Case 3 maps to Remove even though image 3 is also the End icon in the menu. Image 2 maps
        ' to Save, so the toolbar has no Save As.
        Select Case e.Button.ImageIndex
            Case 0 : mnuFNew_Click(sender, e)
            Case 1 : mnuFOpen_Click(sender, e)
            Case 2 : mnuFSave_Click(sender, e)
            Case 4 : mnuEAdd_Click(sender, e)
            Case 3 : mnuERemove_Click(sender, e)
            Case 5 : mnuESearch_Click(sender, e)
            Case 6 : mnuEEdit_Click(sender, e)
            Case 7 : mnuHFile_Click(sender, e)
        End Select

    End Sub

    Private Sub lvList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvList.ColumnClick

        ' Sorting belongs to the whole list, whichever column is clicked. Each click toggles the
        ' direction and re-sorts the rows by item text.
        If (lvList.Sorting = System.Windows.Forms.SortOrder.Ascending) Then
            lvList.Sorting = System.Windows.Forms.SortOrder.Descending
        Else
            lvList.Sorting = System.Windows.Forms.SortOrder.Ascending
        End If
        ' Sort is called so the rows are reordered in the new direction.
        lvList.Sort()

    End Sub

End Class
