' Lets the BraviTor layer drive the form through the IInput interface, so code that holds only an
' IInput can read entries, enable or hide fields, move focus, fill lists and show message boxes
' without touching WinForms types. Nearly every member maps straight onto one control property,
' and the controls themselves hold the state; the case identifier is the one value kept in a
' field. Text members pass strings through unchanged, while Amount, InitialPremium, ModalPremium,
' Gender, DivOption and FaceAmount convert on read and can throw on text that is not numeric. The
' Load methods must run before the matching list setters, because those setters find items by the
' values the Load methods put in the lists. Indexed members reach menu drop-down items by
' position, so callers and the menu layout must agree on that order.
Imports BraviTor

Partial Public Class UI
    Inherits System.Windows.Forms.Form
    Implements BraviTor.IInput


#Region "Interface implementation"

    ''' <summary>
    ''' Rate text is passed through raw; any parsing or range check is left to the caller.
    ''' </summary>
    Public Property AccumulationRate As String Implements BraviTor.IInput.AccumulationRate
        Get
            Return txtRate.Text
        End Get
        Set(ByVal value As String)
            txtRate.Text = value
        End Set
    End Property
    Public Property ADBAmount As String Implements BraviTor.IInput.ADBAmount
        Get
            Return txtADB.Text
        End Get
        Set(ByVal value As String)
            txtADB.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Only the label's Enabled state is touched here; the matching text box is switched separately
    ''' through ADBTextBoxEnabled, so the caller sets both.
    ''' </summary>
    Public Property ADBLabelEnabled As Boolean Implements BraviTor.IInput.ADBLabelEnabled
        Get
            Return lblADB.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblADB.Enabled = value
        End Set
    End Property
    Public Sub ADBSetFocus() Implements BraviTor.IInput.ADBSetFocus
        txtADB.Focus()
    End Sub
    Public Property ADBTextBoxEnabled() As Boolean Implements BraviTor.IInput.ADBTextBoxEnabled
        Get
            Return txtADB.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtADB.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Reads by parsing the text box with CDbl under the current culture, so empty or non-numeric
    ''' text throws InvalidCastException instead of returning a default.
    ''' </summary>
    Public Property Amount As Double Implements BraviTor.IInput.Amount
        Get
            Return CDbl(txtAmount.Text)
        End Get
        Set(ByVal value As Double)
            ' The Double is turned into text under the current culture, for example 2500.5 shows
            ' as "2500.5" where the decimal separator is a point.
            txtAmount.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Writes the same Enabled flag as AmountTextBoxEnabled, so a value set through either one is
    ''' read back through AmountTextBoxEnabled.
    ''' </summary>
    Public WriteOnly Property AmountEnabled As Boolean Implements BraviTor.IInput.AmountEnabled
        Set(ByVal value As Boolean)
            txtAmount.Enabled = value
        End Set
    End Property
    Public Property AmountOption As BraviTor.AmountOptions Implements BraviTor.IInput.AmountOption
        Get
            If rbFaceAmount.Checked = True Then
                Return AmountOptions.FaceAmount
            ElseIf rbGrossPrem.Checked = True Then
                Return AmountOptions.GrossAmount
            Else
                ' Neither button checked is reported as None.
                Return AmountOptions.None
            End If
        End Get
        Set(ByVal value As BraviTor.AmountOptions)
            ' Both buttons are set in every case, so the result does not depend on whether the two
            ' buttons clear each other; a value outside the three cases leaves both buttons as
            ' they were.
            Select Case value
                Case AmountOptions.FaceAmount
                    rbFaceAmount.Checked = True
                    rbGrossPrem.Checked = False
                Case AmountOptions.GrossAmount
                    rbFaceAmount.Checked = False
                    rbGrossPrem.Checked = True
                Case AmountOptions.None
                    rbFaceAmount.Checked = False
                    rbGrossPrem.Checked = False
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Only the face amount button is switched; the gross premium button has its own flag in
    ''' PremiumRBEnabled.
    ''' </summary>
    Public Property AmountRBEnabled As Boolean Implements BraviTor.IInput.AmountRBEnabled
        Get
            Return rbFaceAmount.Enabled
        End Get
        Set(ByVal value As Boolean)
            rbFaceAmount.Enabled = value
        End Set
    End Property
    Public Property RBFaceAmountcheck As Boolean Implements BraviTor.IInput.RBFaceAmountcheck
        Get
            Return rbFaceAmount.Checked
        End Get
        Set(ByVal value As Boolean)
            rbFaceAmount.Checked = value
        End Set
    End Property


    Public Property RBGrossPremcheck As Boolean Implements BraviTor.IInput.RBGrossPremcheck
        Get
            Return rbGrossPrem.Checked
        End Get
        Set(ByVal value As Boolean)
            rbGrossPrem.Checked = value
        End Set
    End Property

    Public Sub AmountSetFocus() Implements BraviTor.IInput.AmountSetFocus
        txtAmount.Focus()
    End Sub
    Public Property AmountTextBoxEnabled() As Boolean Implements BraviTor.IInput.AmountTextBoxEnabled
        Get
            Return txtAmount.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtAmount.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' The index is a position in the Annuity menu's drop-down list. A position past the end throws
    ''' ArgumentOutOfRangeException, and an item there that is not a ToolStripMenuItem fails the
    ''' implicit cast.
    ''' </summary>
    Public Property AnnuityChecked(index As Integer) As Boolean Implements BraviTor.IInput.AnnuityChecked
        Get
            Dim menuItem As ToolStripMenuItem = AnnuityToolStripMenuItem.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = AnnuityToolStripMenuItem.DropDownItems(index)
            menuItem.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Tag is stored as an Object and converted to Integer on read, so an item whose Tag was never
    ''' set reads as 0.
    ''' </summary>
    Public Property AnnuityTag(index As Integer) As Integer Implements BraviTor.IInput.AnnuityTag
        Get
            Return AnnuityToolStripMenuItem.DropDownItems(index).Tag
        End Get
        Set(ByVal value As Integer)
            AnnuityToolStripMenuItem.DropDownItems(index).Tag = value
        End Set
    End Property
    ''' <summary>
    ''' Application.StartupPath is the folder holding the running executable, not the current
    ''' working directory.
    ''' </summary>
    Public ReadOnly Property ApplicationPath() As String Implements BraviTor.IInput.ApplicationPath
        Get
            Return Application.StartupPath
        End Get
    End Property
    ''' <summary>
    ''' SelectedValue is the "ID" column bound by LoadAssessment; with nothing selected it is
    ''' Nothing.
    ''' </summary>
    Public Property Assessment As String Implements BraviTor.IInput.Assessment
        Get
            Return ddlAssessment.SelectedValue
        End Get
        Set(ByVal value As String)
            SelectValue(ddlAssessment, value)
        End Set
    End Property
    ''' <summary>
    ''' Reports and sets only Label10's Enabled state; the renewal text box next to it is switched
    ''' through RenewalTextEnabled.
    ''' </summary>
    Public Property Renewl As Boolean Implements BraviTor.IInput.Renewl
        Get
            Return Label10.Enabled
        End Get
        Set(ByVal value As Boolean)
            Label10.Enabled = value
        End Set
    End Property

    Public Property RenewalTextEnabled() As Boolean Implements BraviTor.IInput.RenewalTextEnabled
        Get
            Return txtRenewal.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtRenewal.Enabled = value
        End Set
    End Property

    Public Property AssessmentDDLEnabled() As Boolean Implements BraviTor.IInput.AssessmentDDLEnabled
        Get
            Return ddlAssessment.Enabled
        End Get
        Set(ByVal value As Boolean)
            ddlAssessment.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Kept in the field _CaseID rather than in a control, so nothing the user types can change it.
    ''' </summary>
    Public Property CaseID() As Integer Implements BraviTor.IInput.CaseID
        Set(ByVal value As Integer)
            _CaseID = value
        End Set
        Get
            Return _CaseID
        End Get
    End Property
    Public Property Council() As String Implements BraviTor.IInput.Council
        Get
            Return txtCouncil.Text
        End Get
        Set(ByVal value As String)
            txtCouncil.Text = value
        End Set
    End Property
    Public Property CouncilLocation() As String Implements BraviTor.IInput.CouncilLocation
        Get
            Return txtLocation.Text
        End Get
        Set(ByVal value As String)
            txtLocation.Text = value
        End Set
    End Property
    ''' <summary>
    ''' MsgBox is modal, so the calling code does not continue until the user dismisses the box.
    ''' </summary>
    Public Sub DisplayErrorMessage(ByVal message As String) Implements BraviTor.IInput.DisplayErrorMessage
        MsgBox(message, MsgBoxStyle.Exclamation, "Error")
    End Sub
    Public Property DivOption() As Integer Implements BraviTor.IInput.DivOption
        Get
            ' With nothing selected this is -1, which the presenter reads as no choice.
            If ddlDivOption.SelectedIndex = -1 Then Return -1
            Return CInt(ddlDivOption.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            ' Matching runs against the "ID" column bound by LoadDivOption, so that call has to
            ' come first; with no ValueMember set, assigning SelectedValue throws
            ' InvalidOperationException.
            ddlDivOption.SelectedValue = value
        End Set
    End Property
    Public Property DivOptionDDLEnabled() As Boolean Implements BraviTor.IInput.DivOptionDDLEnabled
        Get
            Return ddlDivOption.Enabled
        End Get
        Set(ByVal value As Boolean)
            ddlDivOption.Enabled = value
        End Set
    End Property
    Public Property DivOptionLabelEnabled() As Boolean Implements BraviTor.IInput.DivOptionLabelEnabled
        Get
            Return lblDivOption.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblDivOption.Enabled = value
        End Set
    End Property
    Public Sub DivOptionSetFocus() Implements BraviTor.IInput.DivOptionSetFocus
        ddlDivOption.Focus()
    End Sub
    Public Property DuesLabelEnabled() As Boolean Implements BraviTor.IInput.DuesLabelEnabled
        Get
            Return lblDues.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblDues.Enabled = value
        End Set
    End Property
    Public Property DuesLabelText() As String Implements BraviTor.IInput.DuesLabelText
        Get
            Return lblDues.Text
        End Get
        Set(ByVal value As String)
            lblDues.Text = value
        End Set
    End Property
    Public Property DuesTextBoxeEnabled() As Boolean Implements BraviTor.IInput.DuesTextBoxeEnabled
        Get
            Return txtDues.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtDues.Enabled = value
        End Set
    End Property
    Public Property FaceAmount() As Double Implements BraviTor.IInput.FaceAmount
        Get
            ' With no selection this is -1, which the presenter reads as no face amount. An item
            ' whose text is not numeric throws InvalidCastException.
            If ddlFaceAmount.SelectedIndex = -1 Then Return -1
            ' SelectedItem is one of the strings added by LoadFaceAmount, and CDbl parses it under
            ' the current culture.
            Return CDbl(ddlFaceAmount.SelectedItem)
        End Get
        Set(ByVal value As Double)
            ' FindString matches the first item that begins with the value's text and ignores
            ' case, so with the items "100000" and "10000" in that order, setting 10000 selects
            ' "100000". No match gives -1, which clears the selection, so the getter then returns
            ' -1.
            ddlFaceAmount.SelectedIndex = ddlFaceAmount.FindString(value)
        End Set
    End Property
    Public Property FaceAmountEnabled() As Boolean Implements BraviTor.IInput.FaceAmountEnabled
        Get
            Return gbFaceAmount.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' Enabled and Visible move together, so turning this off hides the whole face amount
            ' group; the getter reports only Enabled.
            gbFaceAmount.Enabled = value
            gbFaceAmount.Visible = value
        End Set
    End Property
    Public Sub FaceAmountSetFocus() Implements BraviTor.IInput.FaceAmountSetFocus
        ddlFaceAmount.Focus()
    End Sub
    Public Property FirstButtonEnabled() As Boolean Implements BraviTor.IInput.FirstButtonEnabled
        Get
            Return btnFirst.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnFirst.Enabled = value
        End Set
    End Property
    Public Property FormTitle() As String Implements BraviTor.IInput.FormTitle
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    Public Overloads Property FormVisible() As Boolean Implements BraviTor.IInput.FormVisible
        Get
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' With nothing selected SelectedValue is Nothing, and CInt turns that into 0, not the -1 that
    ''' DivOption and FaceAmount return.
    ''' </summary>
    Public Property Gender() As Integer Implements BraviTor.IInput.Gender
        Get
            Return CInt(ddlGender.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            ' Relies on LoadGender having bound the "ID" column, since SelectedValue is matched
            ' against the ValueMember.
            ddlGender.SelectedValue = value
        End Set
    End Property
    Public Sub GenderSetFocus() Implements BraviTor.IInput.GenderSetFocus
        ddlGender.Focus()
    End Sub
    ''' <summary>
    ''' The result is either Yes or No because the box offers only those two buttons; passing
    ''' Nothing as the title leaves MsgBox its default caption.
    ''' </summary>
    Public Overloads Function GetUserResponse(ByVal message As String) As MsgBoxResult Implements BraviTor.IInput.GetUserResponse
        Return MsgBox(message, MsgBoxStyle.YesNo, Nothing)

    End Function
    ''' <summary>
    ''' Same conversion as Amount: the getter throws InvalidCastException on empty or non-numeric
    ''' text, and the setter writes the Double as culture-formatted text.
    ''' </summary>
    Public Property InitialPremium() As Double Implements BraviTor.IInput.InitialPremium
        Get
            Return CDbl(txtInitPrem.Text)
        End Get
        Set(ByVal value As Double)
            txtInitPrem.Text = value
        End Set
    End Property
    Public Sub InitPremSetFocus() Implements BraviTor.IInput.InitPremSetFocus
        txtInitPrem.Focus()
    End Sub
    Public Property IssueAge() As String Implements BraviTor.IInput.IssueAge
        Get
            Return txtIssueAge.Text
        End Get
        Set(ByVal value As String)
            txtIssueAge.Text = value
        End Set
    End Property
    Public Sub IssueAgeSetFocus() Implements BraviTor.IInput.IssueAgeSetFocus
        txtIssueAge.Focus()
    End Sub
    ''' <summary>
    ''' The date is kept as raw text; the form does no date parsing here.
    ''' </summary>
    Public Property IssueDate() As String Implements BraviTor.IInput.IssueDate
        Get
            Return txtIssueDate.Text
        End Get
        Set(ByVal value As String)
            txtIssueDate.Text = value
        End Set
    End Property
    Public Property IssueDateLabelEnabled() As Boolean Implements BraviTor.IInput.IssueDateLabelEnabled
        Get
            Return lblIssueDate.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblIssueDate.Enabled = value
        End Set
    End Property
    Public Property IssueDateTextBoxEnabled() As Boolean Implements BraviTor.IInput.IssueDateTextBoxEnabled
        Get
            Return txtIssueDate.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtIssueDate.Enabled = value
        End Set
    End Property
    Public Property LastButtonEnabled() As Boolean Implements BraviTor.IInput.LastButtonEnabled
        Get
            Return btnLast.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnLast.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Only this loader skips an empty array and keeps whatever list was bound before, while
    ''' LoadDivOption, LoadGender, LoadStateCode and LoadTobacco read rows(0) first and throw
    ''' IndexOutOfRangeException on an empty array.
    ''' </summary>
    Public Overloads Sub LoadAssessment(ByVal rows() As DataRow) Implements BraviTor.IInput.LoadAssessment
        If rows.Length > 0 Then
            ' Clone copies the source table's columns and constraints but none of its rows, so the
            ' combo box gets a table holding just the passed rows. The rows can be any subset of a
            ' larger table.
            Dim table As DataTable = rows(0).Table.Clone
            Dim row As DataRow
            For Each row In rows
                ' LoadDataRow with OverwriteChanges adds each row as Unchanged; if the cloned
                ' table has a primary key, a row with a key already loaded overwrites that row, so
                ' duplicates collapse to the last one.
                table.LoadDataRow(row.ItemArray, LoadOption.OverwriteChanges)
            Next
            ' The list is bound first and then told to show the "LN" column and return the "ID"
            ' column, which the Assessment property reads back.
            ddlAssessment.DataSource = table
            ddlAssessment.DisplayMember = "LN"
            ddlAssessment.ValueMember = "ID"
        End If
    End Sub
    Public Overloads Sub LoadDivOption(ByVal rows() As DataRow) Implements BraviTor.IInput.LoadDivOption
        ' Reads the schema from the first row, so an empty array throws here.
        Dim table As DataTable = rows(0).Table.Clone
        Dim row As DataRow
        For Each row In rows
            table.LoadDataRow(row.ItemArray, LoadOption.OverwriteChanges)
        Next
        ddlDivOption.DataSource = table
        ddlDivOption.DisplayMember = "LN"
        ddlDivOption.ValueMember = "ID"
    End Sub
    Public Overloads Sub LoadFaceAmount(ByVal rows() As DataRow) Implements BraviTor.IInput.LoadFaceAmount
        ' The list holds the plan's face amounts as plain numbers, which FaceAmount reads back.
        ddlFaceAmount.Items.Clear()
        ' The items are plain strings, not a binding, so DisplayMember and ValueMember play no
        ' part; a DBNull in the FaceAmount column makes CStr throw InvalidCastException.
        For Each row As DataRow In rows
            ddlFaceAmount.Items.Add(CStr(row("FaceAmount")))
        Next

    End Sub
    Public Overloads Sub LoadGender(ByVal rows() As DataRow) Implements BraviTor.IInput.LoadGender
        ' Same copy and bind steps as LoadDivOption, and an empty array throws the same way.
        Dim table As DataTable = rows(0).Table.Clone
        Dim row As DataRow
        For Each row In rows
            table.LoadDataRow(row.ItemArray, LoadOption.OverwriteChanges)
        Next
        ddlGender.DataSource = table
        ddlGender.DisplayMember = "LN"
        ddlGender.ValueMember = "ID"
    End Sub
    ''' <summary>
    ''' The table is bound as passed rather than copied, so later changes to that table show up in
    ''' the list; the UserID column feeds the PreparedBy property.
    ''' </summary>
    Public Overloads Sub LoadPreparedBy(ByVal table As DataTable) Implements BraviTor.IInput.LoadPreparedBy
        ddlPreparedBy.DataSource = table
        ddlPreparedBy.DisplayMember = "UserName"
        ddlPreparedBy.ValueMember = "UserID"
    End Sub
    Public Overloads Sub LoadStateCode(ByVal rows() As DataRow) Implements BraviTor.IInput.LoadStateCode
        Dim table As DataTable = rows(0).Table.Clone
        Dim row As DataRow
        For Each row In rows
            table.LoadDataRow(row.ItemArray, LoadOption.OverwriteChanges)
        Next
        ddlState.DataSource = table
        ' Displays the "SN" column, where the other data-bound lists display "LN".
        ddlState.DisplayMember = "SN"
        ddlState.ValueMember = "ID"
    End Sub
    ''' <summary>
    ''' Same copy and bind steps as LoadDivOption; an empty array throws at rows(0).
    ''' </summary>
    Public Overloads Sub LoadTobacco(ByVal rows() As DataRow) Implements BraviTor.IInput.LoadTobacco
        Dim table As DataTable = rows(0).Table.Clone
        Dim row As DataRow
        For Each row In rows
            table.LoadDataRow(row.ItemArray, LoadOption.OverwriteChanges)
        Next
        ddlTobacco.DataSource = table
        ddlTobacco.DisplayMember = "LN"
        ddlTobacco.ValueMember = "ID"
    End Sub
    Public Property MaturityAge() As String Implements BraviTor.IInput.MaturityAge
        Get
            Return txtMaturityAge.Text
        End Get
        Set(ByVal value As String)
            txtMaturityAge.Text = value
        End Set
    End Property
    Public Property MaturityAgeLabelEnabled() As Boolean Implements BraviTor.IInput.MaturityAgeLabelEnabled
        Get
            Return lblMaturityAge.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblMaturityAge.Enabled = value
        End Set
    End Property
    Public Sub MaturityAgeSetFocus() Implements BraviTor.IInput.MaturityAgeSetFocus
        txtMaturityAge.Focus()
    End Sub
    Public Property MaturityAgeTextBoxEnabled() As Boolean Implements BraviTor.IInput.MaturityAgeTextBoxEnabled
        Get
            Return txtMaturityAge.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtMaturityAge.Enabled = value
        End Set
    End Property
    Public Property MembershipDues() As String Implements BraviTor.IInput.MembershipDues
        Get
            Return txtDues.Text
        End Get
        Set(ByVal value As String)
            txtDues.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Same conversion as Amount: the getter throws InvalidCastException on empty or non-numeric
    ''' text, and the setter writes culture-formatted text.
    ''' </summary>
    Public Property ModalPremium() As Double Implements BraviTor.IInput.ModalPremium
        Get
            Return CDbl(txtModalPrem.Text)
        End Get
        Set(ByVal value As Double)
            txtModalPrem.Text = value
        End Set
    End Property
    Public Sub ModalPremiumSetFocus() Implements BraviTor.IInput.ModalPremiumSetFocus
        txtModalPrem.Focus()
    End Sub
    Public Property ModalPremLabelEnabled() As Boolean Implements BraviTor.IInput.ModalPremLabelEnabled
        Get
            Return lblModalPrem.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblModalPrem.Enabled = value
        End Set
    End Property
    Public Property ModalPremTextBoxEnabled() As Boolean Implements BraviTor.IInput.ModalPremTextBoxEnabled
        Get
            Return txtModalPrem.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtModalPrem.Enabled = value
        End Set
    End Property
    Public Property ModeLabelEnabled() As Boolean Implements BraviTor.IInput.ModeLabelEnabled
        Get
            Return lblPremium.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblPremium.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Lets the caller relabel the premium field, for example to name the chosen payment mode.
    ''' </summary>
    Public Property ModeLabelText() As String Implements BraviTor.IInput.ModeLabelText
        Get
            Return lblPremium.Text
        End Get
        Set(ByVal value As String)
            lblPremium.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Declared with Overloads, so through a UI reference Name means the text in txtName; the
    ''' form's own control name is reached only through a base-class reference.
    ''' </summary>
    Public Overloads Property Name() As String Implements BraviTor.IInput.Name
        Get
            Return txtName.Text
        End Get
        Set(ByVal value As String)
            txtName.Text = value
        End Set
    End Property
    Public Property NextButtonEnabled() As Boolean Implements BraviTor.IInput.NextButtonEnabled
        Get
            Return btnNext.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnNext.Enabled = value
        End Set
    End Property
    Public Property NonGTDSettleRate() As String Implements BraviTor.IInput.NonGTDSettleRate
        Get
            Return txtSettlementRate.Text
        End Get
        Set(ByVal value As String)
            txtSettlementRate.Text = value
        End Set
    End Property

    Public Property NumberChildrenLabelEnabled() As Boolean Implements BraviTor.IInput.NumberChildrenLabelEnabled
        Get
            Return lblNumChildren.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblNumChildren.Enabled = value
        End Set
    End Property
    Public Property NumberChildrenTextBoxEnabled() As Boolean Implements BraviTor.IInput.NumberChildrenTextBoxEnabled
        Get
            Return txtNumChildren.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtNumChildren.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' The count stays text; any numeric check is left to the caller.
    ''' </summary>
    Public Property NumberOfChildern() As String Implements BraviTor.IInput.NumberOfChildern
        Get
            Return txtNumChildren.Text
        End Get
        Set(ByVal value As String)
            txtNumChildren.Text = value
        End Set
    End Property
    Public Sub NumChildrenSetFocus() Implements BraviTor.IInput.NumChildrenSetFocus
        txtNumChildren.Focus()
    End Sub
    Public Property PayorAge() As String Implements BraviTor.IInput.PayorAge
        Get
            Return txtPayorAge.Text
        End Get
        Set(ByVal value As String)
            txtPayorAge.Text = value
        End Set
    End Property
    Public Sub PayorAgeSetFocus() Implements BraviTor.IInput.PayorAgeSetFocus
        txtPayorAge.Focus()
    End Sub
    Public Property PayorLabelEnabled() As Boolean Implements BraviTor.IInput.PayorLabelEnabled
        Get
            Return lblPayorAge.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblPayorAge.Enabled = value
        End Set
    End Property
    Public Property PayorTextBoxEnabled() As Boolean Implements BraviTor.IInput.PayorTextBoxEnabled
        Get
            Return txtPayorAge.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtPayorAge.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Like FaceAmountEnabled, this both disables and hides the group, while the getter reports
    ''' only Enabled.
    ''' </summary>
    Public Property PremiumEnabled() As Boolean Implements BraviTor.IInput.PremiumEnabled
        Get
            Return gbPremium.Enabled
        End Get
        Set(ByVal value As Boolean)
            gbPremium.Enabled = value
            gbPremium.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Switches only the gross premium button; the face amount button has AmountRBEnabled.
    ''' </summary>
    Public Property PremiumRBEnabled() As Boolean Implements BraviTor.IInput.PremiumRBEnabled
        Get
            Return rbGrossPrem.Enabled
        End Get
        Set(ByVal value As Boolean)
            rbGrossPrem.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Relabels the gross premium button without changing which AmountOption it stands for.
    ''' </summary>
    Public Property PremiumRBText() As String Implements BraviTor.IInput.PremiumRBText
        Get
            Return rbGrossPrem.Text
        End Get
        Set(ByVal value As String)
            rbGrossPrem.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The value comes from the UserID column bound by LoadPreparedBy, and SelectValue receives the
    ''' ID as a string.
    ''' </summary>
    Public Property PreparedBy() As String Implements BraviTor.IInput.PreparedBy
        Get
            Return ddlPreparedBy.SelectedValue
        End Get
        Set(ByVal value As String)
            SelectValue(ddlPreparedBy, value)
        End Set
    End Property
    ''' <summary>
    ''' Belongs to the preview menu; the print menu's matching item is AllPagesToolStripMenuItem1,
    ''' used by PrintAllPagesChecked.
    ''' </summary>
    Public Property PreviewAllPagesChecked() As Boolean Implements BraviTor.IInput.PreviewAllPagesChecked
        Get
            Return AllPagesToolStripMenuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            AllPagesToolStripMenuItem.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Indexes the preview policy submenu by position; the print submenu with the same name plus a
    ''' 1 is used by PrintPolicyChecked, so the two lists are kept separately.
    ''' </summary>
    Public Property PreviewPolicyChecked(index As Integer) As Boolean Implements BraviTor.IInput.PreviewPolicyChecked
        Get
            Dim menuItem As ToolStripMenuItem = Me.PolicyIllustrationsToolStripMenuItem.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = Me.PolicyIllustrationsToolStripMenuItem.DropDownItems(index)
            menuItem.Checked = value
        End Set

    End Property
    Public Property PreviewPolicyEnabled(index As Integer) As Boolean Implements BraviTor.IInput.PreviewPolicyEnabled
        Get
            Return Me.PolicyIllustrationsToolStripMenuItem.DropDownItems(index).Enabled

        End Get
        Set(ByVal value As Boolean)
            Me.PolicyIllustrationsToolStripMenuItem.DropDownItems(index).Enabled = value

        End Set
    End Property
    ''' <summary>
    ''' The preview rider submenu is RiderIllistrationsToolStripMenuItem, spelled this way, while
    ''' the print rider submenu is RiderIllustrationsToolStripMenuItem; mixing them up points at the
    ''' other menu.
    ''' </summary>
    Public Property PreviewRiderChecked(index As Integer) As Boolean Implements BraviTor.IInput.PreviewRiderChecked
        Get
            Dim menuItem As ToolStripMenuItem = Me.RiderIllistrationsToolStripMenuItem.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = Me.RiderIllistrationsToolStripMenuItem.DropDownItems(index)
            menuItem.Checked = value

        End Set
    End Property
    Public Property PreviewRiderEnabled(index As Integer) As Boolean Implements BraviTor.IInput.PreviewRiderEnabled
        Get
            Return Me.RiderIllistrationsToolStripMenuItem.DropDownItems(index).Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.RiderIllistrationsToolStripMenuItem.DropDownItems(index).Enabled = value
        End Set
    End Property
    Public Property PreviousButtonEnabled() As Boolean Implements BraviTor.IInput.PreviousButtonEnabled
        Get
            Return btnPrevious.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnPrevious.Enabled = value
        End Set
    End Property

    Public Property PrintAllPagesChecked() As Boolean Implements BraviTor.IInput.PrintAllPagesChecked
        Get
            Return AllPagesToolStripMenuItem1.Checked
        End Get
        Set(ByVal value As Boolean)
            AllPagesToolStripMenuItem1.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Same positional lookup as PreviewPolicyChecked, but against the print menu's policy submenu.
    ''' </summary>
    Public Property PrintPolicyChecked(index As Integer) As Boolean Implements BraviTor.IInput.PrintPolicyChecked
        Get
            Dim menuItem As ToolStripMenuItem = Me.PolicyIllustrationsToolStripMenuItem1.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = Me.PolicyIllustrationsToolStripMenuItem1.DropDownItems(index)

            menuItem.Checked = value

        End Set
    End Property
    Public Property PrintPolicyEnabled(index As Integer) As Boolean Implements BraviTor.IInput.PrintPolicyEnabled
        Get
            Return Me.PolicyIllustrationsToolStripMenuItem1.DropDownItems(index).Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.PolicyIllustrationsToolStripMenuItem1.DropDownItems(index).Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the print rider submenu; the same index in the preview submenu can refer to a different
    ''' item if the two lists differ.
    ''' </summary>
    Public Property PrintRiderChecked(index As Integer) As Boolean Implements BraviTor.IInput.PrintRiderChecked
        Get
            Dim menuItem As ToolStripMenuItem = Me.RiderIllustrationsToolStripMenuItem.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = Me.RiderIllustrationsToolStripMenuItem.DropDownItems(index)
            menuItem.Checked = value
        End Set
    End Property
    Public Property PrintRiderEnabled(index As Integer) As Boolean Implements BraviTor.IInput.PrintRiderEnabled
        Get
            Return Me.RiderIllustrationsToolStripMenuItem.DropDownItems(index).Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.RiderIllustrationsToolStripMenuItem.DropDownItems(index).Enabled = value
        End Set
    End Property
    Public Property RateLabelEnabled() As Boolean Implements BraviTor.IInput.RateLabelEnabled
        Get
            Return lblAccumulation.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblAccumulation.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Lets the caller relabel the rate field to suit the chosen product.
    ''' </summary>
    Public Property RateLabelText() As String Implements BraviTor.IInput.RateLabelText
        Get
            Return lblAccumulation.Text
        End Get
        Set(ByVal value As String)
            lblAccumulation.Text = value
        End Set
    End Property
    Public Sub RateSetFocus() Implements BraviTor.IInput.RateSetFocus
        txtRate.Focus()
    End Sub
    Public Property RateTextBoxEnabled() As Boolean Implements BraviTor.IInput.RateTextBoxEnabled
        Get
            Return txtRate.Enabled
        End Get
        Set(ByVal value As Boolean)
            txtRate.Enabled = value
        End Set
    End Property
    Public Property Renewal() As String Implements BraviTor.IInput.Renewal
        Get
            Return txtRenewal.Text
        End Get
        Set(ByVal value As String)
            txtRenewal.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Positions here index the Rider menu itself, separate from the preview and print rider
    ''' submenus.
    ''' </summary>
    Public Property RiderChecked(index As Integer) As Boolean Implements BraviTor.IInput.RiderChecked
        Get
            Dim menuItem As ToolStripMenuItem = Me.RiderMenu.DropDownItems(index)
            Return menuItem.Checked
        End Get
        Set(ByVal value As Boolean)
            Dim menuItem As ToolStripMenuItem = Me.RiderMenu.DropDownItems(index)
            menuItem.Checked = value
        End Set
    End Property
    Public Property RiderEnabled(index As Integer) As Boolean Implements BraviTor.IInput.RiderEnabled
        Get
            Return Me.RiderMenu.DropDownItems(index).Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.RiderMenu.DropDownItems(index).Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike FaceAmountEnabled and PremiumEnabled, this changes only Enabled, so the rider group
    ''' stays visible when disabled.
    ''' </summary>
    Public WriteOnly Property RiderGBEnabled() As Boolean Implements BraviTor.IInput.RiderGBEnabled
        Set(ByVal value As Boolean)
            gbRider.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Disabling the root menu stops its drop-down from opening, but each item keeps its own
    ''' Enabled and Checked state, so RiderEnabled and RiderChecked values come back when the root
    ''' is enabled again.
    ''' </summary>
    Public Property RiderRootEnable() As Boolean Implements BraviTor.IInput.RiderRootEnable
        Get
            Return Me.RiderMenu.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.RiderMenu.Enabled = value
        End Set
    End Property

#End Region


End Class
