''' <summary>
''' Runs a modal quiz over one loaded topic and scores it. The user answers either by typing or by
''' picking one of six radio buttons. Zeige loads the topic through Laden, sets up the layout and
''' timers, and blocks in ShowDialog. When the dialog closes, it reports the score, grade, streak
''' and duration and logs a statistics line. While the form is open, Load asks the first question,
''' Ueberpruefen grades each answer and then either advances through Thema.NexteFrage or closes the
''' form, and SetNewText fills the controls for the current question. TimerTK counts seconds and,
''' when a time limit is set, submits the answer by itself once the limit is reached.
''' </summary>
Public Class Abfragen

    ''' <summary>
    ''' Count of correct answers in this run; reset in Laden and used as the numerator of percentage
    ''' and grade.
    ''' </summary>
    Private Richtige As Integer
    ''' <summary>
    ''' Count of answered questions in this run, including timed-out ones; reset in Laden, and a
    ''' value of zero skips the whole evaluation in Zeige.
    ''' </summary>
    Private Gesamt As Integer

    ''' <summary>
    ''' Set True only when Ueberpruefen runs out of questions, so that FormClosing closes the form
    ''' without asking for confirmation.
    ''' </summary>
    Private BeendenGewollt As Boolean

    Private Thema As ThemaClass

    ''' <summary>
    ''' Set while a message box has just been shown, so the key release that dismissed it is not
    ''' taken as Enter or Escape by KeyUp; Timer1 clears it again.
    ''' </summary>
    Private FensterOffen As Boolean
    Private Fullscreen As Boolean

    Private MultipleChoice As Boolean
    Private InterrogationMode As Integer

    ''' <summary>
    ''' Stays True unless Ueberpruefen reaches the natural end, so closing by Escape or Button2 is
    ''' logged as ended early.
    ''' </summary>
    Private VorzeitigBeendet As Boolean = True

    Private WindowTitle As String
    ''' <summary>
    ''' Current run of consecutive correct answers; reset to zero on every wrong answer.
    ''' </summary>
    Private LHJumpNow As Integer
    ''' <summary>
    ''' Longest streak reached in this run; compared with the stored best in My.Settings after the
    ''' dialog closes.
    ''' </summary>
    Private LHJumpMax As Integer

    Private Duration As Integer 'in seconds
    ''' <summary>
    ''' Seconds spent on the current question; reset after each answer and compared against
    ''' TimeLimitAmount.
    ''' </summary>
    Private DurationQuestion As Integer

    'Interrogationmode =
    '0: Normal
    '1: Alle-Einmal
    '2 : Test

    Public Sub Zeige(ByVal ThemaName As String, ByVal MultipleChoiceArg As Boolean, ByVal InterrogationModeArg As Integer, ByVal FullScreenArg As Boolean)

        ' A topic that fails to load shows nothing, and no state of this call is changed.
        If Not Laden(ThemaName) Then
            Exit Sub
        End If

        ' Fullscreen is set before WindowState changes, so SizeChanged sees a matching state and
        ' does not toggle again.
        Fullscreen = FullScreenArg

        MultipleChoice = MultipleChoiceArg
        InterrogationMode = InterrogationModeArg

        If Fullscreen Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        If MultipleChoice Then
            Me.RadioButton1.Visible = True
            Me.RadioButton2.Visible = True
            Me.RadioButton3.Visible = True
            Me.RadioButton4.Visible = True
            Me.RadioButton5.Visible = True
            Me.RadioButton6.Visible = True
            Me.TextBox2.Visible = False
            ' The panel is 50 pixels taller in multiple-choice mode to fit the three rows of radio
            ' buttons, matching the 50-pixel window difference in ToggleFullScreen.
            Me.Panel1.Size = New System.Drawing.Size(480, 294)
        Else
            Me.RadioButton1.Visible = False
            Me.RadioButton2.Visible = False
            Me.RadioButton3.Visible = False
            Me.RadioButton4.Visible = False
            Me.RadioButton5.Visible = False
            Me.RadioButton6.Visible = False
            Me.TextBox2.Visible = True
            Me.Panel1.Size = New System.Drawing.Size(480, 244)
        End If

        If My.Settings.TimeLimit Then
            Me.ProgressBar1.Maximum = My.Settings.TimeLimitAmount
        Else
            Me.ProgressBar1.Visible = False
        End If

        ' A mode outside 0 to 2 leaves WindowTitle as it was from a previous call.
        Select Case InterrogationMode
            Case 0
                WindowTitle = "Abfragen - Normal"
            Case 1
                WindowTitle = "Abfragen - Alle-Einmal"
            Case 2
                WindowTitle = "Abfragen - Test"
        End Select

        Me.Text = WindowTitle

        ' Per-run counters are reset here because the same form instance is shown again by later
        ' Zeige calls.
        Duration = 0
        DurationQuestion = 0
        VorzeitigBeendet = True
        TextBox1.BackColor = Color.White
        TimerTK.Enabled = True

        LHJumpNow = 0
        LHJumpMax = 0

        ' Blocks until the form closes, so everything below evaluates the finished run.
        Me.ShowDialog()

        TimerTK.Enabled = False
        TextBox1.BackColor = Color.White

        If LHJumpMax > 0 Then 'LHJump Auswerten
            MsgBox("Sie haben einen LH-Sprung von " & LHJumpMax & " geschafft.")
        End If
        ' Keeps the best streak across runs in the user settings.
        If LHJumpMax > My.Settings.LHJumpMax Then
            My.Settings.LHJumpMax = LHJumpMax
        End If

        ' The guard prevents division by zero; the grade maps 0 to 100 percent onto 1 to 6, e.g. 7
        ' of 10 correct gives 7/10*5+1 = 4.5.
        If Gesamt > 0 Then 'Auswerten
            Thema.SpeichereWertigkeit()
            If InterrogationMode = 2 Then
                MsgBox("Sie haben in diesem Test eine " & Math.Round(Richtige / Gesamt * 5 + 1, 2) & ".")
            End If
            MsgBox("Auswertung:" & vbNewLine _
                   & "Korrekt:" & vbTab & vbTab & Richtige.ToString & " / " & Gesamt.ToString & vbNewLine _
                   & "Prozentsatz:" & vbTab & Math.Round(Richtige * 100 / Gesamt, 2) & "%" & vbNewLine _
                   & "Note:" & vbTab & vbTab & Math.Round(Richtige / Gesamt * 5 + 1, 2) & vbNewLine _
                   & "Dauer:" & vbTab & vbTab & DurationFormat(Duration))
            Dim Modus As String
            ' Results are logged only when more than five questions were asked.
            If Thema.NumGestellteFragen > 5 Then
                Modus = "Normal"
                Select Case InterrogationMode
                    Case 0
                        Modus = "Normal"
                    Case 1
                        Modus = "Alle-Einmal"
                    Case 2
                        Modus = "Test"
                End Select
                If MultipleChoice Then
                    Modus &= " - Multiplechoice"
                Else
                    Modus &= " - Normal"
                End If
                Dim Completed As String = "Vollständiger Durchlauf"
                If VorzeitigBeendet Then
                    Completed = "Vorzeitig beendet"
                End If
                ' One record of quoted fields separated by semicolons: timestamp, topic, mode,
                ' correct, total, percent, grade, duration and completion state.
                Statistic.WriteStat("""" & Date.Now.ToString & """;""" & ThemaName & """;""" & Modus & """;""" & Richtige.ToString & """;""" & Gesamt.ToString & """;""" & Math.Round(Richtige * 100 / Gesamt, 2).ToString & """;""" & Math.Round(Richtige / Gesamt * 5 + 1, 2).ToString & """;""" & DurationFormat(Duration) & """;""" & Completed & """")
                ' Offers saving the wrong answers only for longer runs (more than 10 questions
                ' asked) with more than 8 wrong answers collected.
                If Thema.NumGestellteFragen > 10 And Thema.FalscheAntwortenGesamt.Count > 8 Then
                    If MsgBox("Wollen Sie die falschen Antworten in einer seperaten Datei Speichern, um diese gezielt zu üben?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Thema.SpeichereFalscheAntworten()
                        Statistic.WriteMixedStat("Wrong answers saved")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a fresh ThemaClass on each call, so no questions carry over from a previous run;
    ''' returns False when the topic cannot be loaded.
    ''' </summary>
    Public Function Laden(ByVal ThemaName As String) As Boolean
        Thema = New ThemaClass
        If Thema.Laden(ThemaName) Then
            Richtige = 0
            Gesamt = 0
            ' Recognised German or English column titles fix the direction automatically:
            ' answer-then-question is swapped, so that Fragen always holds what is shown and
            ' Antworten what is checked.
            If (Thema.Title1 = "Antwort" Or Thema.Title1 = "Answer") And (Thema.Title2 = "Frage" Or Thema.Title2 = "Question") Then
                Thema.Swap()
            ElseIf (Thema.Title1 = "Frage" Or Thema.Title1 = "Question") And (Thema.Title2 = "Antwort" Or Thema.Title2 = "Answer") Then
                'Fragen 
            Else
                ' With unknown titles the user chooses the direction, and a True result swaps the
                ' columns.
                If AbfrageRichtung.Zeige(Thema.Title1, Thema.Title2) Then
                    Thema.Swap()
                End If
            End If


            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Any close not caused by the end of the quiz asks for confirmation; FensterOffen is set so
    ''' that releasing the key that answers the box is ignored.
    ''' </summary>
    Private Sub Abfragen_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not BeendenGewollt Then
            FensterOffen = True
            e.Cancel = (MsgBox("Wirklich beenden?", MsgBoxStyle.YesNo) = MsgBoxResult.No)
        End If
    End Sub

    ''' <summary>
    ''' Works on KeyUp, so the first key release after a message box is swallowed while FensterOffen
    ''' is set, and Timer1 then re-enables normal handling.
    ''' </summary>
    Private Sub Abfragen_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not FensterOffen Then
            If e.KeyCode = Keys.Enter Then
                Ueberpruefen()
            ElseIf e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        Else
            Timer1.Enabled = True
        End If

        ' The function keys are handled whether or not FensterOffen is set.
        If e.KeyCode = Keys.F1 Then
            Help.Zeige("Interrogation")
            Statistic.WriteMixedStat("Help opened (F1)")
        End If
        If e.KeyCode = Keys.F2 Then
            Button1.Visible = Not Button1.Visible
            Button2.Visible = Not Button2.Visible
            Button4.Visible = Not Button4.Visible
            Statistic.WriteMixedStat("Button-visibility changed (F2)")
        End If
        If e.KeyCode = Keys.F11 Then
            ToggleFullScreen()
            Statistic.WriteMixedStat("Fullscreen changed (F11)")
        End If
        If e.KeyCode = Keys.F4 Then
            ShowCountOfQuestions()
            Statistic.WriteMixedStat("Count of Questions showed (F4)")
        End If
    End Sub

    ''' <summary>
    ''' Sets FensterOffen because it shows a message box whose dismissing key must not submit an
    ''' answer.
    ''' </summary>
    Public Sub ShowCountOfQuestions()
        FensterOffen = True
        Select Case InterrogationMode
            Case 0
                ' Estimate for normal mode: each pending wrong answer counts twice, plus the
                ' unasked questions, plus the current one; e.g. 20 questions, 12 asked and 3 wrong
                ' gives 3*2+8+1 = 15.
                MsgBox("Voraussichtlich noch " & (Thema.FalscheAntworten.Count * 2 + (Thema.Fragen.Count - Thema.NumGestellteFragen) + 1) & " Fragen")
            Case 1
                MsgBox("Noch " & (Thema.Fragen.Count - Gesamt) & " Fragen")
            Case 2
                ' Test mode stops at the smaller of the configured count and the topic size; e.g.
                ' a setting of 10, 30 questions and 4 answered gives 6.
                MsgBox("Noch " & (Math.Min(My.Settings.TestModeQuestionCount, Thema.Fragen.Count) - Gesamt) & " Fragen")
        End Select
    End Sub

    Private Sub Abfragen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BeendenGewollt = False
        FensterOffen = False

        TextBox3.Text = ""
        ' Seeds Rnd, which SetNewText uses to place the correct answer.
        Randomize()

        ' A question must be picked before SetNewText reads GestellteFrage.
        Thema.NexteFrage(InterrogationMode)
        SetNewText()

        ' The EndsWith check keeps a greeting from being appended to a title that already ends in
        ' one.
        If Now.Month = 12 And Now.Day >= 23 And Now.Day <= 26 And Not Me.Text.EndsWith("!") Then
            Me.Text = Me.Text & " - Merry Christmas!"
        End If
        If ((Now.Month = 12 And Now.Day = 31) Or (Now.Month = 1 And Now.Day = 1)) And Not Me.Text.EndsWith("!") Then
            Me.Text = Me.Text & " - Happy New Year!"
        End If
    End Sub

    Private Sub Abfragen_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Fullscreen Then
            ' Centres the panel in the maximised window. In fullscreen the action buttons are
            ' hidden (F2 shows them) and Button5 offers the way back.
            Panel1.Location = New Point(Me.Width / 2 - Panel1.Width / 2, Me.Height / 2 - Panel1.Height / 2)
            Button1.Visible = False
            Button2.Visible = False
            Button4.Visible = False
            Button5.Visible = True
        Else
            Panel1.Location = New Point(12, 75)
            Button1.Visible = True
            Button2.Visible = True
            Button4.Visible = True
            Button5.Visible = False
        End If

        ' Places buttons 4 to 6 as a second column starting at half the panel width, each on the
        ' same row as buttons 1 to 3.
        RadioButton4.Location = New Point(Panel1.Width / 2, RadioButton1.Location.Y)
        RadioButton5.Location = New Point(RadioButton4.Location.X, RadioButton2.Location.Y)
        RadioButton6.Location = New Point(RadioButton5.Location.X, RadioButton3.Location.Y)

        RadioButton1.Focus()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Ueberpruefen()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Public Sub Ueberpruefen()
        Dim Antwort As String

        If MultipleChoice Then
            ' If none of the first five is checked, the sixth is taken. SetNewText always checks
            ' RadioButton1, so some choice exists.
            If RadioButton1.Checked Then
                Antwort = RadioButton1.Text
            ElseIf RadioButton2.Checked Then
                Antwort = RadioButton2.Text
            ElseIf RadioButton3.Checked Then
                Antwort = RadioButton3.Text
            ElseIf RadioButton4.Checked Then
                Antwort = RadioButton4.Text
            ElseIf RadioButton5.Checked Then
                Antwort = RadioButton5.Text
            Else
                Antwort = RadioButton6.Text
            End If
        Else
            Antwort = TextBox2.Text
        End If

        ' A correct answer raises the score and the streak and turns the form green; a wrong one
        ' resets the streak and turns it orange-red.
        If Thema.Ueberpruefen(Antwort, MultipleChoice) Then
            Richtige += 1
            Me.BackColor = Color.LightGreen
            TextBox3.Text = "Resultat:" & vbTab & vbTab & "Richtig"
            LHJumpNow += 1
            If LHJumpNow > LHJumpMax Then
                LHJumpMax = LHJumpNow
            End If
        Else
            Me.BackColor = Color.FromArgb(240, 115, 77)
            TextBox3.Text = "Resultat" & vbTab & vbTab & "Falsch"
            LHJumpNow = 0
        End If

        ' The feedback is built before NexteFrage changes GestellteFrage, so it shows the question
        ' just answered.
        TextBox3.Text &= vbNewLine & "Frage:" & vbTab & vbTab & Thema.Fragen.Item(Thema.GestellteFrage)
        TextBox3.Text &= vbNewLine & "Gegebene Antwort:" & vbTab & Antwort
        TextBox3.Text &= vbNewLine & "Richtige Antwort:" & vbTab & Thema.Antworten.Item(Thema.GestellteFrage)

        DurationQuestion = 0
        TextBox1.BackColor = Color.White

        ' This empties the time-limit bar. Its Step is 1 and its Maximum is TimeLimitAmount, so
        ' it fills in one step per second and is full when the time runs out.
        ProgressBar1.Value = 0

        ' Counted before the test below, so the test compares the number answered including this
        ' one.
        Gesamt += 1
        ' Normal mode continues while unasked questions or pending wrong answers remain, mode 1
        ' until each question is answered once, and test mode until the smaller of the configured
        ' count and the topic size.
        If (InterrogationMode = 0 And (Thema.NumGestellteFragen < Thema.Fragen.Count Or Thema.FalscheAntworten.Count > 0)) _
            Or (InterrogationMode = 1 And Gesamt < Thema.Fragen.Count) _
            Or (InterrogationMode = 2) And (Gesamt < My.Settings.TestModeQuestionCount And Gesamt < Thema.Fragen.Count) Then
            Thema.NexteFrage(InterrogationMode)
        Else
            ' The natural end marks the run complete and sets BeendenGewollt, so FormClosing does
            ' not ask.
            VorzeitigBeendet = False
            BeendenGewollt = True
            Me.Close()
        End If
        SetNewText()
    End Sub

    Public Sub SetNewText()
        If MultipleChoice Then
            ' Pre-checking the first button guarantees that Ueberpruefen always finds a choice.
            RadioButton1.Checked = True
            RadioButton1.Focus()
            ' Each ElseIf draws a new Rnd, so the chained thresholds give each slot about one
            ' sixth: slot 1 0.166, slot 2 0.834*0.2 ≈ 0.167, slot 3 ≈ 0.167, slot 4 ≈ 0.165, slots
            ' 5 and 6 ≈ 0.168 each.
            If Rnd() < 0.166 Then
                RadioButton1.Text = Thema.Antworten.Item(Thema.GestellteFrage)
                RadioButton2.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton3.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton4.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton5.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton6.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
            ElseIf Rnd() < 0.2 Then
                RadioButton1.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton2.Text = Thema.Antworten.Item(Thema.GestellteFrage)
                RadioButton3.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton4.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton5.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton6.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
            ElseIf Rnd() < 0.25 Then
                RadioButton1.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton2.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton3.Text = Thema.Antworten.Item(Thema.GestellteFrage)
                RadioButton4.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton5.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton6.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
            ElseIf Rnd() < 0.33 Then
                RadioButton1.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton2.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton3.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton4.Text = Thema.Antworten.Item(Thema.GestellteFrage)
                RadioButton5.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton6.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
            ElseIf Rnd() < 0.5 Then
                RadioButton1.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton2.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton3.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton4.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton5.Text = Thema.Antworten.Item(Thema.GestellteFrage)
                RadioButton6.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
            Else
                RadioButton1.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton2.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton3.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton4.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton5.Text = Thema.Antworten.Item(Thema.GetRandomAnswer())
                RadioButton6.Text = Thema.Antworten.Item(Thema.GestellteFrage)
            End If
        Else
            ' Clears the previous typed answer and puts the cursor in the input box.
            TextBox2.Text = ""
            TextBox2.Select()
        End If
        TextBox1.Text = Thema.Fragen.Item(Thema.GestellteFrage)

        Dim Twins As List(Of Integer)
        ' The answer of each entry that GetTwins returns for this question is listed as a wrong
        ' solution, to tell those entries apart.
        Twins = Thema.GetTwins(Thema.GestellteFrage)
        If Twins.Count > 0 Then
            TextBox1.Text &= vbNewLine & "Die Lösung lautet jedoch nicht:"
            For Each Element As Integer In Twins
                TextBox1.Text &= vbNewLine & """" & Thema.Antworten.Item(Element) & """"
            Next
        End If

    End Sub

    ''' <summary>
    ''' The question display passes focus back to the active input, either the checked radio button
    ''' or TextBox2, so that keys keep reaching the answer.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        If MultipleChoice Then
            If RadioButton1.Checked Then
                RadioButton1.Focus()
            ElseIf RadioButton2.Checked Then
                RadioButton2.Focus()
            ElseIf RadioButton3.Checked Then
                RadioButton3.Focus()
            ElseIf RadioButton4.Checked Then
                RadioButton4.Focus()
            ElseIf RadioButton5.Checked Then
                RadioButton5.Focus()
            Else
                RadioButton6.Focus()
            End If
        Else
            TextBox2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same redirection as for TextBox1, for the feedback display.
    ''' </summary>
    Private Sub TextBox3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        If MultipleChoice Then
            If RadioButton1.Checked Then
                RadioButton1.Focus()
            ElseIf RadioButton2.Checked Then
                RadioButton2.Focus()
            ElseIf RadioButton3.Checked Then
                RadioButton3.Focus()
            ElseIf RadioButton4.Checked Then
                RadioButton4.Focus()
            ElseIf RadioButton5.Checked Then
                RadioButton5.Focus()
            Else
                RadioButton6.Focus()
            End If
        Else
            TextBox2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' One-shot: ends the key-suppression window started in KeyUp and stops itself.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        FensterOffen = False
        Timer1.Enabled = False
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ShowCountOfQuestions()
        Statistic.WriteMixedStat("Count of Questions showed (Button)")
    End Sub

    ''' <summary>
    ''' Keeps Fullscreen in step with the window state: maximising from the title bar enters
    ''' fullscreen, restoring leaves it. ToggleFullScreen changes WindowState again, but by then the
    ''' flag already matches, so this does not loop.
    ''' </summary>
    Private Sub Abfragen_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If Me.WindowState = FormWindowState.Maximized Then
            If Not Fullscreen Then
                ToggleFullScreen()
            End If
        Else
            If Fullscreen Then
                ToggleFullScreen()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fullscreen means borderless, maximised and the panel centred. Normal mode restores a fixed
    ''' size (50 pixels taller for multiple choice) centred on the primary screen's working area.
    ''' </summary>
    Public Sub ToggleFullScreen()
        Fullscreen = Not Fullscreen
        If Fullscreen Then
            Statistic.WriteMixedStat("Fullscreen toggled to fullscreen")
            Me.FormBorderStyle = FormBorderStyle.None
            Me.WindowState = FormWindowState.Maximized
            Me.Location = New Point(0, 0)
            Panel1.Location = New Point(Me.Width / 2 - Panel1.Width / 2, Me.Height / 2 - Panel1.Height / 2)
            Button1.Visible = False
            Button2.Visible = False
            Button4.Visible = False
            Button5.Visible = True
        Else
            Statistic.WriteMixedStat("Fullscreen toggled to normal mode")
            Me.WindowState = FormWindowState.Normal
            If MultipleChoice Then
                Me.Size = New Size(500, 420)
            Else
                Me.Size = New Size(500, 370)
            End If
            Me.FormBorderStyle = FormBorderStyle.Fixed3D
            Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
            Panel1.Location = New Point(12, 75)
            Button1.Visible = True
            Button2.Visible = True
            Button4.Visible = True
            Button5.Visible = False
        End If
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ToggleFullScreen()
    End Sub

    ''' <summary>
    ''' Each tick adds one second to both the run time and the question time; the label shows both
    ''' and the best streak.
    ''' </summary>
    Private Sub TimerTK_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTK.Tick
        Duration += 1
        DurationQuestion += 1
        Me.Label1.Text = "[" & DurationFormat(Duration) & "] [" & DurationFormat(DurationQuestion) & "] .:LH-Sprung: " & LHJumpMax & ":."
        If My.Settings.TimeLimit Then
            ' Fades the question box from white towards red-orange over the limit; e.g. with a
            ' limit of 10, green drops by 15 and blue by 25 per tick, reaching (255, 105, 5) after
            ' 10 ticks. Ueberpruefen resets it to white.
            Me.TextBox1.BackColor = Drawing.Color.FromArgb(Me.TextBox1.BackColor.A, Me.TextBox1.BackColor.R, Me.TextBox1.BackColor.G - Math.Floor(150 / My.Settings.TimeLimitAmount), Me.TextBox1.BackColor.B - Math.Floor(250 / My.Settings.TimeLimitAmount))
            Me.ProgressBar1.PerformStep()
            ' When the limit is reached, whatever is currently entered or selected is submitted as
            ' the answer. The label then shows the timeout message until the next tick.
            If DurationQuestion >= My.Settings.TimeLimitAmount Then
                Ueberpruefen()
                Me.Label1.Text = "Zeit abgelaufen"
            End If
        End If
    End Sub
    'Macht aus einer Dauer in Sekunden einen Zeitstring
    Public Function DurationFormat(ByVal Dur As Integer) As String
        ' Splits the seconds by floor division into hours, minutes and seconds, without zero
        ' padding; e.g. 3725 gives "1:2:5".
        Dim Hours As Integer = Math.Floor(Dur / 3600)
        Dim Mins As Integer = Math.Floor((Dur - Hours * 3600) / 60)
        Dim Secs As Integer = Dur - Hours * 3600 - Mins * 60
        Return Hours & ":" & Mins & ":" & Secs
    End Function
End Class
