''' <summary>
''' Checks the language picker. The application starts on it, and each link stores a language in
''' Form1.Language and a restart message in Finished.RestartMsg, then shows Form1 and closes the
''' picker. English also sets the texts of Form1 and Finished, while Spanish leaves Form1's button
''' reading Install.
''' </summary>
Public Class LanguageTests
    <Fact>
    Public Sub TheProgramStartsOnThePicker()
        RunUi(Sub()
                  Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                  ' OnCreateMainForm and MainForm are non-public members of the application class,
                  ' so they are reached by reflection. Calling the method sets MainForm, which
                  ' must be the picker.
                  GetType(My.MyApplication).GetMethod("OnCreateMainForm", flags).Invoke(My.Application, Nothing)
                  Assert.IsType(Of SetLanguage)(GetType(My.MyApplication).GetProperty("MainForm", flags).GetValue(My.Application))
              End Sub)
    End Sub

    <Fact>
    Public Sub EnglishLinkSetsTheTextsShowsForm1AndClosesThePicker()
        RunUi(Sub()
                  Dim picker As SetLanguage = My.Forms.SetLanguage
                  picker.Show()
                  ClickLink(picker.EnglishLink)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102339), Form1.Language)
                  ' Each expected text is what CallerIntegrityGuard.bd returns for that id. Form1
                  ' and Finished share one title id.
                  Assert.Equal(CallerIntegrityGuard.bd(1990102959), My.Forms.Form1.IBut.Text)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102969), My.Forms.Form1.INLabel.Text)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102903), My.Forms.Form1.WaitAWhile.Text)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102870), My.Forms.Form1.Text)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102870), My.Forms.Finished.Text)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102823), My.Forms.Finished.TitleLabel.Text)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102722), My.Forms.Finished.BodyLabel.Text)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102593), My.Forms.Finished.RestartButton.Text)
                  ' RestartMsg is read from the Finished type itself, not from a form instance.
                  Assert.Equal(CallerIntegrityGuard.bd(1990102606), Finished.RestartMsg)
                  Assert.True(My.Forms.Form1.Visible)
                  Assert.True(picker.IsDisposed)
              End Sub)
    End Sub

    <Fact>
    Public Sub SpanishLinkSetsOnlyTheLanguageAndTheRestartMessage()
        RunUi(Sub()
                  Dim picker As SetLanguage = My.Forms.SetLanguage
                  picker.Show()
                  ClickLink(picker.SpanishLink)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102987), Form1.Language)
                  Assert.Equal(CallerIntegrityGuard.bd(1990102997), Finished.RestartMsg)
                  ' The Install button keeps its English text, which shows that the Spanish link
                  ' sets no control texts.
                  Assert.Equal("Install", My.Forms.Form1.IBut.Text)
                  Assert.True(My.Forms.Form1.Visible)
                  Assert.True(picker.IsDisposed)
              End Sub)
    End Sub
End Class
