''' <summary>
''' Shown while SplashPresenter runs the start-up checks, which it does when the form loads.
''' </summary>
Public Class Splash
    Inherits System.Windows.Forms.Form
    Implements BraviTor.ISplash

    Private WithEvents lblTitle As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(400, 150)
        lblTitle.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString
        Controls.Add(lblTitle)
    End Sub

    Private Sub Splash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim presenter As New BraviTor.SplashPresenter(Me)
        presenter.Initialize()
    End Sub

    Public ReadOnly Property ApplicationPath As Object Implements BraviTor.ISplash.ApplicationPath
        Get
            Return Application.StartupPath
        End Get
    End Property

    Public Sub DisplayMessage(ByVal message As String, ByVal title As String) Implements BraviTor.ISplash.DisplayMessage
        MsgBox(message, MsgBoxStyle.Information, title)
    End Sub

    ''' <summary>
    ''' Ends the program at once; the presenter would otherwise go on and load the input form.
    ''' </summary>
    Public Sub EndApplication() Implements BraviTor.ISplash.EndApplication
        End
    End Sub
End Class
