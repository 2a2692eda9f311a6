<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UI
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UI))
        Me.gbFaceAmount = New System.Windows.Forms.GroupBox()
        Me.ddlFaceAmount = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtUnits = New System.Windows.Forms.TextBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.gbRider = New System.Windows.Forms.GroupBox()
        Me.txtADB = New System.Windows.Forms.TextBox()
        Me.lblADB = New System.Windows.Forms.Label()
        Me.txtNumChildren = New System.Windows.Forms.TextBox()
        Me.lblNumChildren = New System.Windows.Forms.Label()
        Me.txtPayorAge = New System.Windows.Forms.TextBox()
        Me.lblPayorAge = New System.Windows.Forms.Label()
        Me.ddlUnits = New System.Windows.Forms.ComboBox()
        Me.lblMaturityAge = New System.Windows.Forms.Label()
        Me.gbPremium = New System.Windows.Forms.GroupBox()
        Me.txtModalPrem = New System.Windows.Forms.TextBox()
        Me.txtInitPrem = New System.Windows.Forms.TextBox()
        Me.lblModalPrem = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSettlementRate = New System.Windows.Forms.TextBox()
        Me.lblSettlement = New System.Windows.Forms.Label()
        Me.ddlAssessment = New System.Windows.Forms.ComboBox()
        Me.txtRenewal = New System.Windows.Forms.TextBox()
        Me.lblPremium = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.lblAccumulation = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.ddlState = New System.Windows.Forms.ComboBox()
        Me.txtIssueDate = New System.Windows.Forms.TextBox()
        Me.lblIssueDate = New System.Windows.Forms.Label()
        Me.ddlDivOption = New System.Windows.Forms.ComboBox()
        Me.lblDivOption = New System.Windows.Forms.Label()
        Me.ddlTobacco = New System.Windows.Forms.ComboBox()
        Me.lblTobacco = New System.Windows.Forms.Label()
        Me.Menu = New System.Windows.Forms.MenuStrip()
        Me.PlanMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraditionalWholeLifeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WholeLifeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayLifeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LifePaidUpAt65ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinalExpenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GradedBenefitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SinglePremiumWholeLifeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermLifeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo7010ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo7015ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo7020ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo7030ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewHorizonsTermTo651UnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewHorizonsTermTo652UnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewHorizonsTermTo801UnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewHorizonsTermTo802UnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo25ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnuityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SinglePremiumDeferredAnnuityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlexiblePremiumDeferredAnnuityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlexiblePremiumDeferredAnnuity2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiderMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaiverOfPremiumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayorOfBenefitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GIPOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo25ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllPagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PolicyIllustrationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoverPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page1ExplanationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page2DefinitionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page4DividendsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page5DetailTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page6SummaryTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiderIllistrationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADBToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaiverOfPremiumToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayorOfBenefitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GIPOToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo25ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllPagesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PolicyIllustrationsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoverPageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page1ExplanationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page2DefinitionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page4DividendsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page5DetailTableToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page6SummaryTableToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiderIllustrationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADBToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaiverOfPremiumToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayorOfBenefitToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GIPOToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermTo25ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserInformationMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbNavigation = New System.Windows.Forms.GroupBox()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.txtCouncil = New System.Windows.Forms.TextBox()
        Me.txtDues = New System.Windows.Forms.TextBox()
        Me.ddlPreparedBy = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblDues = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.gbProcess = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.gbPerson = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtIssueAge = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ddlGender = New System.Windows.Forms.ComboBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.gbAmount = New System.Windows.Forms.GroupBox()
        Me.rbGrossPrem = New System.Windows.Forms.RadioButton()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.rbFaceAmount = New System.Windows.Forms.RadioButton()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtMaturityAge = New System.Windows.Forms.TextBox()
        Me.gbFaceAmount.SuspendLayout()
        Me.gbRider.SuspendLayout()
        Me.gbPremium.SuspendLayout()
        Me.Menu.SuspendLayout()
        Me.gbNavigation.SuspendLayout()
        Me.gbProcess.SuspendLayout()
        Me.gbPerson.SuspendLayout()
        Me.gbAmount.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbFaceAmount
        '
        Me.gbFaceAmount.Controls.Add(Me.ddlFaceAmount)
        Me.gbFaceAmount.Controls.Add(Me.Label5)
        Me.gbFaceAmount.Location = New System.Drawing.Point(246, 233)
        Me.gbFaceAmount.Margin = New System.Windows.Forms.Padding(2)
        Me.gbFaceAmount.Name = "gbFaceAmount"
        Me.gbFaceAmount.Padding = New System.Windows.Forms.Padding(2)
        Me.gbFaceAmount.Size = New System.Drawing.Size(259, 81)
        Me.gbFaceAmount.TabIndex = 20
        Me.gbFaceAmount.TabStop = False
        Me.gbFaceAmount.Text = "Face Amount"
        '
        'ddlFaceAmount
        '
        Me.ddlFaceAmount.FormattingEnabled = True
        Me.ddlFaceAmount.Items.AddRange(New Object() {"5000", "10000", "15000", "20000", "25000"})
        Me.ddlFaceAmount.Location = New System.Drawing.Point(77, 33)
        Me.ddlFaceAmount.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlFaceAmount.Name = "ddlFaceAmount"
        Me.ddlFaceAmount.Size = New System.Drawing.Size(170, 21)
        Me.ddlFaceAmount.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 36)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Face Amount"
        '
        'txtUnits
        '
        Me.txtUnits.Location = New System.Drawing.Point(154, 59)
        Me.txtUnits.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.Size = New System.Drawing.Size(62, 20)
        Me.txtUnits.TabIndex = 7
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(119, 63)
        Me.lblUnits.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblUnits.TabIndex = 6
        Me.lblUnits.Text = "Units"
        '
        'gbRider
        '
        Me.gbRider.Controls.Add(Me.lblUnits)
        Me.gbRider.Controls.Add(Me.txtADB)
        Me.gbRider.Controls.Add(Me.lblADB)
        Me.gbRider.Controls.Add(Me.txtNumChildren)
        Me.gbRider.Controls.Add(Me.lblNumChildren)
        Me.gbRider.Controls.Add(Me.txtPayorAge)
        Me.gbRider.Controls.Add(Me.lblPayorAge)
        Me.gbRider.Controls.Add(Me.ddlUnits)
        Me.gbRider.Controls.Add(Me.txtUnits)
        Me.gbRider.Location = New System.Drawing.Point(9, 233)
        Me.gbRider.Margin = New System.Windows.Forms.Padding(2)
        Me.gbRider.Name = "gbRider"
        Me.gbRider.Padding = New System.Windows.Forms.Padding(2)
        Me.gbRider.Size = New System.Drawing.Size(220, 93)
        Me.gbRider.TabIndex = 49
        Me.gbRider.TabStop = False
        Me.gbRider.Text = "Rider"
        '
        'txtADB
        '
        Me.txtADB.Location = New System.Drawing.Point(154, 22)
        Me.txtADB.Margin = New System.Windows.Forms.Padding(2)
        Me.txtADB.Name = "txtADB"
        Me.txtADB.Size = New System.Drawing.Size(62, 20)
        Me.txtADB.TabIndex = 5
        '
        'lblADB
        '
        Me.lblADB.Location = New System.Drawing.Point(109, 15)
        Me.lblADB.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblADB.Name = "lblADB"
        Me.lblADB.Size = New System.Drawing.Size(45, 28)
        Me.lblADB.TabIndex = 4
        Me.lblADB.Text = "ADB Amount"
        Me.lblADB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNumChildren
        '
        Me.txtNumChildren.Location = New System.Drawing.Point(64, 60)
        Me.txtNumChildren.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNumChildren.Name = "txtNumChildren"
        Me.txtNumChildren.Size = New System.Drawing.Size(36, 20)
        Me.txtNumChildren.TabIndex = 3
        '
        'lblNumChildren
        '
        Me.lblNumChildren.Location = New System.Drawing.Point(4, 53)
        Me.lblNumChildren.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNumChildren.Name = "lblNumChildren"
        Me.lblNumChildren.Size = New System.Drawing.Size(58, 28)
        Me.lblNumChildren.TabIndex = 2
        Me.lblNumChildren.Text = "Number of Children"
        Me.lblNumChildren.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPayorAge
        '
        Me.txtPayorAge.Location = New System.Drawing.Point(64, 22)
        Me.txtPayorAge.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPayorAge.Name = "txtPayorAge"
        Me.txtPayorAge.Size = New System.Drawing.Size(36, 20)
        Me.txtPayorAge.TabIndex = 1
        '
        'lblPayorAge
        '
        Me.lblPayorAge.AutoSize = True
        Me.lblPayorAge.Location = New System.Drawing.Point(8, 22)
        Me.lblPayorAge.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPayorAge.Name = "lblPayorAge"
        Me.lblPayorAge.Size = New System.Drawing.Size(56, 13)
        Me.lblPayorAge.TabIndex = 0
        Me.lblPayorAge.Text = "Payor Age"
        '
        'ddlUnits
        '
        Me.ddlUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlUnits.FormattingEnabled = True
        Me.ddlUnits.Items.AddRange(New Object() {"5000", "10000", "15000", "20000", "25000"})
        Me.ddlUnits.Location = New System.Drawing.Point(154, 59)
        Me.ddlUnits.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlUnits.Name = "ddlUnits"
        Me.ddlUnits.Size = New System.Drawing.Size(62, 21)
        Me.ddlUnits.TabIndex = 9
        '
        'lblMaturityAge
        '
        Me.lblMaturityAge.Location = New System.Drawing.Point(406, 192)
        Me.lblMaturityAge.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMaturityAge.Name = "lblMaturityAge"
        Me.lblMaturityAge.Size = New System.Drawing.Size(44, 29)
        Me.lblMaturityAge.TabIndex = 47
        Me.lblMaturityAge.Text = "Age at Maturity"
        Me.lblMaturityAge.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbPremium
        '
        Me.gbPremium.Controls.Add(Me.txtModalPrem)
        Me.gbPremium.Controls.Add(Me.txtInitPrem)
        Me.gbPremium.Controls.Add(Me.lblModalPrem)
        Me.gbPremium.Controls.Add(Me.Label17)
        Me.gbPremium.Location = New System.Drawing.Point(246, 233)
        Me.gbPremium.Margin = New System.Windows.Forms.Padding(2)
        Me.gbPremium.Name = "gbPremium"
        Me.gbPremium.Padding = New System.Windows.Forms.Padding(2)
        Me.gbPremium.Size = New System.Drawing.Size(259, 81)
        Me.gbPremium.TabIndex = 50
        Me.gbPremium.TabStop = False
        Me.gbPremium.Text = "Annuity"
        '
        'txtModalPrem
        '
        Me.txtModalPrem.Location = New System.Drawing.Point(134, 38)
        Me.txtModalPrem.Margin = New System.Windows.Forms.Padding(2)
        Me.txtModalPrem.Name = "txtModalPrem"
        Me.txtModalPrem.Size = New System.Drawing.Size(100, 20)
        Me.txtModalPrem.TabIndex = 9
        '
        'txtInitPrem
        '
        Me.txtInitPrem.Location = New System.Drawing.Point(7, 38)
        Me.txtInitPrem.Margin = New System.Windows.Forms.Padding(2)
        Me.txtInitPrem.Name = "txtInitPrem"
        Me.txtInitPrem.Size = New System.Drawing.Size(100, 20)
        Me.txtInitPrem.TabIndex = 8
        '
        'lblModalPrem
        '
        Me.lblModalPrem.AutoSize = True
        Me.lblModalPrem.Location = New System.Drawing.Point(131, 22)
        Me.lblModalPrem.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblModalPrem.Name = "lblModalPrem"
        Me.lblModalPrem.Size = New System.Drawing.Size(79, 13)
        Me.lblModalPrem.TabIndex = 1
        Me.lblModalPrem.Text = "Modal Premium"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 22)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(74, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Initial Premium"
        '
        'txtSettlementRate
        '
        Me.txtSettlementRate.Location = New System.Drawing.Point(338, 197)
        Me.txtSettlementRate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSettlementRate.Name = "txtSettlementRate"
        Me.txtSettlementRate.Size = New System.Drawing.Size(49, 20)
        Me.txtSettlementRate.TabIndex = 46
        '
        'lblSettlement
        '
        Me.lblSettlement.Location = New System.Drawing.Point(238, 192)
        Me.lblSettlement.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSettlement.Name = "lblSettlement"
        Me.lblSettlement.Size = New System.Drawing.Size(94, 32)
        Me.lblSettlement.TabIndex = 45
        Me.lblSettlement.Text = "Current Non-Gtd Settlement Rate"
        Me.lblSettlement.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ddlAssessment
        '
        Me.ddlAssessment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlAssessment.FormattingEnabled = True
        Me.ddlAssessment.Location = New System.Drawing.Point(345, 46)
        Me.ddlAssessment.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlAssessment.Name = "ddlAssessment"
        Me.ddlAssessment.Size = New System.Drawing.Size(133, 21)
        Me.ddlAssessment.TabIndex = 9
        '
        'txtRenewal
        '
        Me.txtRenewal.Location = New System.Drawing.Point(457, 158)
        Me.txtRenewal.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRenewal.Name = "txtRenewal"
        Me.txtRenewal.Size = New System.Drawing.Size(49, 20)
        Me.txtRenewal.TabIndex = 44
        '
        'lblPremium
        '
        Me.lblPremium.AutoSize = True
        Me.lblPremium.Location = New System.Drawing.Point(254, 52)
        Me.lblPremium.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPremium.Name = "lblPremium"
        Me.lblPremium.Size = New System.Drawing.Size(77, 13)
        Me.lblPremium.TabIndex = 8
        Me.lblPremium.Text = "Premium Mode"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(406, 161)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Renewal"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(338, 158)
        Me.txtRate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(49, 20)
        Me.txtRate.TabIndex = 42
        '
        'lblAccumulation
        '
        Me.lblAccumulation.Location = New System.Drawing.Point(238, 153)
        Me.lblAccumulation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblAccumulation.Name = "lblAccumulation"
        Me.lblAccumulation.Size = New System.Drawing.Size(94, 28)
        Me.lblAccumulation.TabIndex = 40
        Me.lblAccumulation.Text = "Dividend Accumulation Rate"
        Me.lblAccumulation.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(320, 123)
        Me.lblState.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(98, 13)
        Me.lblState.TabIndex = 39
        Me.lblState.Text = "State of Residence"
        '
        'ddlState
        '
        Me.ddlState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlState.FormattingEnabled = True
        Me.ddlState.Location = New System.Drawing.Point(427, 120)
        Me.ddlState.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlState.Name = "ddlState"
        Me.ddlState.Size = New System.Drawing.Size(49, 21)
        Me.ddlState.TabIndex = 37
        '
        'txtIssueDate
        '
        Me.txtIssueDate.Location = New System.Drawing.Point(73, 200)
        Me.txtIssueDate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIssueDate.Name = "txtIssueDate"
        Me.txtIssueDate.Size = New System.Drawing.Size(130, 20)
        Me.txtIssueDate.TabIndex = 36
        '
        'lblIssueDate
        '
        Me.lblIssueDate.AutoSize = True
        Me.lblIssueDate.Location = New System.Drawing.Point(14, 200)
        Me.lblIssueDate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblIssueDate.Name = "lblIssueDate"
        Me.lblIssueDate.Size = New System.Drawing.Size(58, 13)
        Me.lblIssueDate.TabIndex = 35
        Me.lblIssueDate.Text = "Issue Date"
        '
        'ddlDivOption
        '
        Me.ddlDivOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlDivOption.FormattingEnabled = True
        Me.ddlDivOption.Location = New System.Drawing.Point(73, 158)
        Me.ddlDivOption.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlDivOption.Name = "ddlDivOption"
        Me.ddlDivOption.Size = New System.Drawing.Size(130, 21)
        Me.ddlDivOption.TabIndex = 34
        '
        'lblDivOption
        '
        Me.lblDivOption.Location = New System.Drawing.Point(14, 158)
        Me.lblDivOption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDivOption.Name = "lblDivOption"
        Me.lblDivOption.Size = New System.Drawing.Size(56, 31)
        Me.lblDivOption.TabIndex = 33
        Me.lblDivOption.Text = "Dividend Option"
        '
        'ddlTobacco
        '
        Me.ddlTobacco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlTobacco.FormattingEnabled = True
        Me.ddlTobacco.Location = New System.Drawing.Point(73, 123)
        Me.ddlTobacco.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlTobacco.Name = "ddlTobacco"
        Me.ddlTobacco.Size = New System.Drawing.Size(130, 21)
        Me.ddlTobacco.TabIndex = 32
        '
        'lblTobacco
        '
        Me.lblTobacco.AutoSize = True
        Me.lblTobacco.Location = New System.Drawing.Point(14, 123)
        Me.lblTobacco.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTobacco.Name = "lblTobacco"
        Me.lblTobacco.Size = New System.Drawing.Size(50, 13)
        Me.lblTobacco.TabIndex = 31
        Me.lblTobacco.Text = "Tobacco"
        '
        'Menu
        '
        Me.Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlanMenu, Me.RiderMenu, Me.PreviewMenu, Me.PrintMenu, Me.UserInformationMenu, Me.HelpMenu})
        Me.Menu.Location = New System.Drawing.Point(0, 0)
        Me.Menu.Name = "Menu"
        Me.Menu.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.Menu.Size = New System.Drawing.Size(514, 24)
        Me.Menu.TabIndex = 29
        Me.Menu.Text = "MenuStrip1"
        '
        'PlanMenu
        '
        Me.PlanMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TraditionalWholeLifeToolStripMenuItem, Me.TermLifeToolStripMenuItem, Me.AnnuityToolStripMenuItem})
        Me.PlanMenu.Name = "PlanMenu"
        Me.PlanMenu.Size = New System.Drawing.Size(39, 20)
        Me.PlanMenu.Text = "&Plan"
        '
        'TraditionalWholeLifeToolStripMenuItem
        '
        Me.TraditionalWholeLifeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WholeLifeToolStripMenuItem, Me.PayLifeToolStripMenuItem, Me.LifePaidUpAt65ToolStripMenuItem, Me.FinalExpenseToolStripMenuItem, Me.GradedBenefitToolStripMenuItem, Me.SinglePremiumWholeLifeToolStripMenuItem})
        Me.TraditionalWholeLifeToolStripMenuItem.Name = "TraditionalWholeLifeToolStripMenuItem"
        Me.TraditionalWholeLifeToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.TraditionalWholeLifeToolStripMenuItem.Text = "Traditional Whole Life"
        '
        'WholeLifeToolStripMenuItem
        '
        Me.WholeLifeToolStripMenuItem.Name = "WholeLifeToolStripMenuItem"
        Me.WholeLifeToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.WholeLifeToolStripMenuItem.Tag = "1"
        Me.WholeLifeToolStripMenuItem.Text = "Whole Life"
        '
        'PayLifeToolStripMenuItem
        '
        Me.PayLifeToolStripMenuItem.Name = "PayLifeToolStripMenuItem"
        Me.PayLifeToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PayLifeToolStripMenuItem.Tag = "2"
        Me.PayLifeToolStripMenuItem.Text = "20 Pay Life"
        '
        'LifePaidUpAt65ToolStripMenuItem
        '
        Me.LifePaidUpAt65ToolStripMenuItem.Name = "LifePaidUpAt65ToolStripMenuItem"
        Me.LifePaidUpAt65ToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.LifePaidUpAt65ToolStripMenuItem.Tag = "3"
        Me.LifePaidUpAt65ToolStripMenuItem.Text = "Life Paid Up At 65"
        '
        'FinalExpenseToolStripMenuItem
        '
        Me.FinalExpenseToolStripMenuItem.Name = "FinalExpenseToolStripMenuItem"
        Me.FinalExpenseToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.FinalExpenseToolStripMenuItem.Tag = "4"
        Me.FinalExpenseToolStripMenuItem.Text = "Simplified Issue"
        '
        'GradedBenefitToolStripMenuItem
        '
        Me.GradedBenefitToolStripMenuItem.Name = "GradedBenefitToolStripMenuItem"
        Me.GradedBenefitToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.GradedBenefitToolStripMenuItem.Tag = "10"
        Me.GradedBenefitToolStripMenuItem.Text = "Graded Benefit"
        '
        'SinglePremiumWholeLifeToolStripMenuItem
        '
        Me.SinglePremiumWholeLifeToolStripMenuItem.Name = "SinglePremiumWholeLifeToolStripMenuItem"
        Me.SinglePremiumWholeLifeToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.SinglePremiumWholeLifeToolStripMenuItem.Tag = "14"
        Me.SinglePremiumWholeLifeToolStripMenuItem.Text = "Single Premium Whole Life"
        '
        'TermLifeToolStripMenuItem
        '
        Me.TermLifeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TermTo7010ToolStripMenuItem, Me.TermTo7015ToolStripMenuItem, Me.TermTo7020ToolStripMenuItem, Me.TermTo7030ToolStripMenuItem, Me.NewHorizonsTermTo651UnitToolStripMenuItem, Me.NewHorizonsTermTo652UnitsToolStripMenuItem, Me.NewHorizonsTermTo801UnitToolStripMenuItem, Me.NewHorizonsTermTo802UnitsToolStripMenuItem, Me.TermTo25ToolStripMenuItem3})
        Me.TermLifeToolStripMenuItem.Name = "TermLifeToolStripMenuItem"
        Me.TermLifeToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.TermLifeToolStripMenuItem.Text = "Term Life"
        '
        'TermTo7010ToolStripMenuItem
        '
        Me.TermTo7010ToolStripMenuItem.Name = "TermTo7010ToolStripMenuItem"
        Me.TermTo7010ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.TermTo7010ToolStripMenuItem.Tag = "5"
        Me.TermTo7010ToolStripMenuItem.Text = "Term to 70-10"
        '
        'TermTo7015ToolStripMenuItem
        '
        Me.TermTo7015ToolStripMenuItem.Name = "TermTo7015ToolStripMenuItem"
        Me.TermTo7015ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.TermTo7015ToolStripMenuItem.Tag = "6"
        Me.TermTo7015ToolStripMenuItem.Text = "Term to 70-15"
        '
        'TermTo7020ToolStripMenuItem
        '
        Me.TermTo7020ToolStripMenuItem.Name = "TermTo7020ToolStripMenuItem"
        Me.TermTo7020ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.TermTo7020ToolStripMenuItem.Tag = "7"
        Me.TermTo7020ToolStripMenuItem.Text = "Term to 70-20"
        '
        'TermTo7030ToolStripMenuItem
        '
        Me.TermTo7030ToolStripMenuItem.Enabled = False
        Me.TermTo7030ToolStripMenuItem.Name = "TermTo7030ToolStripMenuItem"
        Me.TermTo7030ToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.TermTo7030ToolStripMenuItem.Tag = "8"
        Me.TermTo7030ToolStripMenuItem.Text = "Term to 70-30"
        '
        'NewHorizonsTermTo651UnitToolStripMenuItem
        '
        Me.NewHorizonsTermTo651UnitToolStripMenuItem.Enabled = False
        Me.NewHorizonsTermTo651UnitToolStripMenuItem.Name = "NewHorizonsTermTo651UnitToolStripMenuItem"
        Me.NewHorizonsTermTo651UnitToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.NewHorizonsTermTo651UnitToolStripMenuItem.Tag = "9"
        Me.NewHorizonsTermTo651UnitToolStripMenuItem.Text = "New Horizons - Term to 65 - 1 Unit"
        Me.NewHorizonsTermTo651UnitToolStripMenuItem.Visible = False
        '
        'NewHorizonsTermTo652UnitsToolStripMenuItem
        '
        Me.NewHorizonsTermTo652UnitsToolStripMenuItem.Enabled = False
        Me.NewHorizonsTermTo652UnitsToolStripMenuItem.Name = "NewHorizonsTermTo652UnitsToolStripMenuItem"
        Me.NewHorizonsTermTo652UnitsToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.NewHorizonsTermTo652UnitsToolStripMenuItem.Tag = "9"
        Me.NewHorizonsTermTo652UnitsToolStripMenuItem.Text = "New Horizons - Term to 65 - 2 Units"
        Me.NewHorizonsTermTo652UnitsToolStripMenuItem.Visible = False
        '
        'NewHorizonsTermTo801UnitToolStripMenuItem
        '
        Me.NewHorizonsTermTo801UnitToolStripMenuItem.Enabled = False
        Me.NewHorizonsTermTo801UnitToolStripMenuItem.Name = "NewHorizonsTermTo801UnitToolStripMenuItem"
        Me.NewHorizonsTermTo801UnitToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.NewHorizonsTermTo801UnitToolStripMenuItem.Tag = "13"
        Me.NewHorizonsTermTo801UnitToolStripMenuItem.Text = "New Horizons - Term to 80 - 1 Unit"
        Me.NewHorizonsTermTo801UnitToolStripMenuItem.Visible = False
        '
        'NewHorizonsTermTo802UnitsToolStripMenuItem
        '
        Me.NewHorizonsTermTo802UnitsToolStripMenuItem.Enabled = False
        Me.NewHorizonsTermTo802UnitsToolStripMenuItem.Name = "NewHorizonsTermTo802UnitsToolStripMenuItem"
        Me.NewHorizonsTermTo802UnitsToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.NewHorizonsTermTo802UnitsToolStripMenuItem.Tag = "13"
        Me.NewHorizonsTermTo802UnitsToolStripMenuItem.Text = "New Horizons - Term to 80 - 2 Units"
        Me.NewHorizonsTermTo802UnitsToolStripMenuItem.Visible = False
        '
        'TermTo25ToolStripMenuItem3
        '
        Me.TermTo25ToolStripMenuItem3.Name = "TermTo25ToolStripMenuItem3"
        Me.TermTo25ToolStripMenuItem3.Size = New System.Drawing.Size(255, 22)
        Me.TermTo25ToolStripMenuItem3.Tag = "15"
        Me.TermTo25ToolStripMenuItem3.Text = "Term to 25"
        '
        'AnnuityToolStripMenuItem
        '
        Me.AnnuityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SinglePremiumDeferredAnnuityToolStripMenuItem, Me.FlexiblePremiumDeferredAnnuityToolStripMenuItem, Me.FlexiblePremiumDeferredAnnuity2ToolStripMenuItem, Me.FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem, Me.FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem})
        Me.AnnuityToolStripMenuItem.Name = "AnnuityToolStripMenuItem"
        Me.AnnuityToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.AnnuityToolStripMenuItem.Tag = "11"
        Me.AnnuityToolStripMenuItem.Text = "Annuity"
        '
        'SinglePremiumDeferredAnnuityToolStripMenuItem
        '
        Me.SinglePremiumDeferredAnnuityToolStripMenuItem.Enabled = False
        Me.SinglePremiumDeferredAnnuityToolStripMenuItem.Name = "SinglePremiumDeferredAnnuityToolStripMenuItem"
        Me.SinglePremiumDeferredAnnuityToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.SinglePremiumDeferredAnnuityToolStripMenuItem.Text = "Single Premium Deferred Annuity"
        Me.SinglePremiumDeferredAnnuityToolStripMenuItem.Visible = False
        '
        'FlexiblePremiumDeferredAnnuityToolStripMenuItem
        '
        Me.FlexiblePremiumDeferredAnnuityToolStripMenuItem.Name = "FlexiblePremiumDeferredAnnuityToolStripMenuItem"
        Me.FlexiblePremiumDeferredAnnuityToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.FlexiblePremiumDeferredAnnuityToolStripMenuItem.Tag = "12"
        Me.FlexiblePremiumDeferredAnnuityToolStripMenuItem.Text = "Flexible Premium Deferred Annuity"
        Me.FlexiblePremiumDeferredAnnuityToolStripMenuItem.Visible = False
        '
        'FlexiblePremiumDeferredAnnuity2ToolStripMenuItem
        '
        Me.FlexiblePremiumDeferredAnnuity2ToolStripMenuItem.Name = "FlexiblePremiumDeferredAnnuity2ToolStripMenuItem"
        Me.FlexiblePremiumDeferredAnnuity2ToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.FlexiblePremiumDeferredAnnuity2ToolStripMenuItem.Tag = "17"
        Me.FlexiblePremiumDeferredAnnuity2ToolStripMenuItem.Text = "Flexible Premium Deferred Annuity 2"
        Me.FlexiblePremiumDeferredAnnuity2ToolStripMenuItem.Visible = False
        '
        'FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem
        '
        Me.FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem.Name = "FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem"
        Me.FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem.Tag = "18"
        Me.FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem.Text = "FPDA - 1%"
        Me.FlexiblePremiumDeferredAnnuity_1PctToolStripMenuItem.Visible = False
        '
        'FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem
        '
        Me.FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem.Name = "FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem"
        Me.FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem.Tag = "19"
        Me.FlexiblePremiumDeferredAnnuity2_1PctToolStripMenuItem.Text = "FPDA - 2%"
        '
        'RiderMenu
        '
        Me.RiderMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ADBToolStripMenuItem, Me.WaiverOfPremiumToolStripMenuItem, Me.PayorOfBenefitToolStripMenuItem, Me.GIPOToolStripMenuItem, Me.TermTo25ToolStripMenuItem})
        Me.RiderMenu.Name = "RiderMenu"
        Me.RiderMenu.Size = New System.Drawing.Size(44, 20)
        Me.RiderMenu.Text = "&Rider"
        '
        'ADBToolStripMenuItem
        '
        Me.ADBToolStripMenuItem.Name = "ADBToolStripMenuItem"
        Me.ADBToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ADBToolStripMenuItem.Tag = "1"
        Me.ADBToolStripMenuItem.Text = "ADB"
        '
        'WaiverOfPremiumToolStripMenuItem
        '
        Me.WaiverOfPremiumToolStripMenuItem.Name = "WaiverOfPremiumToolStripMenuItem"
        Me.WaiverOfPremiumToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.WaiverOfPremiumToolStripMenuItem.Tag = "2"
        Me.WaiverOfPremiumToolStripMenuItem.Text = "Waiver of Premium"
        '
        'PayorOfBenefitToolStripMenuItem
        '
        Me.PayorOfBenefitToolStripMenuItem.Name = "PayorOfBenefitToolStripMenuItem"
        Me.PayorOfBenefitToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PayorOfBenefitToolStripMenuItem.Tag = "4"
        Me.PayorOfBenefitToolStripMenuItem.Text = "Payor of Benefit"
        '
        'GIPOToolStripMenuItem
        '
        Me.GIPOToolStripMenuItem.Name = "GIPOToolStripMenuItem"
        Me.GIPOToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.GIPOToolStripMenuItem.Tag = "3"
        Me.GIPOToolStripMenuItem.Text = "GIPO"
        '
        'TermTo25ToolStripMenuItem
        '
        Me.TermTo25ToolStripMenuItem.Name = "TermTo25ToolStripMenuItem"
        Me.TermTo25ToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.TermTo25ToolStripMenuItem.Tag = "5"
        Me.TermTo25ToolStripMenuItem.Text = "Term to 25"
        '
        'PreviewMenu
        '
        Me.PreviewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllPagesToolStripMenuItem, Me.PolicyIllustrationsToolStripMenuItem, Me.RiderIllistrationsToolStripMenuItem})
        Me.PreviewMenu.Enabled = False
        Me.PreviewMenu.Name = "PreviewMenu"
        Me.PreviewMenu.Size = New System.Drawing.Size(57, 20)
        Me.PreviewMenu.Text = "Pre&view"
        '
        'AllPagesToolStripMenuItem
        '
        Me.AllPagesToolStripMenuItem.Name = "AllPagesToolStripMenuItem"
        Me.AllPagesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AllPagesToolStripMenuItem.Text = "All Pages"
        '
        'PolicyIllustrationsToolStripMenuItem
        '
        Me.PolicyIllustrationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CoverPageToolStripMenuItem, Me.Page1ExplanationToolStripMenuItem, Me.Page2DefinitionsToolStripMenuItem, Me.Page3LifeRiderPremiumSummaryToolStripMenuItem, Me.Page4DividendsToolStripMenuItem, Me.Page5DetailTableToolStripMenuItem, Me.Page6SummaryTableToolStripMenuItem})
        Me.PolicyIllustrationsToolStripMenuItem.Name = "PolicyIllustrationsToolStripMenuItem"
        Me.PolicyIllustrationsToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.PolicyIllustrationsToolStripMenuItem.Text = "Policy Illustrations"
        '
        'CoverPageToolStripMenuItem
        '
        Me.CoverPageToolStripMenuItem.Name = "CoverPageToolStripMenuItem"
        Me.CoverPageToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.CoverPageToolStripMenuItem.Text = "Cover Page"
        '
        'Page1ExplanationToolStripMenuItem
        '
        Me.Page1ExplanationToolStripMenuItem.Name = "Page1ExplanationToolStripMenuItem"
        Me.Page1ExplanationToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.Page1ExplanationToolStripMenuItem.Text = "Page 1 (Explanation)"
        '
        'Page2DefinitionsToolStripMenuItem
        '
        Me.Page2DefinitionsToolStripMenuItem.Name = "Page2DefinitionsToolStripMenuItem"
        Me.Page2DefinitionsToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.Page2DefinitionsToolStripMenuItem.Text = "Page 2 (Definitions)"
        '
        'Page3LifeRiderPremiumSummaryToolStripMenuItem
        '
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem.Name = "Page3LifeRiderPremiumSummaryToolStripMenuItem"
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem.Text = "Page 3 (Life, Rider Premium Summary)"
        '
        'Page4DividendsToolStripMenuItem
        '
        Me.Page4DividendsToolStripMenuItem.Name = "Page4DividendsToolStripMenuItem"
        Me.Page4DividendsToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.Page4DividendsToolStripMenuItem.Text = "Page 4 (Dividends)"
        '
        'Page5DetailTableToolStripMenuItem
        '
        Me.Page5DetailTableToolStripMenuItem.Name = "Page5DetailTableToolStripMenuItem"
        Me.Page5DetailTableToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.Page5DetailTableToolStripMenuItem.Text = "Page 5 (Detail Table)"
        '
        'Page6SummaryTableToolStripMenuItem
        '
        Me.Page6SummaryTableToolStripMenuItem.Name = "Page6SummaryTableToolStripMenuItem"
        Me.Page6SummaryTableToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.Page6SummaryTableToolStripMenuItem.Text = "Page 6 (Summary Table)"
        '
        'RiderIllistrationsToolStripMenuItem
        '
        Me.RiderIllistrationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ADBToolStripMenuItem1, Me.WaiverOfPremiumToolStripMenuItem1, Me.PayorOfBenefitToolStripMenuItem1, Me.GIPOToolStripMenuItem1, Me.TermTo25ToolStripMenuItem1})
        Me.RiderIllistrationsToolStripMenuItem.Name = "RiderIllistrationsToolStripMenuItem"
        Me.RiderIllistrationsToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RiderIllistrationsToolStripMenuItem.Text = "Rider Illustrations"
        '
        'ADBToolStripMenuItem1
        '
        Me.ADBToolStripMenuItem1.Name = "ADBToolStripMenuItem1"
        Me.ADBToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.ADBToolStripMenuItem1.Text = "ADB"
        '
        'WaiverOfPremiumToolStripMenuItem1
        '
        Me.WaiverOfPremiumToolStripMenuItem1.Name = "WaiverOfPremiumToolStripMenuItem1"
        Me.WaiverOfPremiumToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.WaiverOfPremiumToolStripMenuItem1.Text = "Waiver of Premium"
        '
        'PayorOfBenefitToolStripMenuItem1
        '
        Me.PayorOfBenefitToolStripMenuItem1.Name = "PayorOfBenefitToolStripMenuItem1"
        Me.PayorOfBenefitToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.PayorOfBenefitToolStripMenuItem1.Text = "Payor of Benefit"
        '
        'GIPOToolStripMenuItem1
        '
        Me.GIPOToolStripMenuItem1.Name = "GIPOToolStripMenuItem1"
        Me.GIPOToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.GIPOToolStripMenuItem1.Text = "GIPO"
        '
        'TermTo25ToolStripMenuItem1
        '
        Me.TermTo25ToolStripMenuItem1.Name = "TermTo25ToolStripMenuItem1"
        Me.TermTo25ToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.TermTo25ToolStripMenuItem1.Text = "Term to 25"
        '
        'PrintMenu
        '
        Me.PrintMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllPagesToolStripMenuItem1, Me.PolicyIllustrationsToolStripMenuItem1, Me.RiderIllustrationsToolStripMenuItem})
        Me.PrintMenu.Enabled = False
        Me.PrintMenu.Name = "PrintMenu"
        Me.PrintMenu.Size = New System.Drawing.Size(41, 20)
        Me.PrintMenu.Text = "Prin&t"
        '
        'AllPagesToolStripMenuItem1
        '
        Me.AllPagesToolStripMenuItem1.Name = "AllPagesToolStripMenuItem1"
        Me.AllPagesToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.AllPagesToolStripMenuItem1.Text = "All Pages"
        '
        'PolicyIllustrationsToolStripMenuItem1
        '
        Me.PolicyIllustrationsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CoverPageToolStripMenuItem1, Me.Page1ExplanationToolStripMenuItem1, Me.Page2DefinitionsToolStripMenuItem1, Me.Page3LifeRiderPremiumSummaryToolStripMenuItem1, Me.Page4DividendsToolStripMenuItem1, Me.Page5DetailTableToolStripMenuItem1, Me.Page6SummaryTableToolStripMenuItem1})
        Me.PolicyIllustrationsToolStripMenuItem1.Name = "PolicyIllustrationsToolStripMenuItem1"
        Me.PolicyIllustrationsToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.PolicyIllustrationsToolStripMenuItem1.Text = "Policy Illustrations"
        '
        'CoverPageToolStripMenuItem1
        '
        Me.CoverPageToolStripMenuItem1.Name = "CoverPageToolStripMenuItem1"
        Me.CoverPageToolStripMenuItem1.Size = New System.Drawing.Size(268, 22)
        Me.CoverPageToolStripMenuItem1.Text = "Cover Page"
        '
        'Page1ExplanationToolStripMenuItem1
        '
        Me.Page1ExplanationToolStripMenuItem1.Name = "Page1ExplanationToolStripMenuItem1"
        Me.Page1ExplanationToolStripMenuItem1.Size = New System.Drawing.Size(268, 22)
        Me.Page1ExplanationToolStripMenuItem1.Text = "Page 1 (Explanation)"
        '
        'Page2DefinitionsToolStripMenuItem1
        '
        Me.Page2DefinitionsToolStripMenuItem1.Name = "Page2DefinitionsToolStripMenuItem1"
        Me.Page2DefinitionsToolStripMenuItem1.Size = New System.Drawing.Size(268, 22)
        Me.Page2DefinitionsToolStripMenuItem1.Text = "Page 2 (Definitions)"
        '
        'Page3LifeRiderPremiumSummaryToolStripMenuItem1
        '
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem1.Name = "Page3LifeRiderPremiumSummaryToolStripMenuItem1"
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem1.Size = New System.Drawing.Size(268, 22)
        Me.Page3LifeRiderPremiumSummaryToolStripMenuItem1.Text = "Page 3 (Life, Rider Premium Summary)"
        '
        'Page4DividendsToolStripMenuItem1
        '
        Me.Page4DividendsToolStripMenuItem1.Name = "Page4DividendsToolStripMenuItem1"
        Me.Page4DividendsToolStripMenuItem1.Size = New System.Drawing.Size(268, 22)
        Me.Page4DividendsToolStripMenuItem1.Text = "Page 4 (Dividends)"
        '
        'Page5DetailTableToolStripMenuItem1
        '
        Me.Page5DetailTableToolStripMenuItem1.Name = "Page5DetailTableToolStripMenuItem1"
        Me.Page5DetailTableToolStripMenuItem1.Size = New System.Drawing.Size(268, 22)
        Me.Page5DetailTableToolStripMenuItem1.Text = "Page 5 (Detail Table)"
        '
        'Page6SummaryTableToolStripMenuItem1
        '
        Me.Page6SummaryTableToolStripMenuItem1.Name = "Page6SummaryTableToolStripMenuItem1"
        Me.Page6SummaryTableToolStripMenuItem1.Size = New System.Drawing.Size(268, 22)
        Me.Page6SummaryTableToolStripMenuItem1.Text = "Page 6 (Summary Table)"
        '
        'RiderIllustrationsToolStripMenuItem
        '
        Me.RiderIllustrationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ADBToolStripMenuItem2, Me.WaiverOfPremiumToolStripMenuItem2, Me.PayorOfBenefitToolStripMenuItem2, Me.GIPOToolStripMenuItem2, Me.TermTo25ToolStripMenuItem2})
        Me.RiderIllustrationsToolStripMenuItem.Name = "RiderIllustrationsToolStripMenuItem"
        Me.RiderIllustrationsToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RiderIllustrationsToolStripMenuItem.Text = "Rider Illustrations"
        '
        'ADBToolStripMenuItem2
        '
        Me.ADBToolStripMenuItem2.Name = "ADBToolStripMenuItem2"
        Me.ADBToolStripMenuItem2.Size = New System.Drawing.Size(175, 22)
        Me.ADBToolStripMenuItem2.Text = "ADB"
        '
        'WaiverOfPremiumToolStripMenuItem2
        '
        Me.WaiverOfPremiumToolStripMenuItem2.Name = "WaiverOfPremiumToolStripMenuItem2"
        Me.WaiverOfPremiumToolStripMenuItem2.Size = New System.Drawing.Size(175, 22)
        Me.WaiverOfPremiumToolStripMenuItem2.Text = "Waiver of Premium"
        '
        'PayorOfBenefitToolStripMenuItem2
        '
        Me.PayorOfBenefitToolStripMenuItem2.Name = "PayorOfBenefitToolStripMenuItem2"
        Me.PayorOfBenefitToolStripMenuItem2.Size = New System.Drawing.Size(175, 22)
        Me.PayorOfBenefitToolStripMenuItem2.Text = "Payor of Benefit"
        '
        'GIPOToolStripMenuItem2
        '
        Me.GIPOToolStripMenuItem2.Name = "GIPOToolStripMenuItem2"
        Me.GIPOToolStripMenuItem2.Size = New System.Drawing.Size(175, 22)
        Me.GIPOToolStripMenuItem2.Text = "GIPO"
        '
        'TermTo25ToolStripMenuItem2
        '
        Me.TermTo25ToolStripMenuItem2.Name = "TermTo25ToolStripMenuItem2"
        Me.TermTo25ToolStripMenuItem2.Size = New System.Drawing.Size(175, 22)
        Me.TermTo25ToolStripMenuItem2.Text = "Term to 25"
        '
        'UserInformationMenu
        '
        Me.UserInformationMenu.Name = "UserInformationMenu"
        Me.UserInformationMenu.Size = New System.Drawing.Size(100, 20)
        Me.UserInformationMenu.Text = "&User Information"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripMenuItem1, Me.CheckForUpdatesToolStripMenuItem, Me.ToolStripMenuItem2, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(40, 20)
        Me.HelpMenu.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ContentsToolStripMenuItem.Text = "Contents ..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(171, 6)
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for Updates"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(171, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AboutToolStripMenuItem.Text = "About ..."
        '
        'gbNavigation
        '
        Me.gbNavigation.Controls.Add(Me.btnLast)
        Me.gbNavigation.Controls.Add(Me.btnNext)
        Me.gbNavigation.Controls.Add(Me.btnPrevious)
        Me.gbNavigation.Controls.Add(Me.btnFirst)
        Me.gbNavigation.Location = New System.Drawing.Point(292, 364)
        Me.gbNavigation.Margin = New System.Windows.Forms.Padding(2)
        Me.gbNavigation.Name = "gbNavigation"
        Me.gbNavigation.Padding = New System.Windows.Forms.Padding(2)
        Me.gbNavigation.Size = New System.Drawing.Size(215, 65)
        Me.gbNavigation.TabIndex = 58
        Me.gbNavigation.TabStop = False
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(115, 17)
        Me.btnLast.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(56, 23)
        Me.btnLast.TabIndex = 3
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(115, 41)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(56, 23)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(26, 41)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(56, 23)
        Me.btnPrevious.TabIndex = 1
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(26, 17)
        Me.btnFirst.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(56, 23)
        Me.btnFirst.TabIndex = 0
        Me.btnFirst.Text = "First"
        Me.btnFirst.UseVisualStyleBackColor = True
        '
        'txtCouncil
        '
        Me.txtCouncil.Location = New System.Drawing.Point(120, 379)
        Me.txtCouncil.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCouncil.Name = "txtCouncil"
        Me.txtCouncil.Size = New System.Drawing.Size(130, 20)
        Me.txtCouncil.TabIndex = 56
        '
        'txtDues
        '
        Me.txtDues.Location = New System.Drawing.Point(120, 342)
        Me.txtDues.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDues.Name = "txtDues"
        Me.txtDues.Size = New System.Drawing.Size(62, 20)
        Me.txtDues.TabIndex = 38
        '
        'ddlPreparedBy
        '
        Me.ddlPreparedBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlPreparedBy.FormattingEnabled = True
        Me.ddlPreparedBy.Location = New System.Drawing.Point(315, 340)
        Me.ddlPreparedBy.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlPreparedBy.Name = "ddlPreparedBy"
        Me.ddlPreparedBy.Size = New System.Drawing.Size(172, 21)
        Me.ddlPreparedBy.TabIndex = 55
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(245, 342)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 13)
        Me.Label22.TabIndex = 54
        Me.Label22.Text = "Prepared By"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 412)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(86, 13)
        Me.Label21.TabIndex = 53
        Me.Label21.Text = "Council Location"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 381)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(42, 13)
        Me.Label20.TabIndex = 52
        Me.Label20.Text = "Council"
        '
        'lblDues
        '
        Me.lblDues.Location = New System.Drawing.Point(14, 340)
        Me.lblDues.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDues.Name = "lblDues"
        Me.lblDues.Size = New System.Drawing.Size(106, 32)
        Me.lblDues.TabIndex = 51
        Me.lblDues.Text = "Annual Membership Dues"
        Me.lblDues.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(308, 13)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(400, 13)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(56, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'gbProcess
        '
        Me.gbProcess.Controls.Add(Me.btnExit)
        Me.gbProcess.Controls.Add(Me.btnCancel)
        Me.gbProcess.Controls.Add(Me.btnDelete)
        Me.gbProcess.Controls.Add(Me.btnAdd)
        Me.gbProcess.Controls.Add(Me.btnProcess)
        Me.gbProcess.Location = New System.Drawing.Point(9, 434)
        Me.gbProcess.Margin = New System.Windows.Forms.Padding(2)
        Me.gbProcess.Name = "gbProcess"
        Me.gbProcess.Padding = New System.Windows.Forms.Padding(2)
        Me.gbProcess.Size = New System.Drawing.Size(499, 37)
        Me.gbProcess.TabIndex = 41
        Me.gbProcess.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(217, 13)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(56, 23)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(125, 13)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(56, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(34, 13)
        Me.btnProcess.Margin = New System.Windows.Forms.Padding(2)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(56, 23)
        Me.btnProcess.TabIndex = 1
        Me.btnProcess.Text = "Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(120, 410)
        Me.txtLocation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(130, 20)
        Me.txtLocation.TabIndex = 57
        '
        'gbPerson
        '
        Me.gbPerson.Controls.Add(Me.ddlAssessment)
        Me.gbPerson.Controls.Add(Me.lblPremium)
        Me.gbPerson.Controls.Add(Me.Label3)
        Me.gbPerson.Controls.Add(Me.txtIssueAge)
        Me.gbPerson.Controls.Add(Me.Label2)
        Me.gbPerson.Controls.Add(Me.Label1)
        Me.gbPerson.Controls.Add(Me.ddlGender)
        Me.gbPerson.Controls.Add(Me.txtName)
        Me.gbPerson.Location = New System.Drawing.Point(9, 32)
        Me.gbPerson.Margin = New System.Windows.Forms.Padding(2)
        Me.gbPerson.Name = "gbPerson"
        Me.gbPerson.Padding = New System.Windows.Forms.Padding(2)
        Me.gbPerson.Size = New System.Drawing.Size(499, 81)
        Me.gbPerson.TabIndex = 30
        Me.gbPerson.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(278, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Issue Age"
        '
        'txtIssueAge
        '
        Me.txtIssueAge.Location = New System.Drawing.Point(345, 17)
        Me.txtIssueAge.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIssueAge.Name = "txtIssueAge"
        Me.txtIssueAge.Size = New System.Drawing.Size(63, 20)
        Me.txtIssueAge.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 52)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Sex"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Name"
        '
        'ddlGender
        '
        Me.ddlGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlGender.FormattingEnabled = True
        Me.ddlGender.Location = New System.Drawing.Point(64, 47)
        Me.ddlGender.Margin = New System.Windows.Forms.Padding(2)
        Me.ddlGender.Name = "ddlGender"
        Me.ddlGender.Size = New System.Drawing.Size(130, 21)
        Me.ddlGender.TabIndex = 3
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(64, 17)
        Me.txtName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(158, 20)
        Me.txtName.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(0, 473)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(514, 24)
        Me.Label23.TabIndex = 59
        Me.Label23.Text = "Developed by Northwind Software and Contoso Consulting"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbAmount
        '
        Me.gbAmount.Controls.Add(Me.rbGrossPrem)
        Me.gbAmount.Controls.Add(Me.txtAmount)
        Me.gbAmount.Controls.Add(Me.rbFaceAmount)
        Me.gbAmount.Location = New System.Drawing.Point(246, 233)
        Me.gbAmount.Margin = New System.Windows.Forms.Padding(2)
        Me.gbAmount.Name = "gbAmount"
        Me.gbAmount.Padding = New System.Windows.Forms.Padding(2)
        Me.gbAmount.Size = New System.Drawing.Size(259, 81)
        Me.gbAmount.TabIndex = 22
        Me.gbAmount.TabStop = False
        Me.gbAmount.Text = "Amount"
        '
        'rbGrossPrem
        '
        Me.rbGrossPrem.AutoSize = True
        Me.rbGrossPrem.Location = New System.Drawing.Point(139, 23)
        Me.rbGrossPrem.Margin = New System.Windows.Forms.Padding(2)
        Me.rbGrossPrem.Name = "rbGrossPrem"
        Me.rbGrossPrem.Size = New System.Drawing.Size(95, 17)
        Me.rbGrossPrem.TabIndex = 10
        Me.rbGrossPrem.TabStop = True
        Me.rbGrossPrem.Text = "Gross Premium"
        Me.rbGrossPrem.UseVisualStyleBackColor = True
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(72, 51)
        Me.txtAmount.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtAmount.TabIndex = 8
        '
        'rbFaceAmount
        '
        Me.rbFaceAmount.AutoSize = True
        Me.rbFaceAmount.Location = New System.Drawing.Point(12, 23)
        Me.rbFaceAmount.Margin = New System.Windows.Forms.Padding(2)
        Me.rbFaceAmount.Name = "rbFaceAmount"
        Me.rbFaceAmount.Size = New System.Drawing.Size(88, 17)
        Me.rbFaceAmount.TabIndex = 9
        Me.rbFaceAmount.TabStop = True
        Me.rbFaceAmount.Text = "Face Amount"
        Me.rbFaceAmount.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(3, 479)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 60
        '
        'txtMaturityAge
        '
        Me.txtMaturityAge.Location = New System.Drawing.Point(458, 192)
        Me.txtMaturityAge.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMaturityAge.Name = "txtMaturityAge"
        Me.txtMaturityAge.Size = New System.Drawing.Size(49, 20)
        Me.txtMaturityAge.TabIndex = 61
        '
        'UI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 497)
        Me.Controls.Add(Me.txtMaturityAge)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.gbRider)
        Me.Controls.Add(Me.lblMaturityAge)
        Me.Controls.Add(Me.txtSettlementRate)
        Me.Controls.Add(Me.lblSettlement)
        Me.Controls.Add(Me.txtRenewal)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblAccumulation)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.ddlState)
        Me.Controls.Add(Me.txtIssueDate)
        Me.Controls.Add(Me.lblIssueDate)
        Me.Controls.Add(Me.ddlDivOption)
        Me.Controls.Add(Me.lblDivOption)
        Me.Controls.Add(Me.ddlTobacco)
        Me.Controls.Add(Me.lblTobacco)
        Me.Controls.Add(Me.Menu)
        Me.Controls.Add(Me.gbNavigation)
        Me.Controls.Add(Me.txtCouncil)
        Me.Controls.Add(Me.txtDues)
        Me.Controls.Add(Me.ddlPreparedBy)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.lblDues)
        Me.Controls.Add(Me.gbProcess)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.gbPerson)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.gbFaceAmount)
        Me.Controls.Add(Me.gbAmount)
        Me.Controls.Add(Me.gbPremium)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        MyBase.Name = "UI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Annuity"
        Me.gbFaceAmount.ResumeLayout(False)
        Me.gbFaceAmount.PerformLayout()
        Me.gbRider.ResumeLayout(False)
        Me.gbRider.PerformLayout()
        Me.gbPremium.ResumeLayout(False)
        Me.gbPremium.PerformLayout()
        Me.Menu.ResumeLayout(False)
        Me.Menu.PerformLayout()
        Me.gbNavigation.ResumeLayout(False)
        Me.gbProcess.ResumeLayout(False)
        Me.gbPerson.ResumeLayout(False)
        Me.gbPerson.PerformLayout()
        Me.gbAmount.ResumeLayout(False)
        Me.gbAmount.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FinalExpenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GradedBenefitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LifePaidUpAt65ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu As System.Windows.Forms.MenuStrip
    Friend WithEvents NewHorizonsTermTo651UnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewHorizonsTermTo652UnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewHorizonsTermTo801UnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayLifeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SinglePremiumWholeLifeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermLifeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermTo7015ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermTo7010ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermTo7020ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermTo7030ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TraditionalWholeLifeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WholeLifeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ddlAssessment As System.Windows.Forms.ComboBox
    Friend WithEvents ddlDivOption As System.Windows.Forms.ComboBox
    Friend WithEvents ddlState As System.Windows.Forms.ComboBox
    Friend WithEvents ddlTobacco As System.Windows.Forms.ComboBox
    Friend WithEvents ddlUnits As System.Windows.Forms.ComboBox
    Friend WithEvents gbFaceAmount As System.Windows.Forms.GroupBox
    Friend WithEvents gbPremium As System.Windows.Forms.GroupBox
    Friend WithEvents gbRider As System.Windows.Forms.GroupBox
    Friend WithEvents lblADB As System.Windows.Forms.Label
    Friend WithEvents lblAccumulation As System.Windows.Forms.Label
    Friend WithEvents lblDivOption As System.Windows.Forms.Label
    Friend WithEvents lblIssueDate As System.Windows.Forms.Label
    Friend WithEvents lblMaturityAge As System.Windows.Forms.Label
    Friend WithEvents lblModalPrem As System.Windows.Forms.Label
    Friend WithEvents lblNumChildren As System.Windows.Forms.Label
    Friend WithEvents lblPayorAge As System.Windows.Forms.Label
    Friend WithEvents lblPremium As System.Windows.Forms.Label
    Friend WithEvents lblSettlement As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblTobacco As System.Windows.Forms.Label
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents txtADB As System.Windows.Forms.TextBox
    Friend WithEvents txtInitPrem As System.Windows.Forms.TextBox
    Friend WithEvents txtIssueDate As System.Windows.Forms.TextBox
    Friend WithEvents txtModalPrem As System.Windows.Forms.TextBox
    Friend WithEvents txtNumChildren As System.Windows.Forms.TextBox
    Friend WithEvents txtPayorAge As System.Windows.Forms.TextBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents txtRenewal As System.Windows.Forms.TextBox
    Friend WithEvents txtSettlementRate As System.Windows.Forms.TextBox
    Friend WithEvents txtUnits As System.Windows.Forms.TextBox
End Class
