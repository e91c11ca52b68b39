''' <summary>
''' Drives Main's topic actions: import, export, delete, the statistics view, the info box and exit.
''' Each test opens Main with Setup.StartMain inside a Using with Dialogs, whose callback and Answer
''' settle the windows and message boxes those actions raise. Most tests then check the files left
''' in the folder returned by Setup.Folder.
''' </summary>
Public Class TopicTests

    <Fact>
    Public Sub ImportTakesTheGivenNameAndOverwritesOnlyWhenAgreed()
        Dim Folder = Setup.Folder()
        ' A Ticks-suffixed folder outside the topic folder, so the imports read from somewhere
        ' other than their destination.
        Dim Outside = Path.Combine(Path.GetTempPath(), "Vokabeln" & Now.Ticks)
        Directory.CreateDirectory(Outside)
        ' An unquoted, semicolon-separated file; after import it must be rewritten as quoted lines
        ' ending in CRLF. EndsWith leaves out whatever precedes the header.
        File.WriteAllText(Path.Combine(Outside, "Tiere.csv"), "Frage;Antwort" & vbCrLf & "Hund;dog" & vbCrLf & "Katze;cat")
        File.WriteAllText(Path.Combine(Outside, "Farben.lh"), """Frage"";""Antwort""" & vbCrLf & """rot"";""red""")
        Dim Topic = Function() File.ReadAllText(Path.Combine(Folder, "Tiere.lh"))
        Using Dialogs As New Dialogs(Sub(w) w.DialogResult = DialogResult.OK), Main = Setup.StartMain()
            ' The suggested name is the file's name.
            Assert.Equal("Tiere", Main.Import(Path.Combine(Outside, "Tiere.csv")))
            Assert.EndsWith("""Frage"";""Antwort""" & vbCrLf & """Hund"";""dog""" & vbCrLf & """Katze"";""cat""" & vbCrLf, Topic())

            ' Importing onto the existing name Tiere before any Yes answer returns "" and keeps
            ' the old content.
            Assert.Equal("", Main.Import(Path.Combine(Outside, "Farben.lh"), "Tiere"))
            Assert.Contains("Hund", Topic())
            ' With Yes as the answer the overwrite is agreed: the name comes back and the Farben
            ' pairs replace the Hund row.
            Dialogs.Answer = MsgBoxResult.Yes
            Assert.Equal("Tiere", Main.Import(Path.Combine(Outside, "Farben.lh"), "Tiere"))
            Assert.Contains("""rot"";""red""", Topic())
            Assert.DoesNotContain("Hund", Topic())

            ' Importing the topic's own file from the topic folder still returns its name and
            ' shows the already-imported message.
            Assert.Equal("Tiere", Main.Import(Path.Combine(Folder, "Tiere.lh"), "Tiere"))
            Dialogs.WaitFor("Die Datei wurde bereits importiert.")
        End Using
    End Sub

    <Fact>
    Public Sub ImportKnowsATopicInTheFirstStartsFolderByItsOrdinaryPath()
        Setup.Folder()
        ' An empty FileLocation makes the start use its first-start folder.
        My.Settings.FileLocation = ""
        Dim Topic = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), My.Application.Info.Title, "Erstes" & Now.Ticks & ".lh")
        Using Dialogs As New Dialogs(Sub(w) w.DialogResult = DialogResult.OK) With {.Answer = MsgBoxResult.Yes}, Main = Setup.StartMain()
            ' Written into the folder named by the application title under My Documents, where the
            ' test expects that first-start folder to be.
            File.WriteAllText(Topic, """Frage"";""Antwort""" & vbCrLf & """Hund"";""dog""")
            Main.Import(Topic)
            Dialogs.WaitFor("Die Datei wurde bereits importiert.")
        End Using
        ' The file must stay exactly as written, with no meta line or trailing CRLF added, because
        ' the import recognised it as already present.
        Assert.Equal("""Frage"";""Antwort""" & vbCrLf & """Hund"";""dog""", File.ReadAllText(Topic))
        File.Delete(Topic)
    End Sub

    <Fact>
    Public Sub ExportWritesTheTopicWithoutMetaLine()
        Dim Folder = Setup.Folder()
        Setup.WriteTopic("Tiere", "<Meta><Author>A</Author></Meta>", """Frage"";""Antwort""", """Hund"";""dog""")
        ' The chosen file exists already; the user agrees to overwrite it.
        Dim Target = Path.Combine(Path.GetTempPath(), "Export" & Now.Ticks & ".csv")
        File.WriteAllText(Target, "alt")
        Using Dialogs As New Dialogs(Sub(w)
                                         ' Confirms the topic choice in AuswahlThema and hands
                                         ' Target to any other window through Setup.ChooseFile.
                                         If TypeOf w Is AuswahlThema Then CType(w, AuswahlThema).OK() Else Setup.ChooseFile(w, Target)
                                     End Sub) With {.Answer = MsgBoxResult.Ok}, Main = Setup.StartMain()
            Main.ExportierenToolStripMenuItem.PerformClick()
        End Using
        ' The "alt" content is replaced by quoted pairs with a trailing CRLF and no meta line.
        Assert.Equal("""Frage"";""Antwort""" & vbCrLf & """Hund"";""dog""" & vbCrLf, File.ReadAllText(Target))
        ' Exporting adds no further .lh file to the topic folder.
        Assert.Single(Directory.GetFiles(Folder, "*.lh"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTopicAndItsStatisticAfterTheQuestion()
        Dim Folder = Setup.Folder()
        Setup.WriteTopic("Tiere", """Frage"";""Antwort""", """Hund"";""dog""")
        File.WriteAllText(Path.Combine(Folder, "TiereIrStat.lhstat"), "1;1")
        ' The first click, with no Yes answer yet, must leave the topic in place; the second, with
        ' Yes, must ask about "Tiere" by name.
        Using Dialogs As New Dialogs(Sub(w) CType(w, AuswahlThema).OK()), Main = Setup.StartMain()
            Main.ThemaLöschenToolStripMenuItem.PerformClick()
            Assert.True(File.Exists(Path.Combine(Folder, "Tiere.lh")))
            Dialogs.Answer = MsgBoxResult.Yes
            Main.ThemaLöschenToolStripMenuItem.PerformClick()
            Assert.Contains("""Tiere"" wirklich löschen?", Dialogs.Texts.Last)
        End Using
        Assert.False(File.Exists(Path.Combine(Folder, "Tiere.lh")))
        ' Both the topic and its IrStat file are gone after the agreed delete.
        Assert.False(File.Exists(Path.Combine(Folder, "TiereIrStat.lhstat")))
    End Sub

    <Fact>
    Public Sub StatisticsAreCopiedToStatCsvAndOpenedByTheShell()
        Dim Folder = Setup.Folder()
        Dim Log = Path.Combine(Folder, "explorer.log")
        Environment.SetEnvironmentVariable("EXPLORER_LOG", Log)
        ' Puts Setup.Root's stubs folder first on PATH. The test expects the program found there
        ' to write the path it was asked to open into the file named by EXPLORER_LOG.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(Setup.Root, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Using Dialogs As New Dialogs, Main = Setup.StartMain()
            Main.StatistikToolStripMenuItem.PerformClick()
            Setup.WaitUntil(Function() File.Exists(Log))
        End Using
        ' The opened path must be Stat.csv in the topic folder, and its content an exact copy of
        ' the statistics file.
        Assert.Equal(Folder & "\Stat.csv", File.ReadAllText(Log).Trim())
        Assert.Equal(File.ReadAllText(Path.Combine(Folder, My.Settings.StatFileName)), File.ReadAllText(Path.Combine(Folder, "Stat.csv")))
    End Sub

    <Fact>
    Public Sub InfoShowsTheApplicationInformation()
        Dim Texts As New List(Of String)
        Using Dialogs As New Dialogs(Sub(w)
                                         Dim About = CType(w, AboutBox)
                                         ' Gathers the five label and text box values, checks that
                                         ' a logo is shown, and closes the box with OK.
                                         Texts.AddRange({About.LabelProductName.Text, About.LabelVersion.Text, About.LabelCopyright.Text, About.LabelCompanyName.Text, About.TextBoxDescription.Text})
                                         Assert.NotNull(About.LogoPictureBox.Image)
                                         About.OKButton.PerformClick()
                                     End Sub), Main = Setup.StartMain()
            Main.ÜberLearnhelperToolStripMenuItem.PerformClick()
        End Using
        With My.Application.Info
            ' The first four texts must match exactly; the description only has to begin the
            ' fifth.
            Assert.Equal({ .ProductName, "Version " & .Version.ToString, .Copyright, .CompanyName}, Texts.Take(4))
            Assert.StartsWith(.Description, Texts(4))
        End With
    End Sub

    <Fact>
    Public Sub BeendenClosesTheProgram()
        Setup.Folder()
        Using Dialogs As New Dialogs
            Dim Main = Setup.StartMain()
            Main.BeendenToolStripMenuItem.PerformClick()
            ' The Beenden menu item must leave the main form disposed.
            Assert.True(Main.IsDisposed)
        End Using
    End Sub

End Class
