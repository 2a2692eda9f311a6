''' <summary>
''' The about screen: the presenter fills the labels through the IAbout members below, and OK goes
''' to the presenter, which closes the form.
''' </summary>
Public Class About
    Implements BraviTor.IAbout

    ''' <summary>
    ''' Set only in About_Load, so btnOK_Click and every IAbout call from the presenter depend on
    ''' Load having run first.
    ''' </summary>
    Private presenter As BraviTor.AboutPresenter

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The presenter must exist before Initialize runs, because Initialize works on this form
        ' through the IAbout members below.
        presenter = New BraviTor.AboutPresenter(Me)
        presenter.Initialize()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        presenter.OkClicked()
    End Sub

    ''' <summary>
    ''' Each text property reads and writes its label directly, so nothing is cached on the form.
    ''' </summary>
    Public Property Version() As String Implements BraviTor.IAbout.Version
        Get
            Return lblVersion.Text
        End Get
        Set(ByVal value As String)
            lblVersion.Text = value
        End Set
    End Property

    Public Property Title() As String Implements BraviTor.IAbout.Title
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

    Public Property Disclaimer() As String Implements BraviTor.IAbout.Disclaimer
        Get
            Return lblDisclaimer.Text
        End Get
        Set(ByVal value As String)
            lblDisclaimer.Text = value
        End Set
    End Property

    Public ReadOnly Property MajorVersion() As String Implements BraviTor.IAbout.MajorVersion
        Get
            Return My.Application.Info.Version.Major.ToString
        End Get
    End Property

    Public ReadOnly Property MinorVersion() As String Implements BraviTor.IAbout.MinorVersion
        Get
            Return My.Application.Info.Version.Minor.ToString
        End Get
    End Property

    Public ReadOnly Property RevisionVersion() As String Implements BraviTor.IAbout.RevisionVersion
        Get
            Return My.Application.Info.Version.Revision.ToString
        End Get
    End Property

    ''' <summary>
    ''' Read from the assembly, so it is valid before the presenter's Initialize reads it.
    ''' </summary>
    Public ReadOnly Property ApplicationTitle() As String Implements BraviTor.IAbout.ApplicationTitle
        Get
            Return My.Application.Info.Title
        End Get
    End Property

    Public Sub CloseForm() Implements BraviTor.IAbout.CloseForm
        ' Close raises FormClosing, so a handler there can still cancel it.
        Me.Close()
    End Sub
End Class
