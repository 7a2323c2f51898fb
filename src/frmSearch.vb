''' <summary>
''' Modeless search over the owner's list. Each search starts after the selected row and selects
''' the next row whose ID or text holds the search text, without regard to case.
''' </summary>
Public Class frmSearch
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

#End Region

	Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Text = LoadLang(10, Me.Text)
		lblText.Text = LoadLang(11, lblText.Text)
		CmdSearch.Text = LoadLang(10, CmdSearch.Text)
		CmdClose.Text = LoadLang(13, CmdClose.Text)
	End Sub

	Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
		Me.Close()
	End Sub

	Private Sub CmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch.Click
		If txtSearch.Text = "" Then
			MsgBox(LoadLang(12, "Bitte geben Sie einen Suchtext ein!"), MsgBoxStyle.Information)
			Exit Sub
		End If

		Dim List As ListView = CType(Me.Owner, frmMain).lvList
		Dim Start As Integer = 0
		If List.SelectedIndices.Count > 0 Then Start = List.SelectedIndices(0) + 1

		For i As Integer = Start To List.Items.Count - 1
			If InStr(List.Items(i).Text, txtSearch.Text, CompareMethod.Text) > 0 OrElse _
			 InStr(List.Items(i).SubItems(1).Text, txtSearch.Text, CompareMethod.Text) > 0 Then
				List.SelectedItems.Clear()
				List.Items(i).Selected = True
				List.Items(i).EnsureVisible()
				Exit Sub
			End If
		Next

		MsgBox(LoadLang(14, "Kein weiterer Eintrag gefunden!"), MsgBoxStyle.Information)
	End Sub
End Class
