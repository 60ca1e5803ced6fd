''' <summary>
''' Each link's click handler applies one language to the installer and then hands control to Form1.
''' Form1 and Finished are used through their shared default instances, so the values set here are
''' still in place when those windows are shown later.
''' </summary>
Public Class SetLanguage
    Private Sub SpanishLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SpanishLink.LinkClicked
        ' Only Language and RestartMsg are assigned in this handler before Form1 is opened.
        Form1.Language = CallerIntegrityGuard.bd(1990102987)
        Finished.RestartMsg = CallerIntegrityGuard.bd(1990102997)
        ' Form1 is shown after its texts are set, so its first paint already uses the chosen
        ' language.
        Form1.Show()
        ' Closing the picker after showing Form1 means each run applies just one language choice,
        ' and the links cannot be clicked again to overwrite the texts.
        Me.Close()
    End Sub
    Private Sub EnglishLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EnglishLink.LinkClicked
        ' The argument here is the same one the designer uses for EnglishLink.Text, so the
        ' Language value and the link caption come from one call.
        Form1.Language = CallerIntegrityGuard.bd(1990102339)
        Form1.IBut.Text = CallerIntegrityGuard.bd(1990102959)
        Form1.INLabel.Text = CallerIntegrityGuard.bd(1990102969)
        Form1.Text = CallerIntegrityGuard.bd(1990102870)
        ' Form1 and Finished get their window titles from one argument, so both windows always
        ' carry the same caption for a given language.
        Finished.Text = CallerIntegrityGuard.bd(1990102870)
        Form1.WaitAWhile.Text = CallerIntegrityGuard.bd(1990102903)
        Finished.TitleLabel.Text = CallerIntegrityGuard.bd(1990102823)
        Finished.BodyLabel.Text = CallerIntegrityGuard.bd(1990102722)
        Finished.RestartButton.Text = CallerIntegrityGuard.bd(1990102593)
        ' RestartMsg is a plain value on Finished rather than a control text, so it is kept until
        ' Finished reads it when the restart step runs.
        Finished.RestartMsg = CallerIntegrityGuard.bd(1990102606)
        Form1.Show()
        Me.Close()
    End Sub

    Private Sub FrenchLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles FrenchLink.LinkClicked
        ' The steps follow the English handler's order: Language first, then the texts of Form1
        ' and Finished, and only then Show and Close.
        Form1.Language = CallerIntegrityGuard.bd(1990102528)
        Form1.IBut.Text = CallerIntegrityGuard.bd(1990102547)
        Form1.INLabel.Text = CallerIntegrityGuard.bd(1990102563)
        Form1.Text = CallerIntegrityGuard.bd(1990102589)
        Finished.Text = CallerIntegrityGuard.bd(1990102589)
        Form1.WaitAWhile.Text = CallerIntegrityGuard.bd(1990103523)
        Finished.TitleLabel.Text = CallerIntegrityGuard.bd(1990103462)
        Finished.BodyLabel.Text = CallerIntegrityGuard.bd(1990103362)
        Finished.RestartButton.Text = CallerIntegrityGuard.bd(1990103277)
        Finished.RestartMsg = CallerIntegrityGuard.bd(1990103288)
        Form1.Show()
        Me.Close()
    End Sub
    Private Sub GermanLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GermanLink.LinkClicked
        ' Every argument in this handler is used nowhere else in the class, so changing the German
        ' texts affects no other language.
        Form1.Language = CallerIntegrityGuard.bd(1990103130)
        Form1.IBut.Text = CallerIntegrityGuard.bd(1990103141)
        Form1.INLabel.Text = CallerIntegrityGuard.bd(1990103162)
        Form1.Text = CallerIntegrityGuard.bd(1990103060)
        Finished.Text = CallerIntegrityGuard.bd(1990103060)
        Form1.WaitAWhile.Text = CallerIntegrityGuard.bd(1990103093)
        Finished.TitleLabel.Text = CallerIntegrityGuard.bd(1990104044)
        Finished.BodyLabel.Text = CallerIntegrityGuard.bd(1990103961)
        Finished.RestartButton.Text = CallerIntegrityGuard.bd(1990103855)
        Finished.RestartMsg = CallerIntegrityGuard.bd(1990103865)
        Form1.Show()
        Me.Close()
    End Sub
    Private Sub ItalianLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItalianLink.LinkClicked
        Form1.Language = CallerIntegrityGuard.bd(1990103690)
        Form1.IBut.Text = CallerIntegrityGuard.bd(1990103700)
        ' The status text and both window titles reuse the English handler's arguments, so any
        ' change to those calls alters the Italian and English results together.
        Form1.INLabel.Text = CallerIntegrityGuard.bd(1990102969)
        Form1.Text = CallerIntegrityGuard.bd(1990102870)
        Finished.Text = CallerIntegrityGuard.bd(1990102870)
        Form1.WaitAWhile.Text = CallerIntegrityGuard.bd(1990103723)
        Finished.TitleLabel.Text = CallerIntegrityGuard.bd(1990103673)
        Finished.BodyLabel.Text = CallerIntegrityGuard.bd(1990103578)
        Finished.RestartButton.Text = CallerIntegrityGuard.bd(1990104477)
        Finished.RestartMsg = CallerIntegrityGuard.bd(1990104488)
        Form1.Show()
        Me.Close()
    End Sub
    Private Sub PortugueseLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles PortugueseLink.LinkClicked
        ' The Portuguese handler sets the same ten values as the English, French and German
        ' handlers, each from its own argument.
        Form1.Language = CallerIntegrityGuard.bd(1990104436)
        Form1.IBut.Text = CallerIntegrityGuard.bd(1990099040)
        Form1.INLabel.Text = CallerIntegrityGuard.bd(1990104331)
        Form1.Text = CallerIntegrityGuard.bd(1990104359)
        Finished.Text = CallerIntegrityGuard.bd(1990104359)
        Form1.WaitAWhile.Text = CallerIntegrityGuard.bd(1990104263)
        Finished.TitleLabel.Text = CallerIntegrityGuard.bd(1990104317)
        Finished.BodyLabel.Text = CallerIntegrityGuard.bd(1990104220)
        Finished.RestartButton.Text = CallerIntegrityGuard.bd(1990104113)
        Finished.RestartMsg = CallerIntegrityGuard.bd(1990104126)
        ' As in the other handlers, Form1 opens before the picker closes, so a window is on screen
        ' at every moment of the switch.
        Form1.Show()
        Me.Close()
    End Sub

    Private Sub SetLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
