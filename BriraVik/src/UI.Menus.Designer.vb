Partial Class UI
    Inherits System.Windows.Forms.Form

    Friend WithEvents NewHorizonsTermTo802UnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnnuityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiderMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ADBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WaiverOfPremiumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayorOfBenefitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GIPOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermTo25ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllPagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PolicyIllustrationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoverPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page1ExplanationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page2DefinitionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page3LifeRiderPremiumSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page4DividendsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page5DetailTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page6SummaryTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiderIllistrationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ADBToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WaiverOfPremiumToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayorOfBenefitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GIPOToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermTo25ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllPagesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PolicyIllustrationsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoverPageToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page1ExplanationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page2DefinitionsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page3LifeRiderPremiumSummaryToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page4DividendsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page5DetailTableToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Page6SummaryTableToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiderIllustrationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ADBToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WaiverOfPremiumToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayorOfBenefitToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
End Class
