Partial Class frmProf
	Inherits System.Windows.Forms.Form

	'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	Friend WithEvents CmdClose As System.Windows.Forms.Button
	Friend WithEvents CmdOk As System.Windows.Forms.Button
	Friend WithEvents lblID As System.Windows.Forms.Label
	Friend WithEvents txtID As System.Windows.Forms.TextBox
	Friend WithEvents lblText As System.Windows.Forms.Label
	Friend WithEvents txtText As System.Windows.Forms.TextBox
	Friend WithEvents ctxEdit As TextBoxContextMenu
#Region " Vom Designer generierter Code "

	'Erforderliche Methode für die Designerunterstützung. 
	'Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblID = New System.Windows.Forms.Label()
		Me.txtID = New System.Windows.Forms.TextBox()
		Me.lblText = New System.Windows.Forms.Label()
		Me.txtText = New System.Windows.Forms.TextBox()
		Me.ctxEdit = New TextBoxContextMenu()
		Me.CmdClose = New System.Windows.Forms.Button()
		Me.CmdOk = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lblID
		'
		Me.lblID.Location = New System.Drawing.Point(8, 8)
		Me.lblID.Name = "lblID"
		Me.lblID.Size = New System.Drawing.Size(32, 16)
		Me.lblID.TabIndex = 0
		Me.lblID.Text = "ID"
		'
		'txtID
		'
		Me.txtID.ContextMenu = Me.ctxEdit
		Me.txtID.Location = New System.Drawing.Point(40, 8)
		Me.txtID.Name = "txtID"
		Me.txtID.Size = New System.Drawing.Size(336, 21)
		Me.txtID.TabIndex = 1
		Me.txtID.Text = ""
		'
		'lblText
		'
		Me.lblText.Location = New System.Drawing.Point(8, 36)
		Me.lblText.Name = "lblText"
		Me.lblText.Size = New System.Drawing.Size(368, 16)
		Me.lblText.TabIndex = 2
		Me.lblText.Text = "Text"
		'
		'txtText
		'
		Me.txtText.ContextMenu = Me.ctxEdit
		Me.txtText.Location = New System.Drawing.Point(8, 56)
		Me.txtText.Multiline = True
		Me.txtText.Name = "txtText"
		Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtText.Size = New System.Drawing.Size(368, 144)
		Me.txtText.TabIndex = 3
		Me.txtText.Text = ""
		'
		'CmdClose
		'
		Me.CmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdClose.Location = New System.Drawing.Point(288, 208)
		Me.CmdClose.Name = "CmdClose"
		Me.CmdClose.Size = New System.Drawing.Size(88, 24)
		Me.CmdClose.TabIndex = 5
		Me.CmdClose.Text = "Schließen"
		'
		'CmdOk
		'
		Me.CmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdOk.Location = New System.Drawing.Point(192, 208)
		Me.CmdOk.Name = "CmdOk"
		Me.CmdOk.Size = New System.Drawing.Size(88, 24)
		Me.CmdOk.TabIndex = 4
		Me.CmdOk.Text = "Ok"
		'
		'frmProf
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.CancelButton = Me.CmdClose
		Me.ClientSize = New System.Drawing.Size(386, 240)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CmdOk, Me.CmdClose, Me.txtText, Me.lblText, Me.txtID, Me.lblID})
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmProf"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Bearbeiten"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
