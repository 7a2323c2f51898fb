''' <summary>
''' Raw editor for one entry: the ID and the text as stored, codes unconverted. Same contract as
''' frmBeg: the caller sets EID and EText, shows it with an Owner, then reads EDone, EID and EText
''' after it closes.
''' </summary>
Public Class frmProf
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Only Ok sets this to True.
	''' </summary>
	Public EDone As Boolean
	Public EID As String
	Public EText As String

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

#End Region

	Private Sub frmProf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Owner.Enabled = False
		EDone = False

		txtID.Text = EID
		txtText.Text = EText

		Me.Text = LoadLang(15, Me.Text)
		lblID.Text = LoadLang(16, lblID.Text)
		lblText.Text = LoadLang(17, lblText.Text)
		CmdOk.Text = LoadLang(18, CmdOk.Text)
		CmdClose.Text = LoadLang(13, CmdClose.Text)
	End Sub

	Private Sub frmProf_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Me.Owner.Enabled = True
	End Sub

	Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
		Me.Close()
	End Sub

	Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
		EID = txtID.Text
		EText = Replace(Replace(txtText.Text, vbCrLf, " "), vbLf, " ")

		EDone = True

		Me.Close()
	End Sub
End Class
