Public Class frmSplash
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form-Designer generierter Code "

    ''' <summary>
    ''' Layout comes from the designer. ShowSplash sets how long the form stays open.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region

End Class
