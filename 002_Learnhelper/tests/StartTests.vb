Public Class StartTests

    <Fact>
    Public Sub StartWithConsentCreatesTopicFolderAndStatisticsFiles()
        Setup.Folder()
        My.Settings.FileLocation = Path.Combine(My.Settings.FileLocation, "Themen")
        Using Dialogs As New Dialogs, Window = Setup.StartMain()
            Window.Close()
        End Using
        Dim Header = Function(Name As String) File.ReadAllLines(Path.Combine(My.Settings.FileLocation, Name))(0).Trim(ChrW(&HFEFF))
        Assert.Equal("""Datum / Zeit"";""Thema"";""Modus"";""Richtig"";""Gesamt"";""Prozentsatz"";""Note"";""Dauer"";""Kommentar""", Header(My.Settings.StatFileName))
        Assert.Equal("""Datum / Zeit"";""Entry""", Header(My.Settings.MixedStatFileName))
        Assert.StartsWith("""Date / Time"";""App-Version"";""Fullscreen""", Header(My.Settings.OptionStatFileName))
        Assert.Equal(2, File.ReadAllLines(Path.Combine(My.Settings.FileLocation, My.Settings.OptionStatFileName)).Length)
    End Sub

    <Fact>
    Public Sub SavedSettingsKeepSetAndDefaultValues()
        Setup.Folder()
        My.Settings.LHJumpMax = 7
        My.Settings.Save()
        My.Settings.Reload()
        Assert.Equal(7, My.Settings.LHJumpMax)
        Assert.Equal("Statistic.lhstat", My.Settings.StatFileName)
        Assert.Equal(20, My.Settings.TestModeQuestionCount)
    End Sub

End Class
