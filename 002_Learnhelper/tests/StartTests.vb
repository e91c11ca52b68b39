''' <summary>
''' Checks what a program start does. With consent given, the start writes three statistics files
''' with fixed header rows. Declining consent disposes the main window at once. Hiding the main
''' window for the editor must not repeat the start-up update check. A fresh settings object must
''' read back both a saved value and untouched defaults. The first three tests call Setup.Folder
''' first, and the windows they raise are settled by the callback and Choose function given to
''' Dialogs.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartWithConsentCreatesTopicFolderAndStatisticsFiles()
        Setup.Folder()
        ' Points FileLocation at a "Themen" subfolder, so the statistics files below are only
        ' found if the start writes them into that deeper folder.
        My.Settings.FileLocation = Path.Combine(My.Settings.FileLocation, "Themen")
        Using Dialogs As New Dialogs, Window = Setup.StartMain()
            Window.Close()
        End Using
        ' Reads the first line of a file in FileLocation and trims a leading U+FEFF byte-order
        ' mark, so the header comparison holds whether or not the file was written with one.
        Dim Header = Function(Name As String) File.ReadAllLines(Path.Combine(My.Settings.FileLocation, Name))(0).Trim(ChrW(&HFEFF))
        Assert.Equal("""Datum / Zeit"";""Thema"";""Modus"";""Richtig"";""Gesamt"";""Prozentsatz"";""Note"";""Dauer"";""Kommentar""", Header(My.Settings.StatFileName))
        Assert.Equal("""Datum / Zeit"";""Entry""", Header(My.Settings.MixedStatFileName))
        ' Only the start of this header is fixed, because more columns follow; the count of 2
        ' below is this header plus the single row this one start adds.
        Assert.StartsWith("""Date / Time"";""App-Version"";""Fullscreen""", Header(My.Settings.OptionStatFileName))
        Assert.Equal(2, File.ReadAllLines(Path.Combine(My.Settings.FileLocation, My.Settings.OptionStatFileName)).Length)
    End Sub

    <Fact>
    Public Sub DecliningConsentClosesTheProgram()
        Setup.Folder()
        ' The callback types "Gut" into the window's first text box and confirms it. Choose says
        ' Yes only to a prompt mentioning "Feedback", so the consent question itself gets No.
        Using Dialogs As New Dialogs(Sub(w)
                                         Dialogs.FindTextBox(w).Text = "Gut"
                                         w.DialogResult = DialogResult.OK
                                     End Sub) With {.Choose = Function(t) If(t.Contains("Feedback"), MsgBoxResult.Yes, MsgBoxResult.No)}
            ' A closing asks for feedback one time in four; thirty starts reach it almost surely.
            For i = 1 To 30
                ' Cleared on every round so each new Main asks for consent again rather than
                ' remembering an earlier answer.
                My.Settings.StatAccepted = False
                Dim Main As New Main
                Main.Show()
                ' Show alone must end with the form disposed, with no further call from the test.
                Assert.True(Main.IsDisposed)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub StartRunsOnceWhenTheWindowHidesForTheEditor()
        Setup.Folder()
        Setup.WriteTopic("Tiere", """Frage"";""Antwort""", """Hund"";""dog""")
        ' The server's release file names a major version one above the running one, so the start
        ' reports an update.
        Dim Release = Setup.WriteServerFile("update/release.txt", New Version(My.Application.Info.Version.Major + 1, 0).ToString)
        Using Dialogs As New Dialogs(Sub(w)
                                         ' Confirms the topic choice in AuswahlThema and closes
                                         ' any other window, including the update message.
                                         If TypeOf w Is AuswahlThema Then CType(w, AuswahlThema).OK() Else w.Close()
                                     End Sub), Main = Setup.StartMain()
            Dialogs.WaitFor("Es ist ein Update verfügbar.")
            ' An update check that an earlier test's window started may answer too; counted after it.
            Dim Until = Now.AddSeconds(1)
            Setup.WaitUntil(Function() Now > Until)
            ' Counts the update messages seen so far; Before is taken only after the wait, so a
            ' late answer from an earlier test cannot raise the later count.
            Dim Updates = Function() Dialogs.Texts.Where(Function(t) t.StartsWith("Es ist ein Update verfügbar.")).Count()
            Dim Before = Updates()
            ' If hiding for the editor ran the start again, a second update message would arrive
            ' within the following 1.5 seconds and the count would differ.
            Main.BearbeitenToolStripMenuItem.PerformClick()
            Until = Now.AddSeconds(1.5)
            Setup.WaitUntil(Function() Now > Until)
            ' Deleted before the assertion, so a failing count still leaves no release file for
            ' later tests.
            File.Delete(Release)
            Assert.Equal(Before, Updates())
        End Using
    End Sub

    <Fact>
    Public Sub SavedSettingsKeepSetAndDefaultValues()
        ' Saved into no settings file yet, after reading one value only, as the consent prompt does
        ' at the first start.
        For Each Company In Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
            ' Deletes every settings folder starting with "Learnhelper.Tests" under each folder in
            ' local application data, so First begins with no saved settings file.
            For Each SettingsFolder In Directory.GetDirectories(Company, "Learnhelper.Tests*")
                Directory.Delete(SettingsFolder, True)
            Next
        Next
        Dim First As New My.MySettings
        ' The value read is whatever the new settings object holds, so plus one makes the saved
        ' value differ from it.
        First.LHJumpMax = First.LHJumpMax + 1
        First.Save()
        Dim Next_ As New My.MySettings
        Assert.Equal(First.LHJumpMax, Next_.LHJumpMax)
        ' Neither of these two values was read or set on First, so after the save they must still
        ' come back as their defaults.
        Assert.Equal("Statistic.lhstat", Next_.StatFileName)
        Assert.Equal(20, Next_.TestModeQuestionCount)
    End Sub

End Class
