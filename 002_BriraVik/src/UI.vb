Imports BraviTor

Partial Public Class UI
    Inherits System.Windows.Forms.Form
    Implements BraviTor.IInput

    ''' <summary>
    ''' WithEvents lets Handles clauses on these fields attach event handlers. Assigning a new
    ''' control to a field moves its handlers to the new instance, and setting it to Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents GIPOToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermTo25ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserInformationMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbNavigation As System.Windows.Forms.GroupBox
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents txtCouncil As System.Windows.Forms.TextBox
    Friend WithEvents txtDues As System.Windows.Forms.TextBox
    Friend WithEvents ddlPreparedBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblDues As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents gbProcess As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents gbPerson As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtIssueAge As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ddlGender As System.Windows.Forms.ComboBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents gbAmount As System.Windows.Forms.GroupBox
    Friend WithEvents rbGrossPrem As System.Windows.Forms.RadioButton
    Friend WithEvents rbFaceAmount As System.Windows.Forms.RadioButton
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents ddlFaceAmount As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents TermTo25ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlexiblePremiumDeferredAnnuityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlexiblePremiumDeferredAnnuity2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtMaturityAge As System.Windows.Forms.TextBox
    Friend WithEvents SinglePremiumDeferredAnnuityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Builds the presenter when the form loads, so no presenter call can happen before the form
    ''' exists.
    ''' </summary>
    Private Sub UI_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The form passes itself as its BraviTor.IInput contract, so the presenter reaches these
        ' fields only through that interface. A new presenter is made on every Load.
        presenter = New InputPresenter(Me)
        ' Initialize runs only after the presenter field is assigned, so a callback into the form
        ' during setup already finds presenter set.
        presenter.Initialize()

    End Sub

End Class
