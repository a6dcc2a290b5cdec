''' <summary>
''' The learner menu that the main menu's Learners button opens: one button for each learner
''' screen, in the order of their Next chain, and one back to the main menu.
''' </summary>
Public Class frmLearnerMenu

    ''' <summary>
    ''' Show runs before Dispose, so the chosen screen is already open when this menu is released.
    ''' The menu is disposed, not hidden, and does not wait for the screen it opened to close.
    ''' </summary>
    Private Sub OpenScreen(ByVal screen As Form)
        screen.Show()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The handlers below differ only in the form they hand to OpenScreen, so this menu goes away
    ''' whichever screen is picked. A new screen needs only another button and a handler of this
    ''' shape.
    ''' </summary>
    Private Sub cmdEnrolment_Click(sender As Object, e As EventArgs) Handles cmdEnrolment.Click
        OpenScreen(frmLearnerInfo2)
    End Sub

    Private Sub cmdRace_Click(sender As Object, e As EventArgs) Handles cmdRace.Click
        OpenScreen(frmLearnerInfo2_1)
    End Sub

    Private Sub cmdAge_Click(sender As Object, e As EventArgs) Handles cmdAge.Click
        OpenScreen(frmLearnerInfo3)
    End Sub

    Private Sub cmdAge2_Click(sender As Object, e As EventArgs) Handles cmdAge2.Click
        OpenScreen(frmLearnerInfo4)
    End Sub

    Private Sub cmdPromotion_Click(sender As Object, e As EventArgs) Handles cmdPromotion.Click
        OpenScreen(frmLearnerInfo5)
    End Sub

    Private Sub cmdPromotion2_Click(sender As Object, e As EventArgs) Handles cmdPromotion2.Click
        OpenScreen(frmLearnerInfo5_2)
    End Sub

    Private Sub cmdLanguage_Click(sender As Object, e As EventArgs) Handles cmdLanguage.Click
        OpenScreen(frmLearnerInfo6)
    End Sub

    Private Sub cmdFirstTime_Click(sender As Object, e As EventArgs) Handles cmdFirstTime.Click
        OpenScreen(frmLearnerInfo7)
    End Sub

    Private Sub cmdSNE_Click(sender As Object, e As EventArgs) Handles cmdSNE.Click
        OpenScreen(frmSNELearners)
    End Sub

    Private Sub cmdSNE2_Click(sender As Object, e As EventArgs) Handles cmdSNE2.Click
        OpenScreen(frmSNELearners2)
    End Sub

    Private Sub cmdProgrammes_Click(sender As Object, e As EventArgs) Handles cmdProgrammes.Click
        OpenScreen(frmLearnerInfo9)
    End Sub

    Private Sub cmdFET_Click(sender As Object, e As EventArgs) Handles cmdFET.Click
        OpenScreen(frmLearner9_1)
    End Sub

    Private Sub cmdPlacement_Click(sender As Object, e As EventArgs) Handles cmdPlacement.Click
        OpenScreen(frmLearnerInfo10)
    End Sub

    Private Sub cmdRepeating_Click(sender As Object, e As EventArgs) Handles cmdRepeating.Click
        OpenScreen(frmLearnerInfo11_2)
    End Sub

    Private Sub cmdMenu_Click(sender As Object, e As EventArgs) Handles cmdMenu.Click
        ' Unlike the other buttons, this shows no form of its own and only disposes the menu, in
        ' the same way OpenScreen does after showing a screen.
        Me.Dispose()
    End Sub
End Class
