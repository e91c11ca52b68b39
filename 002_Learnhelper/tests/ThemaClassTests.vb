''' <summary>
''' Exercises ThemaClass on files written by Setup.WriteTopic. The cases cover quoted, unquoted and
''' meta-line formats, saving under a new name, and swapping the two sides. They also cover answer
''' checking, the per-row Wertigkeit score and its saved file, and twin detection. The shared Load
''' helper writes a topic, creates a ThemaClass and asserts that Laden returned True, so every test
''' starts from a loaded topic.
''' </summary>
Public Class ThemaClassTests

    Private Shared Function Load(Name As String, ParamArray Lines As String()) As ThemaClass
        Setup.WriteTopic(Name, Lines)
        Load = New ThemaClass
        Assert.True(Load.Laden(Name))
    End Function

    <Fact>
    Public Sub LadenReadsQuotedAndUnquotedFilesWithAndWithoutMetaLine()
        Setup.Folder()
        ' The first line becomes Meta, and the quoted field "Ja; nein" keeps its semicolon instead
        ' of being split at it.
        Dim Quoted = Load("Quoted", "<Meta><Author>Anna</Author></Meta>", """Deutsch"";""Englisch""", """Hund"";""dog""", """Ja; nein"";""yes""")
        Assert.Equal("<Meta><Author>Anna</Author></Meta>", Quoted.Meta)
        Assert.Equal({"Deutsch", "Englisch"}, {Quoted.Title1, Quoted.Title2})
        Assert.Equal({"Hund", "Ja; nein"}, Quoted.Fragen)
        Assert.Equal({"dog", "yes"}, Quoted.Antworten)

        ' Unquoted rows split on either a comma or a semicolon, and with no meta line in the file
        ' Laden still supplies a Meta beginning with "<Meta><Author>".
        Dim Plain = Load("Plain", "Frage,Antwort", "Haus,house", "Baum;tree")
        Assert.StartsWith("<Meta><Author>", Plain.Meta)
        Assert.Equal({"Haus", "Baum"}, Plain.Fragen)
        Assert.Equal({"house", "tree"}, Plain.Antworten)

        ' A file with only the header still loads: the titles are set and Fragen is empty.
        Dim HeaderOnly = Load("Neu", """Frage"";""Antwort""")
        Assert.Equal("Antwort", HeaderOnly.Title2)
        Assert.Empty(HeaderOnly.Fragen)
    End Sub

    <Fact>
    Public Sub SpeichernKeepsPairsDropsEmptyRowsAndCarriesStatisticAlong()
        Dim Folder = Setup.Folder()
        Dim Thema = Load("Alt", """Frage"";""Antwort""", """Hund"";""dog""")
        ' Saving the score first creates AltIrStat.lhstat, which Speichern("Neu") must replace
        ' with NeuIrStat.lhstat while removing Alt.lh.
        Thema.SpeichereWertigkeit()
        ' Adds an empty pair, which must be dropped on save, and the pair Katze/cat, which must
        ' survive.
        Thema.Fragen.AddRange({"", "Katze"})
        Thema.Antworten.AddRange({"", "cat"})
        Thema.Speichern("Neu")
        Assert.False(File.Exists(Path.Combine(Folder, "Alt.lh")))
        Assert.False(File.Exists(Path.Combine(Folder, "AltIrStat.lhstat")))
        Assert.True(File.Exists(Path.Combine(Folder, "NeuIrStat.lhstat")))
        Dim Reloaded = New ThemaClass
        Assert.True(Reloaded.Laden("Neu"))
        Assert.Equal(Thema.Meta, Reloaded.Meta)
        Assert.Equal({"Hund", "Katze"}, Reloaded.Fragen)
        Assert.Equal({"dog", "cat"}, Reloaded.Antworten)
    End Sub

    <Fact>
    Public Sub SwapExchangesQuestionsAnswersAndTitles()
        Setup.Folder()
        Dim Thema = Load("Swap", """Frage"";""Antwort""", """Hund"";""dog""")
        Thema.Swap()
        Assert.Equal({"Antwort", "Frage"}, {Thema.Title1, Thema.Title2})
        Assert.Equal({"dog"}, Thema.Fragen)
        Assert.Equal({"Hund"}, Thema.Antworten)
    End Sub

    <Fact>
    Public Sub UeberpruefenHonoursCaseSensitivityAndRecordsWrongAnswers()
        Setup.Folder()
        Dim Thema = Load("Case", """Frage"";""Antwort""", """Hund"";""Dog""")
        My.Settings.CaseSensitive = False
        ' With CaseSensitive off, " dog " matches "Dog" despite the spaces and the case, and the
        ' right answer lifts row 0's Wertigkeit from 0 to 1.
        Assert.True(Thema.Ueberpruefen(" dog ", False))
        Assert.Equal(1, Thema.GetWertigkeit(0))
        My.Settings.CaseSensitive = True
        ' Under CaseSensitive the same word in lower case is wrong, and row index 0 is recorded in
        ' FalscheAntworten.
        Assert.False(Thema.Ueberpruefen("dog", False))
        Assert.Equal({0}, Thema.FalscheAntworten)
        ' A right answer with True as the second argument empties FalscheAntworten, while
        ' FalscheAntwortenGesamt still holds index 0.
        Assert.True(Thema.Ueberpruefen("Dog", True))
        Assert.Empty(Thema.FalscheAntworten)
        Assert.Equal({0}, Thema.FalscheAntwortenGesamt)
        ' Restores the shared setting so later tests see case-insensitive checking.
        My.Settings.CaseSensitive = False
    End Sub

    <Fact>
    Public Sub WertigkeitStaysBetweenMinusAndPlusTenAndFallsFasterFromHigh()
        Setup.Folder()
        Dim Thema = Load("Wert", """Frage"";""Antwort""", """Hund"";""dog""")
        ' Fifteen steps of +1 stop at the upper bound of 10.
        For i = 1 To 15
            Thema.AddWertigkeit(0, 1)
        Next
        Assert.Equal(10, Thema.GetWertigkeit(0))
        ' A single -1 from 10 lands on 8, two steps down. Thirty more steps reach -10 and stay
        ' there.
        Thema.AddWertigkeit(0, -1)
        Assert.Equal(8, Thema.GetWertigkeit(0))
        For i = 1 To 30
            Thema.AddWertigkeit(0, -1)
        Next
        Assert.Equal(-10, Thema.GetWertigkeit(0))
    End Sub

    <Fact>
    Public Sub SavedWertigkeitKeepsBothDirections()
        Setup.Folder()
        Dim Thema = Load("Richtung", """Frage"";""Antwort""", """Hund"";""dog""")
        Thema.AddWertigkeit(0, 3)
        Thema.SpeichereWertigkeit()
        ' Practised the other way round afterwards, as Abfragen swaps the topic for it.
        Thema = New ThemaClass
        Thema.Laden("Richtung")
        ' After Swap, row 0's score is kept apart from the unswapped one: the -1 saved here must
        ' not overwrite the 3, and the reload below reads 3 unswapped and -1 swapped.
        Thema.Swap()
        Thema.AddWertigkeit(0, -1)
        Thema.SpeichereWertigkeit()
        Thema = New ThemaClass
        Thema.Laden("Richtung")
        Assert.Equal(3, Thema.GetWertigkeit(0))
        Thema.Swap()
        Assert.Equal(-1, Thema.GetWertigkeit(0))
    End Sub

    <Fact>
    Public Sub GetTwinsFindsSameQuestionsWithOtherAnswers()
        Setup.Folder()
        ' Rows: 0 Bank/bank, 1 bank/bench, 2 Bank/Bank, 3 Baum/tree. Row 0's twin is only row 1, a
        ' matching question with a different answer; row 2's answer equals row 0's apart from
        ' case. Rows 0 and 2 both differ from "bench", giving {0, 2} for row 1. Row 3 has no twin.
        Dim Thema = Load("Twins", """Frage"";""Antwort""", """Bank"";""bank""", """bank"";""bench""", """Bank"";""Bank""", """Baum"";""tree""")
        Assert.Equal({1}, Thema.GetTwins(0))
        Assert.Equal({0, 2}, Thema.GetTwins(1))
        Assert.Empty(Thema.GetTwins(3))
    End Sub

End Class
