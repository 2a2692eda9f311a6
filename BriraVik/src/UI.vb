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
    ''' <summary>
    ''' This Term to 25 item sits in the rider print drop-down, and PrintRiderItem_Click passes its
    ''' position there, so moving it in the designer changes the number the presenter gets.
    ''' </summary>
    Friend WithEvents TermTo25ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its Tag holds the string read and written through UserInfoTag, and its click reaches the
    ''' presenter's mnuUser_Click.
    ''' </summary>
    Friend WithEvents UserInformationMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators take up positions in a drop-down's item list; the Help items each have their own
    ''' handler, so these separators shift no index passed to the presenter.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The four buttons in this group share NavigationButton_Click, which tells them apart by
    ''' reference, not by caption or by their position in the group.
    ''' </summary>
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
    ''' <summary>
    ''' Shown and hidden only through ShowAmount, which sets Enabled and Visible together.
    ''' </summary>
    Friend WithEvents gbAmount As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Both radio buttons feed Input_Changed, so each change of choice reaches the presenter
    ''' through DataChanged.
    ''' </summary>
    Friend WithEvents rbGrossPrem As System.Windows.Forms.RadioButton
    Friend WithEvents rbFaceAmount As System.Windows.Forms.RadioButton
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents ddlFaceAmount As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    ''' <summary>
    ''' The Term to 25 item under the term life drop-down, handled by TermItem_Click; the items of
    ''' the same name without a suffix, or with suffix 1 or 2, sit in the rider, rider preview and
    ''' rider print menus.
    ''' </summary>
    Friend WithEvents TermTo25ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Annuity items report their position in AnnuityToolStripMenuItem's drop-down, the same index
    ''' AnnuityText takes, so the designer order fixes the numbers the presenter sees.
    ''' </summary>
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
    Private Sub UI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form passes itself as its BraviTor.IInput contract, so the presenter reaches these
        ' fields only through that interface. A new presenter is made on every Load.
        presenter = New InputPresenter(Me)
        ' Initialize runs only after the presenter field is assigned, so a callback into the form
        ' during setup already finds presenter set.
        presenter.Initialize()

    End Sub

    ''' <summary>
    ''' Assigned in UI_Load and handed to each UserInfo dialog, so both forms drive the same
    ''' presenter.
    ''' </summary>
    Private presenter As InputPresenter
    ''' <summary>
    ''' Created by LoadReport for a first page and shown by ShowReport; it outlives reportPresenter
    ''' and is replaced by the next first page.
    ''' </summary>
    Private reportForm As Report
    ''' <summary>
    ''' Set only between a first-page LoadReport and the following ShowReport; while it is Nothing,
    ''' further pages passed to LoadReport are dropped.
    ''' </summary>
    Private reportPresenter As ReportPresenter
    Private _CaseID As Integer
    ''' <summary>
    ''' Starts at 0 and changes only through the UserID property.
    ''' </summary>
    Private _UserID As Integer
    ' The three amount groups share one place on the form; these remember which one is shown,
    ' since Visible reads False while the form itself is hidden.
    Private _ShowAmount As Boolean
    Private _ShowFaceAmount As Boolean
    Private _ShowPremium As Boolean

    ''' <summary>
    ''' The index is a position in the annuity drop-down, as AnnuityItem_Click reports it, so the
    ''' presenter can relabel the item it was told about; an index outside the list throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Property AnnuityText(index As Integer) As String Implements BraviTor.IInput.AnnuityText
        Get
            Return AnnuityToolStripMenuItem.DropDownItems(index).Text
        End Get
        Set(ByVal value As String)
            AnnuityToolStripMenuItem.DropDownItems(index).Text = value
        End Set
    End Property
    ''' <summary>
    ''' The item is converted to ToolStripMenuItem to reach Checked, so the index must point at a
    ''' menu item; a separator at that position fails the conversion.
    ''' </summary>
    Public Property TermChecked(index As Integer) As Boolean Implements BraviTor.IInput.TermChecked
        Get
            Dim menuItem As ToolStripMenuItem = TermLifeToolStripMenuItem.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = TermLifeToolStripMenuItem.DropDownItems(index)
            menuItem.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Tag is an Object and is converted on read, so an unset Tag reads as 0 and a string Tag such
    ''' as "7" reads as 7; the setter stores the Integer boxed.
    ''' </summary>
    Public Property TermTag(index As Integer) As Integer Implements BraviTor.IInput.TermTag
        Get
            Return TermLifeToolStripMenuItem.DropDownItems(index).Tag
        End Get
        Set(ByVal value As Integer)
            TermLifeToolStripMenuItem.DropDownItems(index).Tag = value
        End Set
    End Property
    ''' <summary>
    ''' Positions match those from TermItem_Click, so TermChecked, TermTag and TermText all describe
    ''' the item the presenter received.
    ''' </summary>
    Public Property TermText(index As Integer) As String Implements BraviTor.IInput.TermText
        Get
            Return TermLifeToolStripMenuItem.DropDownItems(index).Text
        End Get
        Set(ByVal value As String)
            TermLifeToolStripMenuItem.DropDownItems(index).Text = value
        End Set
    End Property
    ''' <summary>
    ''' Same scheme as TermChecked, over the traditional whole life drop-down, whose positions come
    ''' from TraditionalItem_Click.
    ''' </summary>
    Public Property TraditionalChecked(index As Integer) As Boolean Implements BraviTor.IInput.TraditionalChecked
        Get
            Dim menuItem As ToolStripMenuItem = TraditionalWholeLifeToolStripMenuItem.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = TraditionalWholeLifeToolStripMenuItem.DropDownItems(index)
            menuItem.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Reads convert the Object Tag as TermTag does, so an unset Tag gives 0.
    ''' </summary>
    Public Property TraditionalTag(index As Integer) As Integer Implements BraviTor.IInput.TraditionalTag
        Get
            Return TraditionalWholeLifeToolStripMenuItem.DropDownItems(index).Tag
        End Get
        Set(ByVal value As Integer)
            TraditionalWholeLifeToolStripMenuItem.DropDownItems(index).Tag = value
        End Set
    End Property
    Public Property TraditionalText(index As Integer) As String Implements BraviTor.IInput.TraditionalText
        Get
            Return TraditionalWholeLifeToolStripMenuItem.DropDownItems(index).Text
        End Get
        Set(ByVal value As String)
            TraditionalWholeLifeToolStripMenuItem.DropDownItems(index).Text = value
        End Set
    End Property
    ''' <summary>
    ''' Positions come from RiderItem_Click over RiderMenu; for rider items only the Tag is exposed
    ''' here.
    ''' </summary>
    Public Property RiderTag(index As Integer) As Integer Implements BraviTor.IInput.RiderTag
        Get
            Return RiderMenu.DropDownItems(index).Tag
        End Get
        Set(ByVal value As Integer)
            RiderMenu.DropDownItems(index).Tag = value
        End Set
    End Property
    ''' <summary>
    ''' Acts on the top preview menu item as a whole, not on its individual pages.
    ''' </summary>
    Public Property PreviewMenuEnabled As Boolean Implements BraviTor.IInput.PreviewMenuEnabled
        Get
            Return PreviewMenu.Enabled
        End Get
        Set(ByVal value As Boolean)
            PreviewMenu.Enabled = value
        End Set
    End Property
    Public Property PrintMenuEnabled As Boolean Implements BraviTor.IInput.PrintMenuEnabled
        Get
            Return PrintMenu.Enabled
        End Get
        Set(ByVal value As Boolean)
            PrintMenu.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' The label and the settlement rate box are switched separately, so a caller must set both to
    ''' keep them in step.
    ''' </summary>
    Public Property SettlementLabelEnabled As Boolean Implements BraviTor.IInput.SettlementLabelEnabled
        Get
            Return lblSettlement.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblSettlement.Enabled = value
        End Set
    End Property
    Public Property SettlementTextBoxEnabled As Boolean Implements BraviTor.IInput.SettlementTextBoxEnabled
        Get
            Return txtSettlementRate.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtSettlementRate.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Setting one of ShowAmount, ShowFaceAmount or ShowPremium leaves the other two groups as they
    ''' were, so hiding the others is up to the caller.
    ''' </summary>
    Public Property ShowAmount As Boolean Implements BraviTor.IInput.ShowAmount
        Get
            Return _ShowAmount
        End Get
        Set(ByVal value As Boolean)
            _ShowAmount = value
            gbAmount.Enabled = value
            gbAmount.Visible = value
        End Set
    End Property
    Public Property ShowFaceAmount As Boolean Implements BraviTor.IInput.ShowFaceAmount
        Get
            Return _ShowFaceAmount
        End Get
        Set(ByVal value As Boolean)
            _ShowFaceAmount = value
            gbFaceAmount.Enabled = value
            gbFaceAmount.Visible = value
        End Set
    End Property
    Public Property ShowPremium As Boolean Implements BraviTor.IInput.ShowPremium
        Get
            Return _ShowPremium
        End Get
        Set(ByVal value As Boolean)
            _ShowPremium = value
            gbPremium.Enabled = value
            gbPremium.Visible = value
        End Set
    End Property
    Public Property StateCode As Integer Implements BraviTor.IInput.StateCode
        Get
            ' -1 stands for no selection; otherwise the bound value goes through CInt, so a value
            ' column holding 12 or "12" reads as 12.
            If ddlState.SelectedIndex = -1 Then Return -1
            Return CInt(ddlState.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            ' -1 clears the selection; any other value selects the item whose bound value matches
            ' it.
            If value = -1 Then ddlState.SelectedIndex = -1 Else ddlState.SelectedValue = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the shown text of the choice, while StateCode returns its bound value.
    ''' </summary>
    Public ReadOnly Property State As String Implements BraviTor.IInput.State
        Get
            Return ddlState.Text
        End Get
    End Property
    Public Property StateDDLEnabled As Boolean Implements BraviTor.IInput.StateDDLEnabled
        Get
            Return ddlState.Enabled
        End Get
        Set(ByVal value As Boolean)
            ddlState.Enabled = value
        End Set
    End Property
    Public Property StateLabelEnabled As Boolean Implements BraviTor.IInput.StateLabelEnabled
        Get
            Return lblState.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblState.Enabled = value
        End Set
    End Property
    Public Sub StateCodeSetFocus() Implements BraviTor.IInput.StateCodeSetFocus
        ddlState.Focus()
    End Sub
    ''' <summary>
    ''' Selects by position, where StateCode selects by value; a changed selection raises
    ''' SelectedIndexChanged, which Input_Changed passes on to the presenter as DataChanged.
    ''' </summary>
    Public Sub SetStateCode(ByVal index As Integer) Implements BraviTor.IInput.SetStateCode
        ddlState.SelectedIndex = index
    End Sub
    Public Property Tobacco As Integer Implements BraviTor.IInput.Tobacco
        Get
            ' Same -1 convention as StateCode, applied to the tobacco list.
            If ddlTobacco.SelectedIndex = -1 Then Return -1
            Return CInt(ddlTobacco.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            If value = -1 Then ddlTobacco.SelectedIndex = -1 Else ddlTobacco.SelectedValue = value
        End Set
    End Property
    Public Property TobaccoDDLEnabled As Boolean Implements BraviTor.IInput.TobaccoDDLEnabled
        Get
            Return ddlTobacco.Enabled
        End Get
        Set(ByVal value As Boolean)
            ddlTobacco.Enabled = value
        End Set
    End Property
    Public Property TobaccoLabelEnabled As Boolean Implements BraviTor.IInput.TobaccoLabelEnabled
        Get
            Return lblTobacco.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblTobacco.Enabled = value
        End Set
    End Property
    Public Sub TobaccoSetFocus() Implements BraviTor.IInput.TobaccoSetFocus
        ddlTobacco.Focus()
    End Sub
    Public Sub SetTobacco(ByVal index As Integer) Implements BraviTor.IInput.SetTobacco
        ddlTobacco.SelectedIndex = index
    End Sub
    ''' <summary>
    ''' Like SetStateCode, this and SetGender and SetAssessment take list positions, and -1 clears
    ''' the list.
    ''' </summary>
    Public Sub SetDivOption(ByVal index As Integer) Implements BraviTor.IInput.SetDivOption
        ddlDivOption.SelectedIndex = index
    End Sub
    Public Sub SetGender(ByVal index As Integer) Implements BraviTor.IInput.SetGender
        ddlGender.SelectedIndex = index
    End Sub
    Public Sub SetAssessment(ByVal index As Integer) Implements BraviTor.IInput.SetAssessment
        ddlAssessment.SelectedIndex = index
    End Sub
    Public Property UnitsDDL As Integer Implements BraviTor.IInput.UnitsDDL
        Get
            ' Val reads the leading number of the text and CInt rounds it, so "3" gives 3, "2.5"
            ' gives 2 by banker's rounding, and empty or non-numeric text gives 0.
            Return CInt(Val(ddlUnits.Text))
        End Get
        Set(ByVal value As Integer)
            ' FindStringExact matches only an item whose whole text equals the number, ignoring
            ' case, so 3 finds "3" but not "3 units"; no match returns -1, which clears the
            ' selection.
            ddlUnits.SelectedIndex = ddlUnits.FindStringExact(CStr(value))
        End Set
    End Property
    Public Property UnitsDDLEnabled As Boolean Implements BraviTor.IInput.UnitsDDLEnabled
        Get
            Return ddlUnits.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' The list and txtUnits share one place; only the enabled one is shown.
            ddlUnits.Enabled = value
            ddlUnits.Visible = value
        End Set
    End Property
    Public Property UnitsText As String Implements BraviTor.IInput.UnitsText
        Get
            ' Returns the box's raw text with no parsing, so any checking of it falls to the
            ' caller.
            Return txtUnits.Text
        End Get
        Set(ByVal value As String)
            txtUnits.Text = value
        End Set
    End Property
    Public Property UnitsTextBoxEnabled As Boolean Implements BraviTor.IInput.UnitsTextBoxEnabled
        Get
            Return txtUnits.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtUnits.Enabled = value
            txtUnits.Visible = value
        End Set
    End Property
    Public Property UnitsLabelEnabled As Boolean Implements BraviTor.IInput.UnitsLabelEnabled
        Get
            Return lblUnits.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblUnits.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' The Term to 25 rider's amount is chosen in the units list.
    ''' </summary>
    Public Property TermRiderUnits As String Implements BraviTor.IInput.TermRiderUnits
        Get
            ' Reads the same ddlUnits that UnitsDDL parses, but as raw text, so the two properties
            ' are two views of one control.
            Return ddlUnits.Text
        End Get
        Set(ByVal value As String)
            ddlUnits.Text = value
        End Set
    End Property
    Public Sub TermRiderUnitsSetFocus() Implements BraviTor.IInput.TermRiderUnitsSetFocus
        ddlUnits.Focus()
    End Sub
    Public Sub SetTermRider(ByVal index As Integer) Implements BraviTor.IInput.SetTermRider
        ' The position is in ddlUnits, the list that UnitsDDL and TermRiderUnits also read.
        ddlUnits.SelectedIndex = index
    End Sub
    Public Property Status As String Implements BraviTor.IInput.Status
        Get
            Return lblStatus.Text
        End Get
        Set(ByVal value As String)
            lblStatus.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Kept on the form only, like CaseID.
    ''' </summary>
    Public Property UserID As Integer Implements BraviTor.IInput.UserID
        Get
            Return _UserID
        End Get
        Set(ByVal value As Integer)
            _UserID = value
        End Set
    End Property
    Public Property UserInfoTag As String Implements BraviTor.IInput.UserInfoTag
        Get
            ' Tag is converted to String on read, so an unset Tag reads as Nothing.
            Return UserInformationMenu.Tag
        End Get
        Set(ByVal value As String)
            UserInformationMenu.Tag = value
        End Set
    End Property
    Public Sub DisplayMessage(ByVal message As String) Implements BraviTor.IInput.DisplayMessage
        ' MsgBox is modal, so the caller resumes only after the message is dismissed.
        MsgBox(message, MsgBoxStyle.Information)
    End Sub
    Public Sub ExitApplication() Implements BraviTor.IInput.ExitApplication
        ' Application.Exit asks every form to close and ends the message loops, but it returns to
        ' its caller, so code after this call still runs.
        Application.Exit()
    End Sub
    Public Sub ShowAboutForm() Implements BraviTor.IInput.ShowAboutForm
        ' Using disposes the dialog once ShowDialog returns, and passing Me makes this form its
        ' owner.
        Using f As New About
            f.ShowDialog(Me)
        End Using
    End Sub
    Public Sub ShowUserInfoForm() Implements BraviTor.IInput.ShowUserInfoForm
        Using f As New UserInfo
            ' The presenter is set before ShowDialog so the dialog has it from the start; before
            ' UI_Load has run it is Nothing.
            f.MasterPresenter = presenter
            f.ShowDialog(Me)
        End Using
    End Sub
    ''' <summary>
    ''' The first page starts a new report window; later pages are added to it.
    ''' </summary>
    Public Sub LoadReport(ByVal reportID As Integer, ByVal isFirst As Boolean) Implements BraviTor.IInput.LoadReport
        ' A first page always starts a fresh Report and ReportPresenter, discarding any set that
        ' was loaded but never shown; ReportID is set before the presenter is built and
        ' initialized.
        If isFirst Then
            reportForm = New Report
            reportForm.ReportID = reportID
            reportPresenter = New ReportPresenter(reportForm)
            reportPresenter.Initialize()
        ElseIf reportPresenter IsNot Nothing Then
            ' The expected order is one first page, any number of further pages, then ShowReport.
            reportPresenter.AddReport(reportID)
        End If
    End Sub
    ''' <summary>
    ''' Shows the loaded pages in their window, or prints them, which closes the window.
    ''' </summary>
    Public Sub ShowReport(ByVal isPrint As Boolean) Implements BraviTor.IInput.ShowReport
        ' With no pending report the call does nothing, not even restoring the cursor.
        If reportPresenter Is Nothing Then Exit Sub
        reportPresenter.ShowReport()
        If Not isPrint Then reportForm.Show(Me)
        ' The cursor goes back to Default whether or not the window was shown.
        Cursor.Current = Cursors.Default
        ' Clearing the presenter ends this report, so pages join a report again only after a new
        ' first page.
        reportPresenter = Nothing
    End Sub


    ''' <summary>
    ''' Selects the item of a bound list whose value reads as this text, as setting SelectedValue
    ''' does on Windows; Mono's SelectedValue matches only a value of the column's own type. A value
    ''' not in the list leaves no item selected. Under Mono the first -1 on a bound list that is past
    ''' its first item moves it back to that item; the second clears it.
    ''' </summary>
    Friend Shared Sub SelectValue(ByVal list As ComboBox, ByVal value As String)
        list.SelectedIndex = -1
        list.SelectedIndex = -1
        ' The list must be bound, since each item is cast to DataRowView and read through
        ' ValueMember; values are compared as text, so a column value of 12 matches "12", and the
        ' loop does not stop at a match, so when rows share a value the last one stays selected.
        For i As Integer = 0 To list.Items.Count - 1
            If DirectCast(list.Items(i), DataRowView)(list.ValueMember).ToString = value Then list.SelectedIndex = i
        Next
    End Sub

#Region "Event handlers"
    ' Each handler hands the event to the presenter; items of one drop-down pass their position.
    Private Sub TraditionalItem_Click(sender As Object, e As EventArgs) Handles WholeLifeToolStripMenuItem.Click, PayLifeToolStripMenuItem.Click, LifePaidUpAt65ToolStripMenuItem.Click, FinalExpenseToolStripMenuItem.Click, GradedBenefitToolStripMenuItem.Click, SinglePremiumWholeLifeToolStripMenuItem.Click
        ' IndexOf counts every item in the drop-down, separators included, so the number matches
        ' the index the Traditional properties take.
        presenter.TraditionalProdSelected(TraditionalWholeLifeToolStripMenuItem.DropDownItems.IndexOf(sender))
    End Sub
    ''' <summary>
    ''' TermTo25ToolStripMenuItem3 sits in the term drop-down, so it is numbered along with the
    ''' other term products.
    ''' </summary>
    Private Sub TermItem_Click(sender As Object, e As EventArgs) Handles TermTo7010ToolStripMenuItem.Click, TermTo7015ToolStripMenuItem.Click, TermTo7020ToolStripMenuItem.Click, TermTo7030ToolStripMenuItem.Click, NewHorizonsTermTo651UnitToolStripMenuItem.Click, NewHorizonsTermTo652UnitsToolStripMenuItem.Click, NewHorizonsTermTo801UnitToolStripMenuItem.Click, NewHorizonsTermTo802UnitsToolStripMenuItem.Click, TermTo25ToolStripMenuItem3.Click
        presenter.TermProdSelected(TermLifeToolStripMenuItem.DropDownItems.IndexOf(sender))
    End Sub
    Private Sub AnnuityItem_Click(sender As Object, e As EventArgs) Handles SinglePremiumDeferredAnnuityToolStripMenuItem.Click, FlexiblePremiumDeferredAnnuityToolStripMenuItem.Click, FlexiblePremiumDeferredAnnuity2ToolStripMenuItem.Click, FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem.Click, FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem.Click
        presenter.AnnuityProdSelected(AnnuityToolStripMenuItem.DropDownItems.IndexOf(sender))
    End Sub
    ''' <summary>
    ''' Positions are taken over RiderMenu, the same list RiderTag indexes.
    ''' </summary>
    Private Sub RiderItem_Click(sender As Object, e As EventArgs) Handles ADBToolStripMenuItem.Click, WaiverOfPremiumToolStripMenuItem.Click, PayorOfBenefitToolStripMenuItem.Click, GIPOToolStripMenuItem.Click, TermTo25ToolStripMenuItem.Click
        presenter.RiderSelected(RiderMenu.DropDownItems.IndexOf(sender))
    End Sub
    Private Sub PreviewPolicyItem_Click(sender As Object, e As EventArgs) Handles CoverPageToolStripMenuItem.Click, Page1ExplanationToolStripMenuItem.Click, Page2DefinitionsToolStripMenuItem.Click, Page3LifeRiderPremiumSummaryToolStripMenuItem.Click, Page4DividendsToolStripMenuItem.Click, Page5DetailTableToolStripMenuItem.Click, Page6SummaryTableToolStripMenuItem.Click
        ' Each preview or print handler indexes the drop-down its own items belong to, so a page's
        ' number is its position in that menu.
        presenter.mnuPreviewChoice_Click(PolicyIllustrationsToolStripMenuItem.DropDownItems.IndexOf(sender))
    End Sub
    Private Sub PreviewRiderItem_Click(sender As Object, e As EventArgs) Handles ADBToolStripMenuItem1.Click, WaiverOfPremiumToolStripMenuItem1.Click, PayorOfBenefitToolStripMenuItem1.Click, GIPOToolStripMenuItem1.Click, TermTo25ToolStripMenuItem1.Click
        presenter.mnuPreviewRiderChoice_Click(RiderIllistrationsToolStripMenuItem.DropDownItems.IndexOf(sender))
    End Sub
    Private Sub PrintPolicyItem_Click(sender As Object, e As EventArgs) Handles CoverPageToolStripMenuItem1.Click, Page1ExplanationToolStripMenuItem1.Click, Page2DefinitionsToolStripMenuItem1.Click, Page3LifeRiderPremiumSummaryToolStripMenuItem1.Click, Page4DividendsToolStripMenuItem1.Click, Page5DetailTableToolStripMenuItem1.Click, Page6SummaryTableToolStripMenuItem1.Click
        presenter.mnuPrintPolicy_Click(PolicyIllustrationsToolStripMenuItem1.DropDownItems.IndexOf(sender))
    End Sub
    Private Sub PrintRiderItem_Click(sender As Object, e As EventArgs) Handles ADBToolStripMenuItem2.Click, WaiverOfPremiumToolStripMenuItem2.Click, PayorOfBenefitToolStripMenuItem2.Click, GIPOToolStripMenuItem2.Click, TermTo25ToolStripMenuItem2.Click
        presenter.mnuPrintRiderPolicy_Click(RiderIllustrationsToolStripMenuItem.DropDownItems.IndexOf(sender))
    End Sub
    ''' <summary>
    ''' The All pages items have handlers of their own and pass no position.
    ''' </summary>
    Private Sub AllPagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllPagesToolStripMenuItem.Click
        presenter.mnuPreviewAll_Click()
    End Sub
    Private Sub AllPagesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AllPagesToolStripMenuItem1.Click
        presenter.mnuPrintAll_Click()
    End Sub
    Private Sub UserInformationMenu_Click(sender As Object, e As EventArgs) Handles UserInformationMenu.Click
        presenter.mnuUser_Click()
    End Sub
    Private Sub ContentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContentsToolStripMenuItem.Click
        presenter.mnuHelpContents_Click()
    End Sub
    Private Sub CheckForUpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        presenter.mnuUpdates_Click()
    End Sub
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        presenter.mnuHelpAbout_Click()
    End Sub
    ''' <summary>
    ''' The array is rebuilt on each click, and its order, not the buttons' layout, fixes the number
    ''' passed.
    ''' </summary>
    Private Sub NavigationButton_Click(sender As Object, e As EventArgs) Handles btnFirst.Click, btnPrevious.Click, btnNext.Click, btnLast.Click
        ' 0 first, 1 back, 2 forward, 3 last.
        presenter.Navigate(Array.IndexOf({btnFirst, btnPrevious, btnNext, btnLast}, sender))
    End Sub
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Adding, deleting and cancelling are left wholly to the presenter; the form only forwards
        ' the click.
        presenter.AddCase()
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        presenter.DeleteCase()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        presenter.CancelEdit()
    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Exiting goes through the presenter rather than closing the form here.
        presenter.ExitClicked()
    End Sub
    Private Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click
        presenter.Process()
    End Sub
    ''' <summary>
    ''' Setters in this form that change these controls, such as StateCode or SetGender, raise these
    ''' events too, so DataChanged also runs for the presenter's own writes.
    ''' </summary>
    Private Sub Input_Changed(sender As Object, e As EventArgs) Handles txtName.TextChanged, txtIssueAge.TextChanged, txtAmount.TextChanged, txtDues.TextChanged, txtCouncil.TextChanged, txtLocation.TextChanged, txtADB.TextChanged, txtPayorAge.TextChanged, txtRate.TextChanged, txtRenewal.TextChanged, txtIssueDate.TextChanged, txtMaturityAge.TextChanged, txtSettlementRate.TextChanged, txtInitPrem.TextChanged, txtModalPrem.TextChanged, txtNumChildren.TextChanged, ddlGender.SelectedIndexChanged, ddlFaceAmount.SelectedIndexChanged, ddlPreparedBy.SelectedIndexChanged, ddlTobacco.SelectedIndexChanged, ddlState.SelectedIndexChanged, ddlDivOption.SelectedIndexChanged, ddlAssessment.SelectedIndexChanged, ddlUnits.SelectedIndexChanged, rbFaceAmount.CheckedChanged, rbGrossPrem.CheckedChanged
        ' The designer fills some of these before the presenter exists.
        If presenter IsNot Nothing Then presenter.DataChanged()
    End Sub
#End Region

End Class
