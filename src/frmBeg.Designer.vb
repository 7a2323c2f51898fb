Partial Class frmBeg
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
	Friend WithEvents lblColor As System.Windows.Forms.Label
	Friend WithEvents pbBlue As System.Windows.Forms.PictureBox
	Friend WithEvents pbPurple As System.Windows.Forms.PictureBox
	Friend WithEvents pbWhite As System.Windows.Forms.PictureBox
	Friend WithEvents pbYellow As System.Windows.Forms.PictureBox
	Friend WithEvents pbRed As System.Windows.Forms.PictureBox
	Friend WithEvents pbGreen As System.Windows.Forms.PictureBox
	Friend WithEvents pbGrey As System.Windows.Forms.PictureBox
	Friend WithEvents fColors As System.Windows.Forms.GroupBox
	Friend WithEvents CmdKeys As System.Windows.Forms.Button
	Friend WithEvents lblID As System.Windows.Forms.Label
	Friend WithEvents txtID As System.Windows.Forms.TextBox
	Friend WithEvents cbKeys As System.Windows.Forms.ComboBox
	Friend WithEvents rtfText As System.Windows.Forms.RichTextBox
	Friend WithEvents fVars As System.Windows.Forms.GroupBox
	Friend WithEvents CmdText As System.Windows.Forms.Button
	Friend WithEvents fKeys As System.Windows.Forms.GroupBox
	Friend WithEvents CmdNumber As System.Windows.Forms.Button
#Region " Vom Designer generierter Code "

	'Erforderliche Methode für die Designerunterstützung. 
	'Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblID = New System.Windows.Forms.Label()
		Me.txtID = New System.Windows.Forms.TextBox()
		Me.rtfText = New System.Windows.Forms.RichTextBox()
		Me.fVars = New System.Windows.Forms.GroupBox()
		Me.CmdNumber = New System.Windows.Forms.Button()
		Me.CmdText = New System.Windows.Forms.Button()
		Me.fKeys = New System.Windows.Forms.GroupBox()
		Me.CmdKeys = New System.Windows.Forms.Button()
		Me.cbKeys = New System.Windows.Forms.ComboBox()
		Me.fColors = New System.Windows.Forms.GroupBox()
		Me.lblColor = New System.Windows.Forms.Label()
		Me.pbBlue = New System.Windows.Forms.PictureBox()
		Me.pbPurple = New System.Windows.Forms.PictureBox()
		Me.pbWhite = New System.Windows.Forms.PictureBox()
		Me.pbYellow = New System.Windows.Forms.PictureBox()
		Me.pbRed = New System.Windows.Forms.PictureBox()
		Me.pbGreen = New System.Windows.Forms.PictureBox()
		Me.pbGrey = New System.Windows.Forms.PictureBox()
		Me.CmdClose = New System.Windows.Forms.Button()
		Me.CmdOk = New System.Windows.Forms.Button()
		Me.fVars.SuspendLayout()
		Me.fKeys.SuspendLayout()
		Me.fColors.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblID
		'
		Me.lblID.Location = New System.Drawing.Point(8, 8)
		Me.lblID.Name = "lblID"
		Me.lblID.Size = New System.Drawing.Size(24, 16)
		Me.lblID.TabIndex = 0
		Me.lblID.Text = "ID"
		'
		'txtID
		'
		Me.txtID.BackColor = System.Drawing.Color.Black
		Me.txtID.ForeColor = System.Drawing.Color.White
		Me.txtID.Location = New System.Drawing.Point(40, 8)
		Me.txtID.Name = "txtID"
		Me.txtID.ReadOnly = True
		Me.txtID.Size = New System.Drawing.Size(336, 21)
		Me.txtID.TabIndex = 1
		Me.txtID.Text = ""
		'
		'rtfText
		'
		Me.rtfText.BackColor = System.Drawing.Color.Black
		Me.rtfText.DetectUrls = False
		Me.rtfText.ForeColor = System.Drawing.Color.White
		Me.rtfText.Location = New System.Drawing.Point(8, 32)
		Me.rtfText.Name = "rtfText"
		Me.rtfText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
		Me.rtfText.ShowSelectionMargin = True
		Me.rtfText.Size = New System.Drawing.Size(368, 144)
		Me.rtfText.TabIndex = 2
		Me.rtfText.Text = ""
		'
		'fVars
		'
		Me.fVars.Controls.AddRange(New System.Windows.Forms.Control() {Me.CmdNumber, Me.CmdText})
		Me.fVars.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.fVars.Location = New System.Drawing.Point(8, 184)
		Me.fVars.Name = "fVars"
		Me.fVars.Size = New System.Drawing.Size(80, 88)
		Me.fVars.TabIndex = 3
		Me.fVars.TabStop = False
		Me.fVars.Text = "Variablen"
		'
		'CmdNumber
		'
		Me.CmdNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdNumber.Location = New System.Drawing.Point(8, 56)
		Me.CmdNumber.Name = "CmdNumber"
		Me.CmdNumber.Size = New System.Drawing.Size(64, 24)
		Me.CmdNumber.TabIndex = 1
		Me.CmdNumber.Text = "Zahl"
		'
		'CmdText
		'
		Me.CmdText.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdText.Location = New System.Drawing.Point(8, 24)
		Me.CmdText.Name = "CmdText"
		Me.CmdText.Size = New System.Drawing.Size(64, 24)
		Me.CmdText.TabIndex = 0
		Me.CmdText.Text = "Text"
		'
		'fKeys
		'
		Me.fKeys.Controls.AddRange(New System.Windows.Forms.Control() {Me.CmdKeys, Me.cbKeys})
		Me.fKeys.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.fKeys.Location = New System.Drawing.Point(96, 184)
		Me.fKeys.Name = "fKeys"
		Me.fKeys.Size = New System.Drawing.Size(192, 88)
		Me.fKeys.TabIndex = 4
		Me.fKeys.TabStop = False
		Me.fKeys.Text = "Spezialtasten"
		'
		'CmdKeys
		'
		Me.CmdKeys.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdKeys.Location = New System.Drawing.Point(8, 56)
		Me.CmdKeys.Name = "CmdKeys"
		Me.CmdKeys.Size = New System.Drawing.Size(176, 24)
		Me.CmdKeys.TabIndex = 1
		Me.CmdKeys.Text = "Einfügen"
		'
		'cbKeys
		'
		Me.cbKeys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbKeys.Items.AddRange(New Object() {"Spezialmission", "Einsteigen / Aussteigen", "Hupen", "Ansicht ändern", "Waffe abfeuern", "Waffenwahl (links)", "Waffenwahl (rechts)", "Automatisch zielen", "Ziel wechseln (links)", "Ziel wechseln (rechts)", "Nach hinten schauen", "Beschleunigen", "Abbremsen", "Handbremse", "Zoom In (Sniper)", "Zoom Out (Sniper)", "Schauen: Links (Fahrzeug)", "Schauen: Rechts (Fahrzeug)", "Radiosender Wechseln"})
		Me.cbKeys.Location = New System.Drawing.Point(8, 24)
		Me.cbKeys.Name = "cbKeys"
		Me.cbKeys.Size = New System.Drawing.Size(176, 21)
		Me.cbKeys.TabIndex = 0
		'
		'fColors
		'
		Me.fColors.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblColor, Me.pbBlue, Me.pbPurple, Me.pbWhite, Me.pbYellow, Me.pbRed, Me.pbGreen, Me.pbGrey})
		Me.fColors.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.fColors.Location = New System.Drawing.Point(296, 184)
		Me.fColors.Name = "fColors"
		Me.fColors.Size = New System.Drawing.Size(80, 88)
		Me.fColors.TabIndex = 5
		Me.fColors.TabStop = False
		Me.fColors.Text = "Farbe"
		'
		'lblColor
		'
		Me.lblColor.Location = New System.Drawing.Point(8, 64)
		Me.lblColor.Name = "lblColor"
		Me.lblColor.Size = New System.Drawing.Size(64, 16)
		Me.lblColor.TabIndex = 7
		'
		'pbBlue
		'
		Me.pbBlue.BackColor = System.Drawing.Color.Blue
		Me.pbBlue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pbBlue.Location = New System.Drawing.Point(40, 40)
		Me.pbBlue.Name = "pbBlue"
		Me.pbBlue.Size = New System.Drawing.Size(16, 16)
		Me.pbBlue.TabIndex = 6
		Me.pbBlue.TabStop = False
		'
		'pbPurple
		'
		Me.pbPurple.BackColor = System.Drawing.Color.Magenta
		Me.pbPurple.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pbPurple.Location = New System.Drawing.Point(24, 40)
		Me.pbPurple.Name = "pbPurple"
		Me.pbPurple.Size = New System.Drawing.Size(16, 16)
		Me.pbPurple.TabIndex = 5
		Me.pbPurple.TabStop = False
		'
		'pbWhite
		'
		Me.pbWhite.BackColor = System.Drawing.Color.White
		Me.pbWhite.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pbWhite.Location = New System.Drawing.Point(8, 40)
		Me.pbWhite.Name = "pbWhite"
		Me.pbWhite.Size = New System.Drawing.Size(16, 16)
		Me.pbWhite.TabIndex = 4
		Me.pbWhite.TabStop = False
		'
		'pbYellow
		'
		Me.pbYellow.BackColor = System.Drawing.Color.Yellow
		Me.pbYellow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pbYellow.Location = New System.Drawing.Point(56, 24)
		Me.pbYellow.Name = "pbYellow"
		Me.pbYellow.Size = New System.Drawing.Size(16, 16)
		Me.pbYellow.TabIndex = 3
		Me.pbYellow.TabStop = False
		'
		'pbRed
		'
		Me.pbRed.BackColor = System.Drawing.Color.Red
		Me.pbRed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pbRed.Location = New System.Drawing.Point(40, 24)
		Me.pbRed.Name = "pbRed"
		Me.pbRed.Size = New System.Drawing.Size(16, 16)
		Me.pbRed.TabIndex = 2
		Me.pbRed.TabStop = False
		'
		'pbGreen
		'
		Me.pbGreen.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(192, Byte), CType(0, Byte))
		Me.pbGreen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pbGreen.Location = New System.Drawing.Point(24, 24)
		Me.pbGreen.Name = "pbGreen"
		Me.pbGreen.Size = New System.Drawing.Size(16, 16)
		Me.pbGreen.TabIndex = 1
		Me.pbGreen.TabStop = False
		'
		'pbGrey
		'
		Me.pbGrey.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.pbGrey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pbGrey.Location = New System.Drawing.Point(8, 24)
		Me.pbGrey.Name = "pbGrey"
		Me.pbGrey.Size = New System.Drawing.Size(16, 16)
		Me.pbGrey.TabIndex = 0
		Me.pbGrey.TabStop = False
		'
		'CmdClose
		'
		Me.CmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdClose.Location = New System.Drawing.Point(288, 280)
		Me.CmdClose.Name = "CmdClose"
		Me.CmdClose.Size = New System.Drawing.Size(88, 24)
		Me.CmdClose.TabIndex = 6
		Me.CmdClose.Text = "Schließen"
		'
		'CmdOk
		'
		Me.CmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CmdOk.Location = New System.Drawing.Point(192, 280)
		Me.CmdOk.Name = "CmdOk"
		Me.CmdOk.Size = New System.Drawing.Size(88, 24)
		Me.CmdOk.TabIndex = 7
		Me.CmdOk.Text = "Ok"
		'
		'frmBeg
		'
		Me.AcceptButton = Me.CmdOk
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.CancelButton = Me.CmdClose
		Me.ClientSize = New System.Drawing.Size(386, 312)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CmdOk, Me.CmdClose, Me.fColors, Me.fKeys, Me.fVars, Me.rtfText, Me.txtID, Me.lblID})
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmBeg"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Bearbeiten"
		Me.fVars.ResumeLayout(False)
		Me.fKeys.ResumeLayout(False)
		Me.fColors.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
