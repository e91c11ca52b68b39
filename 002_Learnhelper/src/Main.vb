''' <summary>
''' Main window of the program. On its first Load it asks for consent to data collection and then
''' creates the update, statistic, briefing and feedback helpers. It also prepares the topic folder
''' and its CSV statistics files, and opens a .lh topic passed on the command line. Menu handlers
''' create, edit, import, export and delete topic files named "&lt;topic&gt;.lh" in
''' My.Settings.FileLocation, and start quizzes through StarteAbfrage, which hides this window while
''' the quiz runs. Events from the update and briefing helpers are passed to the form's thread with
''' Invoke, to close the window or to change Timer1's interval. Each Timer1 tick fetches the
''' briefing again.
''' </summary>
Public Class Main
    ''' <summary>
    ''' Scratch topic name shared by every handler; each action overwrites it, so it only ever holds
    ''' the topic of the latest action.
    ''' </summary>
    Dim tmpThema As String
    ''' <summary>
    ''' Besides handling CloseWindowEvent, this also serves as the "start already done" flag tested
    ''' at the top of Main_Load; it stays Nothing when consent is declined.
    ''' </summary>
    Private WithEvents UpdateServer As UpdateCheck
    Dim StatisticServer As Statistic
    Private WithEvents BriefingServer As Briefing
    ''' <summary>
    ''' Nothing until consent is given, which is what the closing handler checks before asking for
    ''' feedback.
    ''' </summary>
    Dim FeedbackServer As Feedback

    Private Sub Main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Roughly one closing in four asks for feedback, since Rnd() returns values in [0, 1) and
        ' only values of 0.75 or more pass. A start whose consent was declined has no feedback
        ' server and asks nothing.
        Randomize()
        If FeedbackServer IsNot Nothing AndAlso Rnd() >= 0.75 Then
            If MsgBox("Haben Sie einen Verbesserungsvorschlag oder ein sonstiges Feedback?" & vbCrLf &
                      "Lassen Sie mir Ihr Feedback zukommen!", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                FeedbackServer.SendFeedback(InputBox("Ihr Feedback"))
            End If
        End If

    End Sub

    Private Sub Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again whenever ShowInTaskbar changes (StarteAbfrage, Bearbeiten); the
        ' start runs once.
        If UpdateServer IsNot Nothing Then Exit Sub
        ' Consent is asked only while StatAccepted is False; a Yes is saved at once, so later
        ' starts skip the prompt.
        If My.Settings.StatAccepted = False Then
            If MsgBox("Learnhelper sammelt Daten über Ihre Nutzung von Learnhelper und" & vbCrLf &
                      "sendet diese an den Entwickler. (Weitere Infos in der Hilfe)" & vbCrLf &
                      "Sind Sie damit einverstanden?" & vbCrLf &
                      "(Dies ist für die Verwendung von Learnhelper notwendig)", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                My.Settings.StatAccepted = True
                My.Settings.Save()
            Else
                ' Declining closes the form before any helper is created, so all four helper
                ' fields stay Nothing.
                Close()
                Exit Sub
            End If
        End If

        ' From here on UpdateServer is set, so any repeated Load exits at the guard above.
        UpdateServer = New UpdateCheck
        StatisticServer = New Statistic
        BriefingServer = New Briefing
        FeedbackServer = New Feedback


        ' An empty FileLocation defaults to a folder named after the application title under My
        ' Documents; the folder is created if missing so that every later file write has a place
        ' to go.
        If My.Settings.FileLocation = "" Then My.Settings.FileLocation = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.MyDocuments, My.Application.Info.Title)
        If My.Computer.FileSystem.DirectoryExists(My.Settings.FileLocation) = False Then My.Computer.FileSystem.CreateDirectory(My.Settings.FileLocation)

        ' "none" counts as an unset author name and is replaced by the current user's name.
        If My.Settings.UserAuthorName = "none" Then My.Settings.UserAuthorName = My.User.Name

        ' Each statistics file is created only when missing, holding just its quoted,
        ' semicolon-separated header row, so rows from earlier runs survive. The options file also
        ' gets its first data row at once through WriteOptionStat.
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & My.Settings.OptionStatFileName) = False Then
            My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & My.Settings.OptionStatFileName, """Date / Time"";""App-Version"";""Fullscreen"";""Case-Sensitive"";""TimeLimit"";""TimeLimitAmount"";""TestModeQuestionCount"";""UpdateOpenWebsite"";""AuthorName""" & vbCrLf, False)
            Statistic.WriteOptionStat()
        End If
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & My.Settings.StatFileName) = False Then My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & My.Settings.StatFileName, """Datum / Zeit"";""Thema"";""Modus"";""Richtig"";""Gesamt"";""Prozentsatz"";""Note"";""Dauer"";""Kommentar""" & vbCrLf, False)
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & My.Settings.MixedStatFileName) = False Then My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & My.Settings.MixedStatFileName, """Datum / Zeit"";""Entry""" & vbCrLf, False)

        ' Assigning Attributes replaces every attribute with Hidden alone, so a ReadOnly flag on
        ' these files is dropped; the briefing IDs file is only hidden if it already exists.
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & My.Settings.BriefingIDsFilename) = True Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & My.Settings.BriefingIDsFilename).Attributes = IO.FileAttributes.Hidden
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & My.Settings.MixedStatFileName) = True Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & My.Settings.MixedStatFileName).Attributes = IO.FileAttributes.Hidden
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & My.Settings.OptionStatFileName) = True Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & My.Settings.OptionStatFileName).Attributes = IO.FileAttributes.Hidden
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & My.Settings.StatFileName) = True Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & My.Settings.StatFileName).Attributes = IO.FileAttributes.Hidden



        'Farben
        If Now.Month <= 2 Or Now.Month >= 11 Then
            ' November through February (months 11, 12, 1, 2) switch the window to a dark scheme.
            BackColor = Color.Black
            ForeColor = Color.White
            Label1.ForeColor = Color.WhiteSmoke
        End If

        ' The EndsWith("!") test keeps the greeting from being appended a second time.
        If Now.Month = 12 And Now.Day >= 23 And Now.Day <= 26 And Text.EndsWith("!") = False Then Text = Text & " - Merry Christmas!"
        If Now.Month = 12 And Now.Day = 31 Or
           Now.Month = 1 And Now.Day = 1 And Text.EndsWith("!") = False Then Text = Text & " - Happy New Year!"


        ' The start passes False here, while the menu item "Auf Updates prüfen" passes True.
        UpdateServer.CheckUpdates(False)

        'Statistik senden
        If My.Settings.LastStatisticSent.AddDays(1) < Now Then
            ' Statistics go out at most once per 24 hours: a send at 10:00 on Monday allows the
            ' next one only at a start after 10:00 on Tuesday. The time is saved right away, so a
            ' crash later in Load does not cause a resend.
            StatisticServer.SendStatistic()
            My.Settings.LastStatisticSent = Now
            My.Settings.Save()
        End If

        'Briefing
        BriefingServer.GetBriefing()


        'Dateiverknüpfung

        If My.Application.CommandLineArgs.Count > 0 AndAlso My.Application.CommandLineArgs(0).EndsWith(".lh") AndAlso My.Computer.FileSystem.FileExists(My.Application.CommandLineArgs(0)) Then
            ' A .lh file outside the topic folder is first imported, and Import returns "" when
            ' the name prompt is cancelled or an overwrite is declined. A file already inside the
            ' folder is used as an existing topic. Either way the quiz starts in normal mode 0.
            If IO.Path.GetDirectoryName(My.Application.CommandLineArgs(0)) <> My.Settings.FileLocation Then
                ' tmpThema is still unset at this point, so Import prompts for the topic name.
                tmpThema = Import(My.Application.CommandLineArgs(0), tmpThema)
                If tmpThema <> "" Then StarteAbfrage(False, 0, tmpThema)
            Else
                ' The topic name is the file name without ".lh", e.g. "...\Learnhelper\Math.lh"
                ' gives "Math".
                tmpThema = IO.Path.GetFileNameWithoutExtension(My.Application.CommandLineArgs(0).Split("\"c, "/"c).Last)
                If tmpThema <> "" Then StarteAbfrage(False, 0, tmpThema)
            End If
        End If
    End Sub

    Private Sub NeuToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NeuToolStripMenuItem.Click
        ' A cancelled or empty name does nothing.
        tmpThema = InputBox("Name des neuen Themas?")
        If tmpThema <> "" Then
            If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & tmpThema & ".lh") Then
                If MsgBox("Wollen Sie die Datei überschreiben?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                ' ReadOnly is cleared so that the overwrite below can replace the file.
                If My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & tmpThema & ".lh").IsReadOnly Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & tmpThema & ".lh").IsReadOnly = False
            End If
            ' The new topic holds only the header row "Frage";"Antwort" until the editor adds
            ' entries.
            My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & tmpThema & ".lh", """Frage"";""Antwort""", False)
            BearbeitenThema.Zeige(tmpThema)

        End If
    End Sub

    Private Sub BearbeitenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BearbeitenToolStripMenuItem.Click
        tmpThema = AuswahlThema.Zeige
        If tmpThema <> "" Then
            ' The window leaves the taskbar and becomes fully transparent while the editor runs,
            ' and is restored once Zeige returns.
            ShowInTaskbar = False : Opacity = 0
            ' Only editing an existing topic is logged; creating a new one through "Neu" is not.
            Statistic.WriteMixedStat("Edit-LH-File used")
            BearbeitenThema.Zeige(tmpThema)
            Opacity = 1 : ShowInTaskbar = True
        End If
    End Sub


    Private Sub ImportierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportierenToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Each chosen file is imported in turn, and each one prompts for its own topic name.
            For Each Dateiname As String In OpenFileDialog1.FileNames
                Import(Dateiname)
            Next
        End If
    End Sub

    Private Sub ExportierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportierenToolStripMenuItem.Click
        tmpThema = AuswahlThema.Zeige
        If tmpThema <> "" Then
            ' The dialog's suggested name is "<topic>.csv".
            SaveFileDialog1.FileName = tmpThema & ".csv"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim ThemaClass As New ThemaClass
                ThemaClass.Laden(tmpThema)
                ' The current file time is appended, so the export copy gets a name no topic uses,
                ' e.g. "Math" followed by the time digits. The original "<topic>.lh" is therefore
                ' never touched.
                tmpThema = tmpThema & Date.Now.ToFileTime
                ThemaClass.Speichern(tmpThema, True, True)


                ' The move relies on Speichern having written "<name>.lh" into the topic folder;
                ' an existing file at the chosen path is overwritten.
                My.Computer.FileSystem.MoveFile(My.Settings.FileLocation & "\" & tmpThema & ".lh", SaveFileDialog1.FileName, True)
            End If
        End If
    End Sub

    Private Sub OptionenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OptionenToolStripMenuItem.Click
        Options.Zeige()
        ' An options row is recorded after every options dialog, whether or not anything was
        ' changed.
        Statistic.WriteOptionStat()
    End Sub


    Private Sub HilfeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HilfeToolStripMenuItem.Click
        Help.Zeige("Main")
    End Sub

    Private Sub ÜberLearnhelperToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ÜberLearnhelperToolStripMenuItem.Click
        AboutBox.ShowDialog()
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub StatistikToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles StatistikToolStripMenuItem.Click
        ' The statistics file is hidden, so a copy named Stat.csv is written, overwriting any
        ' earlier copy, made visible (the copy takes the hidden attribute along) and opened instead.
        My.Computer.FileSystem.CopyFile(My.Settings.FileLocation & "\" & My.Settings.StatFileName, My.Settings.FileLocation & "\Stat.csv", True)
        My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\Stat.csv").Attributes = IO.FileAttributes.Normal
        ' Passing the path to explorer opens the copy in whatever program is associated with .csv
        ' files.
        Shell("explorer """ & My.Settings.FileLocation & "\" & "Stat.csv""")
    End Sub

    Private Sub ThemaLöschenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ThemaLöschenToolStripMenuItem.Click
        tmpThema = AuswahlThema.Zeige
        If tmpThema <> "" Then
            If MsgBox("Wollen Sie das Thema """ & tmpThema & """ wirklich löschen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Only when the topic file exists are the topic and its "<topic>IrStat.lhstat"
                ' statistics file removed. ReadOnly is cleared first so that the delete is not
                ' refused.
                If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & tmpThema & ".lh") = True Then
                    If My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & tmpThema & ".lh").IsReadOnly Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & tmpThema & ".lh").IsReadOnly = False
                    My.Computer.FileSystem.DeleteFile(My.Settings.FileLocation & "\" & tmpThema & ".lh")
                    If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & tmpThema & "IrStat.lhstat") = True Then
                        My.Computer.FileSystem.DeleteFile(My.Settings.FileLocation & "\" & tmpThema & "IrStat.lhstat")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A given ThemaName skips the topic selection dialog, and an empty selection acts as a cancel.
    ''' The answer style, the InterrogationMode value and the FullScreen setting are passed to
    ''' Abfragen unchanged.
    ''' </summary>
    Sub StarteAbfrage(MultipleChoice As Boolean, InterrogationMode As Integer, Optional ThemaName As String = "")
        If ThemaName <> "" Then
            tmpThema = ThemaName
        Else
            tmpThema = AuswahlThema.Zeige()
        End If
        If tmpThema <> "" Then
            ShowInTaskbar = False : Opacity = 0
            Abfragen.Zeige(tmpThema, MultipleChoice, InterrogationMode, My.Settings.FullScreen)
            Opacity = 1 : ShowInTaskbar = True
        End If
    End Sub

    ''' <summary>
    ''' Copies a topic file into the topic folder and returns the topic name. It returns "" when the
    ''' name prompt is cancelled or an overwrite is declined, and returns Name unchanged for a file
    ''' already in the folder.
    ''' </summary>
    Function Import(Path As String, Optional Name As String = "") As String
        ' A file directly in the topic folder is already imported.
        If IO.Path.GetDirectoryName(Path) = My.Settings.FileLocation Then
            MsgBox("Die Datei wurde bereits importiert.")
            Return Name
        End If
        If Name = "" Then
            ' The suggested name is the last path segment with ".lh" and ".csv" removed, e.g.
            ' "C:\Daten\Vokabeln.csv" gives "Vokabeln". Replace also removes these strings from
            ' the middle of a name.
            Name = InputBox("Name des Themas?",, Path.Split("\"c, "/"c).Last.Replace(".lh", "").Replace(".csv", ""))
        End If
        If Name <> "" Then
            'Wenn die lh-Datei bereits vorhanden ist
            If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & Name & ".lh") Then
                If MsgBox("Wollen Sie die Datei überschreiben?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return ""
                If My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & Name & ".lh").IsReadOnly Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & Name & ".lh").IsReadOnly = False
            End If
            ' The copy is loaded and saved again through ThemaClass, with both Speichern flags
            ' False, right after copying.
            My.Computer.FileSystem.CopyFile(Path, My.Settings.FileLocation & "\" & Name & ".lh", True)

            Dim Thema As New ThemaClass
            Thema.Laden(Name)
            Thema.Speichern(Name, False, False)
        End If
        Return Name
    End Function

    Private Sub AufUpdatesPrüfenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AufUpdatesPrüfenToolStripMenuItem.Click
        ' True here, unlike the False passed at startup.
        UpdateServer.CheckUpdates(True)
    End Sub

#Region "About-Link öffnen"

    Private Sub WebsiteÖffnenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WebsiteÖffnenToolStripMenuItem.Click
        ' explorer hands the link to the default browser.
        Shell("explorer """ & My.Settings.CompanyWebsite & """")
    End Sub

    Private Sub MailAnEntwicklerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MailAnEntwicklerToolStripMenuItem.Click
        ' The mailto link opens the default mail program.
        Shell("explorer ""mailto:" & My.Settings.CompanyMail & """")
    End Sub
#End Region

    Public Delegate Sub CloseWindowDelegate()
    Sub UpdateServer_CloseWindowEvent() Handles UpdateServer.CloseWindowEvent
        ' Invoke runs Close on the thread that owns the form and waits until it is done before
        ' returning to the raising code.
        Me.Invoke(New CloseWindowDelegate(AddressOf Close))
    End Sub

    Public Delegate Sub SetIntervalDelegate(ByVal Interval As Integer)
    'Threadsichere Interval-Einstellung
    Private Sub BriefingServer_SetIntervalEvent(ByVal Interval As Integer) Handles BriefingServer.SetIntervalEvent
        ' The new interval is applied through Invoke on the form's thread, the same way
        ' CloseWindowEvent is handled.
        Me.Invoke(New SetIntervalDelegate(AddressOf SetInterval), Interval)
    End Sub

    Private Sub SetInterval(ByVal Interval As Integer)
        Timer1.Interval = Interval
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Each tick asks for the briefing again, so the briefing helper sets the polling interval
        ' through SetIntervalEvent.
        BriefingServer.GetBriefing()
    End Sub


#Region "Abfrageabstimmer aus Hauptfenster starten"
    ''' <summary>
    ''' The six items pair each answer style, free (False) or multiple choice (True), with each
    ''' InterrogationMode: 0, 2 and 1.
    ''' </summary>
    Private Sub NormalToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles NormalToolStripMenuItem1.Click
        StarteAbfrage(False, 0)
    End Sub

    Private Sub MultipleChoiceToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles MultipleChoiceToolStripMenuItem1.Click
        StarteAbfrage(True, 0)
    End Sub

    Private Sub NormalToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles NormalToolStripMenuItem2.Click
        StarteAbfrage(False, 2)
    End Sub

    Private Sub MultipleChoiceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MultipleChoiceToolStripMenuItem.Click
        StarteAbfrage(True, 2)
    End Sub

    Private Sub NormalToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles NormalToolStripMenuItem3.Click
        StarteAbfrage(False, 1)
    End Sub

    Private Sub MultipleChoiceToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles MultipleChoiceToolStripMenuItem2.Click
        StarteAbfrage(True, 1)
    End Sub

#End Region

    Private Sub FeedbackSendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FeedbackSendenToolStripMenuItem.Click
        ' Unlike the prompt when closing, this always asks and needs no Yes/No confirmation.
        FeedbackServer.SendFeedback(InputBox("Ihr Feedback"))
    End Sub

    Private Sub LHStoreToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LHStoreToolStripMenuItem.Click
        StoreWnd.ShowDialog()
    End Sub
End Class
