Public Class Options

    ''' <summary>
    ''' Shows the options filled from My.Settings. OK stores and saves them; Abbrechen leaves
    ''' them as they were.
    ''' </summary>
    Public Sub Zeige()
        CheckBoxFullScreen.Checked = My.Settings.FullScreen
        CheckBoxCaseSensitive.Checked = My.Settings.CaseSensitive
        CheckBoxTimeLimit.Checked = My.Settings.TimeLimit
        NumericUpDownTimeLimitAmount.Value = My.Settings.TimeLimitAmount
        NumericUpDownTestModeQuestionCount.Value = My.Settings.TestModeQuestionCount
        CheckBoxUpdateOpenWebsite.Checked = My.Settings.UpdateOpenWebsite
        TextBoxUserAuthorName.Text = My.Settings.UserAuthorName
        If ShowDialog() = DialogResult.OK Then
            My.Settings.FullScreen = CheckBoxFullScreen.Checked
            My.Settings.CaseSensitive = CheckBoxCaseSensitive.Checked
            My.Settings.TimeLimit = CheckBoxTimeLimit.Checked
            ' Both counts stay at least 1 through the controls' Minimum; Abfragen divides by
            ' TimeLimitAmount.
            My.Settings.TimeLimitAmount = CInt(NumericUpDownTimeLimitAmount.Value)
            My.Settings.TestModeQuestionCount = CInt(NumericUpDownTestModeQuestionCount.Value)
            My.Settings.UpdateOpenWebsite = CheckBoxUpdateOpenWebsite.Checked
            My.Settings.UserAuthorName = TextBoxUserAuthorName.Text
            My.Settings.Save()
        End If
    End Sub

End Class
