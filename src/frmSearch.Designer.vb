Partial Class frmSearch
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
	Friend WithEvents CmdSearch As System.Windows.Forms.Button
	Friend WithEvents lblText As System.Windows.Forms.Label
	Friend WithEvents txtSearch As System.Windows.Forms.TextBox
	Friend WithEvents ctxEdit As TextBoxContextMenu
#Region " Vom Designer generierter Code "

	'Erforderliche Methode für die Designerunterstützung. 
	'Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblText = New System.Windows.Forms.Label()
		Me.txtSearch = New System.Windows.Forms.TextBox()
		Me.ctxEdit = New TextBoxContextMenu()
		Me.CmdSearch = New System.Windows.Forms.Button()
		Me.CmdClose = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lblText
		'
		Me.lblText.Location = New System.Drawing.Point(8, 12)
		Me.lblText.Name = "lblText"
		Me.lblText.Size = New System.Drawing.Size(40, 16)
		Me.lblText.TabIndex = 0
		Me.lblText.Text = "Text"
		'
		'txtSearch
		'
		Me.txtSearch.ContextMenu = Me.ctxEdit
		Me.txtSearch.Location = New System.Drawing.Point(48, 8)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(232, 21)
		Me.txtSearch.TabIndex = 1
		Me.txtSearch.Text = ""
		'
		'CmdSearch
		'
		Me.CmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdSearch.Location = New System.Drawing.Point(288, 8)
		Me.CmdSearch.Name = "CmdSearch"
		Me.CmdSearch.Size = New System.Drawing.Size(88, 24)
		Me.CmdSearch.TabIndex = 2
		Me.CmdSearch.Text = "Suchen"
		'
		'CmdClose
		'
		Me.CmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdClose.Location = New System.Drawing.Point(288, 40)
		Me.CmdClose.Name = "CmdClose"
		Me.CmdClose.Size = New System.Drawing.Size(88, 24)
		Me.CmdClose.TabIndex = 3
		Me.CmdClose.Text = "Schließen"
		'
		'frmSearch
		'
		Me.AcceptButton = Me.CmdSearch
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.CancelButton = Me.CmdClose
		Me.ClientSize = New System.Drawing.Size(386, 72)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CmdClose, Me.CmdSearch, Me.txtSearch, Me.lblText})
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSearch"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Suchen"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
