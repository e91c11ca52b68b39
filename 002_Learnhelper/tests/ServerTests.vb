''' <summary>
''' Drives the program's server features against the local test server that Setup starts, with files
''' placed in its data folder. Update check, statistics upload, store, briefings and feedback each
''' run on worker threads. The tests therefore wait either on the message texts that Dialogs
''' records, on files appearing, or by joining the worker thread field through reflection. The data
''' folder persists across tests in a run, so tests clear or count what earlier tests left there.
''' </summary>
Public Class ServerTests

    <Fact>
    Public Sub UpdateCheckFindsNewerReleaseAndReportsCurrentOne()
        Setup.Folder()
        Dim Current = My.Application.Info.Version
        Dim Server As New UpdateCheck
        Using Dialogs As New Dialogs
            ' The first line is the release version and the following lines are notes. Major + 1
            ' makes it newer than the running version.
            Setup.WriteServerFile("update/release.txt", New Version(Current.Major + 1, 0).ToString & vbLf & "Neue Abfragen")
            ' Dialogs answers No by default, so this first offer is declined.
            Server.CheckUpdates(True)
            Assert.Contains("Neue Abfragen", Dialogs.WaitFor("Es ist ein Update verfügbar."))
            ' Joining the UpdateThread field keeps the next check from overlapping this one.
            Setup.JoinThread(Server, "UpdateThread")

            ' Accepted with "Updates auf der Website öffnen" off, the installer is fetched into the
            ' user's own temp folder.
            Dim Installer = Setup.WriteServerFile("update/Setup.exe", "Installer")
            My.Settings.UpdateOpenWebsite = False
            Dialogs.Answer = MsgBoxResult.Yes
            Server.CheckUpdates(True)
            Setup.JoinThread(Server, "UpdateThread")
            ' The server copy is removed after the download, so that only the copy fetched into
            ' the temp folder remains.
            File.Delete(Installer)
            My.Settings.UpdateOpenWebsite = True
            Assert.Equal("Installer", File.ReadAllText(Path.Combine(Path.GetTempPath(), "LH", "Setup.exe")))

            ' The same version as the running one leads to the up-to-date message.
            Setup.WriteServerFile("update/release.txt", Current.ToString)
            Server.CheckUpdates(True)
            Dialogs.WaitFor("Sie verwenden die neuste Version.")
        End Using
    End Sub

    <Fact>
    Public Sub StartSendsAllThreeStatisticsFiles()
        Setup.Folder()
        ' A long-past send date makes Main upload the statistics on start.
        My.Settings.LastStatisticSent = New Date(2000, 1, 1)
        ' Uploads are stored per computer and user, with a backslash in the user name replaced by
        ' an underscore.
        Dim Folder = Path.Combine(Setup.ServerData, "statistics", My.Computer.Name, My.User.Name.Replace("\", "_"))
        ' Old uploads are cleared so the existence checks see only this run's files.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Using Dialogs As New Dialogs, Main = Setup.StartMain()
            For Each Name In {My.Settings.StatFileName, My.Settings.OptionStatFileName, My.Settings.MixedStatFileName}
                Setup.WaitUntil(Function() File.Exists(Path.Combine(Folder, Name)))
                Setup.WaitUntil(Function() File.ReadAllText(Path.Combine(Folder, Name)) = File.ReadAllText(Path.Combine(My.Settings.FileLocation, Name)))
            Next
        End Using
        Assert.True(My.Settings.LastStatisticSent > Now.AddMinutes(-1))
    End Sub

    <Fact>
    Public Sub StoreListsByCategoryDownloadsAndTakesUploads()
        Setup.Folder()
        Setup.WriteServerFile("store/products.xml", "<Products>" &
            "<Product file='a.lh' name='Rechnen' author='Ben' description='Einmaleins' country='Deutschland' school='Grundschule' level='2' subject='Mathematik' />" &
            "<Product file='b.lh' name='Tiere' author='Anna' description='Tiernamen' country='Deutschland' school='Gymnasium' level='5' subject='Englisch' />" &
            "</Products>")
        Setup.WriteServerFile("store/a.lh", """Frage"";""Antwort""" & vbCrLf & """2 + 2"";""4""")
        ' Only Subject filters here, so Products holds just the mathematics topic, while Subjects
        ' lists every subject in the catalogue.
        Dim Store As New Store With {.Country = "", .School = "", .Level = "", .Subject = "Mathematik"}
        Dim Listed As Boolean
        AddHandler Store.GotCategories, Sub() Listed = True
        Using Dialogs As New Dialogs(Sub(w)
                                         ' The upload description contains &, # and + to show they
                                         ' arrive unchanged.
                                         Dialogs.FindTextBox(w).Text = "Kopfrechnen & Einmaleins #1 + 2"
                                         w.DialogResult = DialogResult.OK
                                     End Sub)
            Store.GetStoreCategories()
            Setup.WaitUntil(Function() Listed)
            Assert.Equal({"Rechnen"}, Store.Products)
            Assert.Equal({"Mathematik", "Englisch"}, Store.Subjects)
            Assert.Contains("Einmaleins", Store.Descriptions("Rechnen"))

            Store.DownloadProduct("Rechnen")
            Setup.JoinThread(Store, "StoreThread")
            ' The second download of the same name is saved as Rechnen_1.lh.
            Store.DownloadProduct("Rechnen")
            Setup.JoinThread(Store, "StoreThread")
            Assert.Contains("""2 + 2"";""4""", File.ReadAllText(Path.Combine(My.Settings.FileLocation, "Rechnen.lh")))
            Assert.True(File.Exists(Path.Combine(My.Settings.FileLocation, "Rechnen_1.lh")))

            ' The local topic Rechnen is uploaded under a new store name whose description comes
            ' from the InputBox above.
            Store.UploadProduct("Rechnen", "Rechnen & Neu")
            Setup.JoinThread(Store, "StoreThread")
            Listed = False
            Store.GetStoreCategories()
            Setup.WaitUntil(Function() Listed)
            Assert.Equal({"Rechnen", "Rechnen & Neu"}, Store.Products)
            Assert.Contains("Kopfrechnen & Einmaleins #1 + 2", Store.Descriptions("Rechnen & Neu"))
            Store.DownloadProduct("Rechnen & Neu")
            Setup.JoinThread(Store, "StoreThread")
            ' The uploaded file, downloaded again, matches the local file it came from.
            Assert.Equal(File.ReadAllText(Path.Combine(My.Settings.FileLocation, "Rechnen.lh")), File.ReadAllText(Path.Combine(My.Settings.FileLocation, "Rechnen & Neu.lh")))
            Dialogs.WaitFor("erfolgreich hochgeladen")
        End Using
    End Sub

    <Fact>
    Public Sub BriefingIsShownOnceAndSetsTheInterval()
        Setup.Folder()
        ' Ticks make the id new in each run, so an id recorded earlier cannot hide it.
        Dim Id = "b" & Now.Ticks
        Setup.WriteServerFile("briefings/" & Id & ".txt", "Neue Themen im Store")
        ' 1500 ms reaches Main.Timer1 through the briefing's interval attribute and
        ' SetIntervalEvent.
        Setup.WriteServerFile("briefings/interval.txt", "1500")
        Using Dialogs As New Dialogs, Main = Setup.StartMain()
            Dialogs.WaitFor("Neue Themen im Store")
            Setup.WaitUntil(Function() Main.Timer1.Interval = 1500)
            ' Timer1 polls twice more at the new interval; the briefing is not shown again.
            Dim Until = Now.AddSeconds(3.5)
            Setup.WaitUntil(Function() Now > Until)
            Assert.Single(Dialogs.Texts, Function(t) t.Contains("Neue Themen im Store"))
        End Using
        Assert.Contains(Id, File.ReadAllText(Path.Combine(My.Settings.FileLocation, My.Settings.BriefingIDsFilename)))
        ' The briefings are removed so later tests that start Main do not show them.
        Directory.Delete(Path.Combine(Setup.ServerData, "briefings"), True)
    End Sub

    <Fact>
    Public Sub FeedbackReachesServerAndEmptyOneIsNotSent()
        Setup.Folder()
        Dim Folder = Path.Combine(Setup.ServerData, "feedback")
        ' Files from earlier runs are counted so only this test's sends are compared.
        Dim Before = If(Directory.Exists(Folder), Directory.GetFiles(Folder).Length, 0)
        Dim Text As String = "Mehr Latein bitte"
        Using Dialogs As New Dialogs(Sub(w)
                                         Dialogs.FindTextBox(w).Text = Text
                                         ' An empty text is returned as Cancel, so the InputBox
                                         ' gives an empty string and SendFeedback sends nothing.
                                         w.DialogResult = If(Text = "", DialogResult.Cancel, DialogResult.OK)
                                     End Sub), Main = Setup.StartMain()
            Main.FeedbackSendenToolStripMenuItem.PerformClick()
            Dialogs.WaitFor("Ihr Feedback wurde gesendet")
            Dim Sent = Directory.GetFiles(Folder).OrderBy(Function(f) File.GetLastWriteTime(f)).Last
            Assert.Contains("Mehr Latein bitte", File.ReadAllText(Sent))
            Assert.Contains("Version: " & My.Application.Info.Version.ToString, File.ReadAllText(Sent))

            Text = ""
            Main.FeedbackSendenToolStripMenuItem.PerformClick()
            ' Nothing can be awaited when no send happens, so the test sleeps before checking that
            ' the count grew by exactly one.
            Threading.Thread.Sleep(1000)
            Assert.Equal(Before + 1, Directory.GetFiles(Folder).Length)
        End Using
    End Sub

End Class
