' Opens an editing dialog for one text entry: the caller sets EID and EText, shows the form with
' an owner, and after it closes reads EID, EText and EDone. On load, tilde codes in EText become
' brace tokens, colour codes become per-character text colours in the rich text box, and the owner
' is disabled until the form closes. While editing, buttons insert tokens, swatches recolour the
' selection, and TextChanged underlines brace tokens. CmdOk_Click reverses the load step: it
' rebuilds colour codes from the character colours and turns tokens back into tilde codes.
Imports System.ComponentModel

Public Class frmBeg
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set True only by CmdOk_Click, so False after close means the dialog was cancelled and EID
	''' and EText are unchanged.
	''' </summary>
	Public EDone As Boolean
	Public EID As String
	''' <summary>
	''' Holds the raw coded text on entry and is replaced with the re-encoded text only when OK is
	''' pressed.
	''' </summary>
	Public EText As String

	''' <summary>
	''' Counts of "{" and "}" at the last underline pass. Both start at 0, so the first text
	''' assignment triggers a full pass.
	''' </summary>
	Dim syntaxOpen As Integer
	Dim syntaxClose As Integer

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

#End Region

	''' <summary>
	''' Converts the coded text into the editable form. Owner must be set when the form is shown, or
	''' the first line fails on a null owner.
	''' </summary>
	Private Sub frmBeg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Owner.Enabled = False
		EDone = False

		Dim mText As String
		mText = EText
		' Each code maps to one brace token, matched case-insensitively. CmdOk_Click holds the
		' reverse list, so a new token must be added in both places and to CmdKeys_Click.
		mText = Replace(mText, "~1~", "{ZAHL}", , , vbTextCompare)
		mText = Replace(mText, "~a~", "{TEXT}", , , vbTextCompare)
		mText = Replace(mText, "~k~~TOGGLE_SUBMISSIONS~", "{SMISSION}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_ENTER_EXIT~", "{EINSTEIGEN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~CAMERA_CHANGE_VIEW_ALL_SITUATIONS~", "{ANSICHT}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_HORN~", "{HUPEN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_FIREWEAPON~", "{ABFEUERN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_CYCLE_WEAPON_LEFT~", "{WLINKS}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_CYCLE_WEAPON_RIGHT~", "{WRECHTS}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_LOCK_TARGET~", "{ZIELEN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_CYCLE_TARGET_LEFT~", "{ZLINKS}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_CYCLE_TARGET_RIGHT~", "{ZRECHTS}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_LOOKBEHIND~", "{HINTEN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_ACCELERATE~", "{FAHREN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_BRAKE~", "{BREMSEN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_HANDBRAKE~", "{HANDB}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_SNIPER_ZOOM_IN~", "{ZIN}", , , vbTextCompare)
		mText = Replace(mText, "~k~~PED_SNIPER_ZOOM_OUT~", "{ZOUT}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_LOOKLEFT~", "{FLINKS}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_LOOKRIGHT~", "{FRECHTS}", , , vbTextCompare)
		mText = Replace(mText, "~k~~VEHICLE_CHANGE_RADIO_STATION~", "{RADIO}", , , vbTextCompare)

		' Runs on the already converted text, so it detects the placeholders whether they came in
		' as tilde codes or were typed as tokens.
		If InStr(UCase(mText), UCase("{ZAHL}")) <> 0 Then
			MsgBox(LoadLang(25, "ACHTUNG!" & vbCrLf & vbCrLf & "Dieser Text enthält Variablen für Zahlen." & vbCrLf & "Falls Sie diese Variablen entfernen, wird GTA III abstürzen!"), MsgBoxStyle.Information)
		End If
		If InStr(UCase(mText), UCase("{TEXT}")) <> 0 Then
			MsgBox(LoadLang(24, "ACHTUNG!" & vbCrLf & vbCrLf & "Dieser Text enthält Variablen für Textstrings." & vbCrLf & "Falls Sie diese Variablen entfernen, wird GTA III abstürzen!"), MsgBoxStyle.Information)
		End If

		' tText is what the user sees. mText keeps the colour codes so the loop below can read
		' where each colour starts.
		Dim tText As String
		tText = mText
		tText = Replace(tText, "~w~", "")
		tText = Replace(tText, "~y~", "")
		tText = Replace(tText, "~b~", "")
		tText = Replace(tText, "~p~", "")
		tText = Replace(tText, "~h~", "")
		tText = Replace(tText, "~g~", "")
		tText = Replace(tText, "~r~", "")

		txtID.Text = EID
		rtfText.Text = tText

		Dim oldColor As Color
		Dim oldPos As Integer
		Dim z As Integer

		oldColor = pbGrey.BackColor
		oldPos = 1

		' Paints everything grey first, so text before the first colour code, or text with no
		' codes, ends up grey.
		rtfText.SelectAll()
		rtfText.SelectionColor = pbGrey.BackColor

		' Walks visible characters (z) and the coded text (oldPos) in step. For "~r~Hi", at z=1
		' the code at oldPos 1 sets red, and oldPos jumps by 4 to 5, past the code and the "H"
		' being coloured. At z=2 "i" gives no match, so it is coloured red and oldPos becomes 6.
		For z = 1 To Len(tText)
			' Only the colour codes removed from tText above are skipped. Any other code, such as
			' "~n~", is visible text there and is walked as such.
			If Mid(mText, oldPos, 3) Like "~[wybphgr]~" Then
				oldColor = String2Color(Mid(mText, oldPos, 3))
				oldPos = oldPos + 4
			Else
				oldPos = oldPos + 1
			End If

			rtfText.SelectionStart = z - 1
			rtfText.SelectionLength = 1
			rtfText.SelectionColor = oldColor
		Next

		' Each LoadLang call passes the designer caption as fallback, so untranslated captions
		' stay as designed.
		Me.Text = LoadLang(15, Me.Text)
		lblID.Text = LoadLang(16, lblID.Text)
		fVars.Text = LoadLang(19, fVars.Text)
		CmdText.Text = LoadLang(11, CmdText.Text)
		CmdNumber.Text = LoadLang(20, CmdNumber.Text)
		fKeys.Text = LoadLang(21, fKeys.Text)
		CmdKeys.Text = LoadLang(22, CmdKeys.Text)
		fColors.Text = LoadLang(23, fColors.Text)
		CmdOk.Text = LoadLang(18, CmdOk.Text)
		CmdClose.Text = LoadLang(13, CmdClose.Text)

	End Sub

	Private Sub frmBeg_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Runs on every close path, including OK, the close button and the window's close box, so
		' the owner is always re-enabled.
		Me.Owner.Enabled = True
	End Sub

	Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
		Me.Close()
	End Sub

	Private Sub CmdKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdKeys.Click
		' An index of -1 means nothing is chosen, and the Select Case below would leave newStr
		' empty.
		If cbKeys.SelectedIndex = -1 Then
			MsgBox(LoadLang(26, "Bitte Taste auswählen!"), MsgBoxStyle.Information)
			Exit Sub
		End If

		Dim newStr As String
		' The case numbers must follow the item order in cbKeys. Reordering the list without this
		' switch inserts the wrong token.
		Select Case cbKeys.SelectedIndex
			Case 0
				newStr = "{SMISSION}"
			Case 1
				newStr = "{EINSTEIGEN}"
			Case 2
				newStr = "{HUPEN}"
			Case 3
				newStr = "{ANSICHT}"
			Case 4
				newStr = "{ABFEUERN}"
			Case 5
				newStr = "{WLINKS}"
			Case 6
				newStr = "{WRECHTS}"
			Case 7
				newStr = "{ZIELEN}"
			Case 8
				newStr = "{ZLINKS}"
			Case 9
				newStr = "{ZRECHTS}"
			Case 10
				newStr = "{HINTEN}"
			Case 11
				newStr = "{FAHREN}"
			Case 12
				newStr = "{BREMSEN}"
			Case 13
				newStr = "{HANDB}"
			Case 14
				newStr = "{ZIN}"
			Case 15
				newStr = "{ZOUT}"
			Case 16
				newStr = "{FLINKS}"
			Case 17
				newStr = "{FRECHTS}"
			Case 18
				newStr = "{RADIO}"
		End Select

		' Replaces the current selection, or inserts at the caret when nothing is selected.
		' TextChanged then underlines the new token.
		rtfText.SelectedText = newStr
	End Sub

	Private Sub CmdText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdText.Click
		rtfText.SelectedText = "{TEXT}"
	End Sub

	Private Sub CmdNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNumber.Click
		rtfText.SelectedText = "{ZAHL}"
	End Sub

	''' <summary>
	''' Each swatch's BackColor is the single palette definition. Color2String and String2Color read
	''' the same controls, so changing a swatch colour changes the encoding too.
	''' </summary>
	Private Sub pbGrey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGrey.Click
		rtfText.SelectionColor = pbGrey.BackColor
	End Sub

	Private Sub pbGrey_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGrey.MouseEnter
		lblColor.Text = LoadLang(27, "Grau")
	End Sub

	Private Sub pbGrey_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGrey.MouseLeave
		lblColor.Text = ""
	End Sub

	Private Sub pbGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGreen.Click
		rtfText.SelectionColor = pbGreen.BackColor
	End Sub

	Private Sub pbGreen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGreen.MouseEnter
		lblColor.Text = LoadLang(28, "Grün")
	End Sub

	Private Sub pbGreen_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGreen.MouseLeave
		lblColor.Text = ""
	End Sub

	Private Sub pbRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRed.Click
		rtfText.SelectionColor = pbRed.BackColor
	End Sub

	Private Sub pbRed_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRed.MouseEnter
		lblColor.Text = LoadLang(29, "Rot")
	End Sub

	Private Sub pbRed_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRed.MouseLeave
		lblColor.Text = ""
	End Sub

	Private Sub pbYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbYellow.Click
		rtfText.SelectionColor = pbYellow.BackColor
	End Sub

	Private Sub pbYellow_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbYellow.MouseEnter
		lblColor.Text = LoadLang(30, "Gelb")
	End Sub

	Private Sub pbYellow_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbYellow.MouseLeave
		lblColor.Text = ""
	End Sub

	Private Sub pbWhite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWhite.Click
		rtfText.SelectionColor = pbWhite.BackColor
	End Sub

	Private Sub pbWhite_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWhite.MouseEnter
		lblColor.Text = LoadLang(31, "Weiß")
	End Sub

	Private Sub pbWhite_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbWhite.MouseLeave
		lblColor.Text = ""
	End Sub

	Private Sub pbPurple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPurple.Click
		rtfText.SelectionColor = pbPurple.BackColor
	End Sub

	Private Sub pbPurple_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPurple.MouseEnter
		lblColor.Text = LoadLang(32, "Pink")
	End Sub

	Private Sub pbPurple_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPurple.MouseLeave
		lblColor.Text = ""
	End Sub

	Private Sub pbBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBlue.Click
		rtfText.SelectionColor = pbBlue.BackColor
	End Sub

	Private Sub pbBlue_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBlue.MouseEnter
		lblColor.Text = LoadLang(33, "Blau")
	End Sub

	Private Sub pbBlue_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBlue.MouseLeave
		lblColor.Text = ""
	End Sub

	''' <summary>
	''' Compares by ToArgb so that a colour read back from the rich text box matches its swatch even
	''' when the Color structures differ in name.
	''' </summary>
	Function Color2String(ByVal Color As Color) As String
		Select Case Color.ToArgb()
			Case pbGrey.BackColor.ToArgb()
				Return "~w~"
			Case pbBlue.BackColor.ToArgb()
				Return "~b~"
			Case pbRed.BackColor.ToArgb()
				Return "~r~"
			Case pbYellow.BackColor.ToArgb()
				Return "~y~"
			Case pbWhite.BackColor.ToArgb()
				Return "~h~"
			Case pbPurple.BackColor.ToArgb()
				Return "~p~"
			Case pbGreen.BackColor.ToArgb()
				Return "~g~"
		End Select
	End Function

	''' <summary>
	''' Uppercasing makes "~r~" and "~R~" equivalent. Note that "~w~" maps to the grey swatch and
	''' "~h~" to the white one.
	''' </summary>
	Function String2Color(ByVal Text As String) As Color
		Text = UCase(Text)
		Select Case Text
			Case "~W~"
				Return pbGrey.BackColor
			Case "~H~"
				Return pbWhite.BackColor
			Case "~G~"
				Return pbGreen.BackColor
			Case "~Y~"
				Return pbYellow.BackColor
			Case "~R~"
				Return pbRed.BackColor
			Case "~B~"
				Return pbBlue.BackColor
			Case "~P~"
				Return pbPurple.BackColor
		End Select
	End Function

	Private Sub rtfText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtfText.TextChanged
		' Any runtime error inside the formatting pass is skipped, and the handler carries on with
		' the next statement.
		On Error Resume Next

		Dim newOpen As Integer
		Dim newClose As Integer

		Dim i As Integer

		Dim startPos As Integer
		Dim pos As Integer

		' Split yields one more part than there are separators, so UBound gives the brace count.
		' For example, "a{b}c" split on "{" has 2 parts, so the count is 1.
		newOpen = UBound(rtfText.Text.Split("{"c))
		newClose = UBound(rtfText.Text.Split("}"c))

		' Reformats only when a brace is added or removed, not on every keystroke. Because of
		' this, edits inside a token do not redraw the underlines.
		If newOpen <> syntaxOpen Or newClose <> syntaxClose Then
			syntaxOpen = newOpen
			syntaxClose = newClose

			pos = rtfText.SelectionStart

			rtfText.SelectionStart = 0
			rtfText.SelectionLength = Len(rtfText.Text)
			' Clears underline from the whole text before re-marking, so removed tokens lose their
			' underline.
			rtfText.SelectionFont = New Font(rtfText.SelectionFont, rtfText.SelectionFont.Style And Not FontStyle.Underline)

			For i = 1 To Len(rtfText.Text)
				If Mid(rtfText.Text, i, 1) = "{" Then
					startPos = i

					' Advances i to the matching "}" or one past the end. An unclosed "{" is
					' therefore underlined to the end of the text, and the outer loop resumes
					' after the token.
					Do
						i = i + 1
					Loop Until (Mid(rtfText.Text, i, 1) = "}") Or _
								(i = Len(rtfText.Text) + 1)

					rtfText.SelectionStart = startPos - 1
					' For "a{b}", startPos=2 and i=4, giving selection start 1 and length 3, which
					' covers "{b}".
					rtfText.SelectionLength = (i - (startPos - 1))
					rtfText.SelectionFont = New Font(rtfText.SelectionFont, FontStyle.Underline)
				End If
			Next

			rtfText.Focus()

			' Restores the caret and clears underline from the typing font, so text typed after a
			' token is not underlined.
			rtfText.SelectionStart = pos
			rtfText.SelectionLength = 0
			rtfText.SelectionFont = New Font(rtfText.SelectionFont, rtfText.SelectionFont.Style And Not FontStyle.Underline)
		End If
	End Sub

	''' <summary>
	''' Encodes the edited text back into the coded form and stores it in the public fields.
	''' </summary>
	Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
		Dim oldColor As Color
		Dim newColor As Color
		Dim i As Integer
		Dim newText As String

		' Starting from grey means leading grey text gets no code, matching the load step, which
		' paints text before any code grey.
		oldColor = pbGrey.BackColor

		For i = 1 To Len(rtfText.Text)
			rtfText.SelectionStart = i - 1
			rtfText.SelectionLength = 1

			newColor = rtfText.SelectionColor

			' A code is emitted only where the colour changes at a non-space character. A space
			' keeps the previous colour, so a colour change on a space is applied at the next
			' visible character instead. For grey "ab" followed by red "c", the result is
			' "ab~r~c".
			If newColor.ToArgb() <> oldColor.ToArgb() And Mid(rtfText.Text, i, 1) <> " " Then
				oldColor = rtfText.SelectionColor

				newText = newText & Color2String(oldColor)
			End If

			newText = newText & Mid(rtfText.Text, i, 1)
		Next

		' Tokens are replaced after colour codes are inserted. A colour change inside a token
		' splits it, and that token then stays as literal braces.
		newText = Replace(newText, "{ZAHL}", "~1~", , , vbTextCompare)
		newText = Replace(newText, "{TEXT}", "~a~", , , vbTextCompare)
		newText = Replace(newText, "{SMISSION}", "~k~~TOGGLE_SUBMISSIONS~", , , vbTextCompare)
		newText = Replace(newText, "{EINSTEIGEN}", "~k~~VEHICLE_ENTER_EXIT~", , , vbTextCompare)
		newText = Replace(newText, "{ANSICHT}", "~k~~CAMERA_CHANGE_VIEW_ALL_SITUATIONS~", , , vbTextCompare)
		newText = Replace(newText, "{HUPEN}", "~k~~VEHICLE_HORN~", , , vbTextCompare)
		newText = Replace(newText, "{ABFEUERN}", "~k~~PED_FIREWEAPON~", , , vbTextCompare)
		newText = Replace(newText, "{WLINKS}", "~k~~PED_CYCLE_WEAPON_LEFT~", , , vbTextCompare)
		newText = Replace(newText, "{WRECHTS}", "~k~~PED_CYCLE_WEAPON_RIGHT~", , , vbTextCompare)
		newText = Replace(newText, "{ZIELEN}", "~k~~PED_LOCK_TARGET~", , , vbTextCompare)
		newText = Replace(newText, "{ZLINKS}", "~k~~PED_CYCLE_TARGET_LEFT~", , , vbTextCompare)
		newText = Replace(newText, "{ZRECHTS}", "~k~~PED_CYCLE_TARGET_RIGHT~", , , vbTextCompare)
		newText = Replace(newText, "{HINTEN}", "~k~~PED_LOOKBEHIND~", , , vbTextCompare)
		newText = Replace(newText, "{FAHREN}", "~k~~VEHICLE_ACCELERATE~", , , vbTextCompare)
		newText = Replace(newText, "{BREMSEN}", "~k~~VEHICLE_BRAKE~", , , vbTextCompare)
		newText = Replace(newText, "{HANDB}", "~k~~VEHICLE_HANDBRAKE~", , , vbTextCompare)
		newText = Replace(newText, "{ZIN}", "~k~~PED_SNIPER_ZOOM_IN~", , , vbTextCompare)
		newText = Replace(newText, "{ZOUT}", "~k~~PED_SNIPER_ZOOM_OUT~", , , vbTextCompare)
		newText = Replace(newText, "{FLINKS}", "~k~~VEHICLE_LOOKLEFT~", , , vbTextCompare)
		newText = Replace(newText, "{FRECHTS}", "~k~~VEHICLE_LOOKRIGHT~", , , vbTextCompare)
		newText = Replace(newText, "{RADIO}", "~k~~VEHICLE_CHANGE_RADIO_STATION~", , , vbTextCompare)

		' vbCrLf is replaced before vbLf so that a CR LF pair becomes one space, not two.
		newText = Replace(newText, vbCrLf, " ")
		newText = Replace(newText, vbLf, " ")

		' Written only here, so cancelling leaves the caller's values as they were.
		EID = txtID.Text
		EText = newText

		EDone = True

		Me.Close()
	End Sub
End Class
