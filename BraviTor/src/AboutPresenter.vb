Public Class AboutPresenter

#Region "Declarations"

    Private view As IAbout

#End Region

#Region "Constructor"

    Public Sub New(ByVal myView As IAbout)
        view = myView
    End Sub

#End Region

#Region "Methods"

    Public Sub Initialize()
        view.Version = "Version " & My.Application.Info.Version.ToString()
        ' The title is read back from the view's own ApplicationTitle, so the view must supply it
        ' before Initialize runs.
        view.Title = view.ApplicationTitle

        view.Disclaimer = "Warning: This computer program is protected by copyright law.  Unauthorized reproduction or distribution of this program, or any portion of it, may result in severe civil and criminal penalties, and will be prosecuted to the maximum extent possible under law."
    End Sub

    Public Sub OkClicked()

        view.CloseForm()
    End Sub

#End Region

End Class
