' An about box that borrows the splash form's background image and localized close caption, and
' keeps its owner disabled while it is open.
Option Explicit On
Public Class frmAbout
    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disabling the owner makes the box act modal, so it needs an owner to be set; the Closing
        ' handler below turns the owner back on.
        Me.Owner.Enabled = False
        Me.Icon = Me.Owner.Icon
        ' The splash form is created only to copy its image, then disposed without being shown.
        Dim Splash As New frmSplash
        Me.BackgroundImage = Splash.BackgroundImage
        Splash.Dispose()
        CmdClose.Text = LoadLang(13, CmdClose.Text)
    End Sub

    Private Sub frmAbout_Closing(ByVal sender As Object, ByVal e As _
                                 System.ComponentModel.CancelEventArgs) Handles _
                                 MyBase.Closing
        Me.Owner.Enabled = True
    End Sub
End Class
