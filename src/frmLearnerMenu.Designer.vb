<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLearnerMenu
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdEnrolment = New System.Windows.Forms.Button
        Me.cmdRace = New System.Windows.Forms.Button
        Me.cmdAge = New System.Windows.Forms.Button
        Me.cmdAge2 = New System.Windows.Forms.Button
        Me.cmdPromotion = New System.Windows.Forms.Button
        Me.cmdPromotion2 = New System.Windows.Forms.Button
        Me.cmdLanguage = New System.Windows.Forms.Button
        Me.cmdFirstTime = New System.Windows.Forms.Button
        Me.cmdSNE = New System.Windows.Forms.Button
        Me.cmdSNE2 = New System.Windows.Forms.Button
        Me.cmdProgrammes = New System.Windows.Forms.Button
        Me.cmdFET = New System.Windows.Forms.Button
        Me.cmdPlacement = New System.Windows.Forms.Button
        Me.cmdRepeating = New System.Windows.Forms.Button
        Me.cmdMenu = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdEnrolment
        '
        Me.cmdEnrolment.Location = New System.Drawing.Point(12, 12)
        Me.cmdEnrolment.Name = "cmdEnrolment"
        Me.cmdEnrolment.Size = New System.Drawing.Size(300, 26)
        Me.cmdEnrolment.TabIndex = 0
        Me.cmdEnrolment.Text = "2.3 Enrolment by level and gender"
        '
        'cmdRace
        '
        Me.cmdRace.Location = New System.Drawing.Point(12, 44)
        Me.cmdRace.Name = "cmdRace"
        Me.cmdRace.Size = New System.Drawing.Size(300, 26)
        Me.cmdRace.TabIndex = 1
        Me.cmdRace.Text = "Enrolment by race"
        '
        'cmdAge
        '
        Me.cmdAge.Location = New System.Drawing.Point(12, 76)
        Me.cmdAge.Name = "cmdAge"
        Me.cmdAge.Size = New System.Drawing.Size(300, 26)
        Me.cmdAge.TabIndex = 2
        Me.cmdAge.Text = "Age (learners)"
        '
        'cmdAge2
        '
        Me.cmdAge2.Location = New System.Drawing.Point(12, 108)
        Me.cmdAge2.Name = "cmdAge2"
        Me.cmdAge2.Size = New System.Drawing.Size(300, 26)
        Me.cmdAge2.TabIndex = 3
        Me.cmdAge2.Text = "Age (continued)"
        '
        'cmdPromotion
        '
        Me.cmdPromotion.Location = New System.Drawing.Point(12, 140)
        Me.cmdPromotion.Name = "cmdPromotion"
        Me.cmdPromotion.Size = New System.Drawing.Size(300, 26)
        Me.cmdPromotion.TabIndex = 4
        Me.cmdPromotion.Text = "Promotion"
        '
        'cmdPromotion2
        '
        Me.cmdPromotion2.Location = New System.Drawing.Point(12, 172)
        Me.cmdPromotion2.Name = "cmdPromotion2"
        Me.cmdPromotion2.Size = New System.Drawing.Size(300, 26)
        Me.cmdPromotion2.TabIndex = 5
        Me.cmdPromotion2.Text = "Promotion (continued)"
        '
        'cmdLanguage
        '
        Me.cmdLanguage.Location = New System.Drawing.Point(12, 204)
        Me.cmdLanguage.Name = "cmdLanguage"
        Me.cmdLanguage.Size = New System.Drawing.Size(300, 26)
        Me.cmdLanguage.TabIndex = 6
        Me.cmdLanguage.Text = "Home language and language of learning"
        '
        'cmdFirstTime
        '
        Me.cmdFirstTime.Location = New System.Drawing.Point(12, 236)
        Me.cmdFirstTime.Name = "cmdFirstTime"
        Me.cmdFirstTime.Size = New System.Drawing.Size(300, 26)
        Me.cmdFirstTime.TabIndex = 7
        Me.cmdFirstTime.Text = "First-time enrolment and employment status"
        '
        'cmdSNE
        '
        Me.cmdSNE.Location = New System.Drawing.Point(12, 268)
        Me.cmdSNE.Name = "cmdSNE"
        Me.cmdSNE.Size = New System.Drawing.Size(300, 26)
        Me.cmdSNE.TabIndex = 8
        Me.cmdSNE.Text = "Learners with special needs"
        '
        'cmdSNE2
        '
        Me.cmdSNE2.Location = New System.Drawing.Point(12, 300)
        Me.cmdSNE2.Name = "cmdSNE2"
        Me.cmdSNE2.Size = New System.Drawing.Size(300, 26)
        Me.cmdSNE2.TabIndex = 9
        Me.cmdSNE2.Text = "Learners with special needs (continued)"
        '
        'cmdProgrammes
        '
        Me.cmdProgrammes.Location = New System.Drawing.Point(12, 332)
        Me.cmdProgrammes.Name = "cmdProgrammes"
        Me.cmdProgrammes.Size = New System.Drawing.Size(300, 26)
        Me.cmdProgrammes.TabIndex = 10
        Me.cmdProgrammes.Text = "Learning programmes"
        '
        'cmdFET
        '
        Me.cmdFET.Location = New System.Drawing.Point(12, 364)
        Me.cmdFET.Name = "cmdFET"
        Me.cmdFET.Size = New System.Drawing.Size(300, 26)
        Me.cmdFET.TabIndex = 11
        Me.cmdFET.Text = "FET programmes"
        '
        'cmdPlacement
        '
        Me.cmdPlacement.Location = New System.Drawing.Point(12, 396)
        Me.cmdPlacement.Name = "cmdPlacement"
        Me.cmdPlacement.Size = New System.Drawing.Size(300, 26)
        Me.cmdPlacement.TabIndex = 12
        Me.cmdPlacement.Text = "Placement and mainstream"
        '
        'cmdRepeating
        '
        Me.cmdRepeating.Location = New System.Drawing.Point(12, 428)
        Me.cmdRepeating.Name = "cmdRepeating"
        Me.cmdRepeating.Size = New System.Drawing.Size(300, 26)
        Me.cmdRepeating.TabIndex = 13
        Me.cmdRepeating.Text = "Repeating learners"
        '
        'cmdMenu
        '
        Me.cmdMenu.Location = New System.Drawing.Point(12, 472)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.Size = New System.Drawing.Size(300, 26)
        Me.cmdMenu.TabIndex = 14
        Me.cmdMenu.Text = "Main Menu"
        '
        'frmLearnerMenu
        '
        Me.ClientSize = New System.Drawing.Size(324, 516)
        Me.Controls.Add(Me.cmdEnrolment)
        Me.Controls.Add(Me.cmdRace)
        Me.Controls.Add(Me.cmdAge)
        Me.Controls.Add(Me.cmdAge2)
        Me.Controls.Add(Me.cmdPromotion)
        Me.Controls.Add(Me.cmdPromotion2)
        Me.Controls.Add(Me.cmdLanguage)
        Me.Controls.Add(Me.cmdFirstTime)
        Me.Controls.Add(Me.cmdSNE)
        Me.Controls.Add(Me.cmdSNE2)
        Me.Controls.Add(Me.cmdProgrammes)
        Me.Controls.Add(Me.cmdFET)
        Me.Controls.Add(Me.cmdPlacement)
        Me.Controls.Add(Me.cmdRepeating)
        Me.Controls.Add(Me.cmdMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmLearnerMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Learner Information"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents cmdEnrolment As System.Windows.Forms.Button
    Friend WithEvents cmdRace As System.Windows.Forms.Button
    Friend WithEvents cmdAge As System.Windows.Forms.Button
    Friend WithEvents cmdAge2 As System.Windows.Forms.Button
    Friend WithEvents cmdPromotion As System.Windows.Forms.Button
    Friend WithEvents cmdPromotion2 As System.Windows.Forms.Button
    Friend WithEvents cmdLanguage As System.Windows.Forms.Button
    Friend WithEvents cmdFirstTime As System.Windows.Forms.Button
    Friend WithEvents cmdSNE As System.Windows.Forms.Button
    Friend WithEvents cmdSNE2 As System.Windows.Forms.Button
    Friend WithEvents cmdProgrammes As System.Windows.Forms.Button
    Friend WithEvents cmdFET As System.Windows.Forms.Button
    Friend WithEvents cmdPlacement As System.Windows.Forms.Button
    Friend WithEvents cmdRepeating As System.Windows.Forms.Button
    Friend WithEvents cmdMenu As System.Windows.Forms.Button
End Class
