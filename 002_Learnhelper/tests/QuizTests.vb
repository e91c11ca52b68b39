''' <summary>
''' Runs whole quizzes through the main window's menu. A Dialogs helper answers each window on its
''' own thread: it picks the topic, chooses the asking direction, types or clicks the answers and
''' closes the quiz. Each test writes a fresh topic with WriteQuiz, starts Main, clicks a quiz mode
''' and waits for the result message. It then checks the newest row of the statistics file, the
''' saved files or the settings the quiz updated.
''' </summary>
Public Class QuizTests

    ''' <summary>Writes a topic of Count pairs "Frage N" -> "Antwort N" and returns the answers by question.</summary>
    Private Shared Function WriteQuiz(Name As String, Count As Integer, Optional Titles As String = """Frage"";""Antwort""") As Dictionary(Of String, String)
        ' Keys and values are numbered from 1. For example, Count 3 gives "Frage 1" -> "Antwort 1"
        ' up to "Frage 3" -> "Antwort 3".
        Dim Pairs = Enumerable.Range(1, Count).ToDictionary(Function(i) "Frage " & i, Function(i) "Antwort " & i)
        ' The first line is the column title row; each pair follows as "Frage 1";"Antwort 1", and
        ' WriteTopic joins the lines with CR LF.
        Setup.WriteTopic(Name, {Titles}.Concat(Pairs.Select(Function(p) """" & p.Key & """;""" & p.Value & """")).ToArray())
        Return Pairs
    End Function

    ''' <summary>
    ''' Handles the quiz's windows as a user does: picks the first topic, asks in the reversed
    ''' direction, and answers every question, the first Wrong ones wrongly. Asked collects the
    ''' questions in order; once it holds Count, the quiz is closed.
    ''' </summary>
    Private Shared Function Answering(Answers As Dictionary(Of String, String), Wrong As Integer, Asked As List(Of String), Optional Before As Action(Of Abfragen) = Nothing, Optional Count As Integer = Integer.MaxValue) As Action(Of Form)
        ' Dialogs calls this action for every window that is not a message box and not Main, on
        ' the window's own thread.
        Return Sub(w)
                   If TypeOf w Is AuswahlThema Then
                       CType(w, AuswahlThema).OK()
                   ElseIf TypeOf w Is AbfrageRichtung Then
                       ' The reversed direction shows answers as questions, which is why the
                       ' lookup below also searches by value.
                       CType(w, AbfrageRichtung).RadioButton2.Checked = True
                       CType(w, AbfrageRichtung).Button1.PerformClick()
                   ElseIf TypeOf w Is Abfragen Then
                       Dim Quiz = CType(w, Abfragen)
                       Dim Done As Boolean
                       ' Done becomes true when the quiz closes itself after its last question, so
                       ' the loop never reads a closed window.
                       AddHandler Quiz.FormClosing, Sub() Done = True
                       If Before IsNot Nothing Then Before(Quiz)
                       While Not Done AndAlso Asked.Count < Count
                           ' Only the first line of TextBox1 is the question text; anything below
                           ' it is not used for matching.
                           Dim Question = Quiz.TextBox1.Text.Split({vbNewLine}, StringSplitOptions.None)(0)
                           Asked.Add(Question)
                           ' A key match means normal direction. Otherwise the shown text is an
                           ' answer and the expected reply is its key; for example, "Antwort 2"
                           ' expects "Frage 2".
                           Dim Right = If(Answers.ContainsKey(Question), Answers(Question), Answers.First(Function(p) p.Value = Question).Key)
                           ' Counting from 1, the first Wrong questions get "falsch"; with Wrong
                           ' 9, questions 1 to 9 are answered wrongly.
                           Dim Given = If(Asked.Count <= Wrong, "falsch", Right)
                           If Quiz.TextBox2.Visible Then
                               Quiz.TextBox2.Text = Given
                           Else
                               ' The condition holds when a button's text equals the right answer
                               ' exactly as often as the given answer does. A correct reply
                               ' therefore picks the right button, and a wrong one picks the first
                               ' other button.
                               Dim Choice = Quiz.Panel1.Controls.OfType(Of RadioButton).First(Function(r) (r.Text = Right) = (Given = Right))
                               Choice.Checked = True
                           End If
                           Quiz.Button1.PerformClick()
                       End While
                       ' This is reached when Count questions have been answered. With Answer set
                       ' to Yes, the "Wirklich beenden?" prompt that follows is confirmed.
                       If Not Done Then Quiz.Close()
                   End If
               End Sub
    End Function

    Private Shared Function LastStatRow() As String
        ' Each finished quiz appends one row, so the last line belongs to the quiz that just
        ' ended.
        Return File.ReadAllLines(Path.Combine(My.Settings.FileLocation, My.Settings.StatFileName)).Last
    End Function

    <Fact>
    Public Sub NormalTypedQuizEvaluatesAndWritesStatistics()
        Setup.Folder()
        ' Starting the best streak at 0 lets six right answers in a row raise it to exactly 6.
        My.Settings.LHJumpMax = 0
        Dim Asked As New List(Of String)
        Dim Answers = WriteQuiz("Mathe", 6)
        Using Dialogs As New Dialogs(Answering(Answers, 0, Asked)), Main = Setup.StartMain()
            Main.NormalToolStripMenuItem1.PerformClick()
            Assert.Contains("Korrekt:" & vbTab & vbTab & "6 / 6", Dialogs.WaitFor("Auswertung:"))
            Dialogs.WaitFor("LH-Sprung von 6")
        End Using
        Assert.Equal(6, Asked.Distinct().Count())
        ' Row fields: date, topic, mode, correct, total, percent, grade, duration, run state.
        Assert.Matches("^""[^""]+"";""Mathe"";""Normal - Normal"";""6"";""6"";""100"";""6"";""0:0:\d+"";""Vollständiger Durchlauf""$", LastStatRow())
        Assert.True(File.Exists(Path.Combine(My.Settings.FileLocation, "MatheIrStat.lhstat")))
        Assert.Equal(6, My.Settings.LHJumpMax)
    End Sub

    <Fact>
    Public Sub TypedQuizShowsTheAnswerBoxBetweenQuestionAndResult()
        Setup.Folder()
        Dim Apart As Boolean
        Dim Measure As Action(Of Abfragen) = Sub(Quiz) Apart = Quiz.TextBox1.Bottom <= Quiz.TextBox2.Top AndAlso Quiz.TextBox2.Bottom <= Quiz.TextBox3.Top
        ' Count 0 skips the answer loop, so Measure runs and the quiz is closed at once; Answer
        ' Yes confirms the close.
        Using Dialogs As New Dialogs(Answering(WriteQuiz("Chemie", 3), 0, New List(Of String), Measure, 0)) With {.Answer = MsgBoxResult.Yes}, Main = Setup.StartMain()
            Main.NormalToolStripMenuItem1.PerformClick()
        End Using
        Assert.True(Apart)
    End Sub

    <Fact>
    Public Sub QuizEndedEarlyAfterACompleteOneIsRecordedAsEndedEarly()
        Setup.Folder()
        ' Alle-Einmal asks all 7 questions; the Normal quiz after it is closed after 6 answers.
        Using Dialogs As New Dialogs(Answering(WriteQuiz("Physik", 7), 0, New List(Of String), Count:=13)) With {.Answer = MsgBoxResult.Yes}, Main = Setup.StartMain()
            Main.NormalToolStripMenuItem3.PerformClick()
            Assert.EndsWith("""Vollständiger Durchlauf""", LastStatRow())
            ' Asked already holds 7 questions, so with Count 13 this quiz is closed after 6
            ' answers.
            Main.NormalToolStripMenuItem1.PerformClick()
            Dialogs.WaitFor("Wirklich beenden?")
        End Using
        Assert.Matches("""Normal - Normal"";""6"";""6"";.*""Vorzeitig beendet""$", LastStatRow())
    End Sub

    <Fact>
    Public Sub TestMultipleChoiceQuizAsksInChosenDirectionAndGivesGrade()
        Setup.Folder()
        My.Settings.TestModeQuestionCount = 7
        Dim Asked As New List(Of String)
        Dim Answers = WriteQuiz("Englisch", 9, """Deutsch"";""Englisch""")
        Using Dialogs As New Dialogs(Answering(Answers, 0, Asked)), Main = Setup.StartMain()
            Main.MultipleChoiceToolStripMenuItem.PerformClick()
            Dialogs.WaitFor("Sie haben in diesem Test eine 6.")
        End Using
        My.Settings.TestModeQuestionCount = 20
        Assert.Equal(7, Asked.Count)
        ' In the reversed direction every question shown is an answer text.
        Assert.All(Asked, Sub(q) Assert.StartsWith("Antwort", q))
        Assert.Contains("""Test - Multiplechoice"";""7"";""7""", LastStatRow())
    End Sub

    <Fact>
    Public Sub AllOnceQuizAsksEachQuestionOnceAndSavesWrongAnswers()
        Setup.Folder()
        Dim Asked As New List(Of String)
        Dim Answers = WriteQuiz("Latein", 12)
        ' Button4 is clicked before any answer, so the remaining-questions message reads "Noch 12
        ' Fragen".
        Dim Before As Action(Of Abfragen) = Sub(Quiz) Quiz.Button4.PerformClick()
        Using Dialogs As New Dialogs(Answering(Answers, 9, Asked, Before)) With {.Answer = MsgBoxResult.Yes}, Main = Setup.StartMain()
            Main.NormalToolStripMenuItem3.PerformClick()
            Dialogs.WaitFor("Noch 12 Fragen")
            ' Answer Yes accepts saving the wrongly answered pairs as a new topic.
            Dialogs.WaitFor("Wollen Sie die falschen Antworten")
        End Using
        Assert.Equal(Answers.Keys.OrderBy(Function(q) q), Asked.OrderBy(Function(q) q))
        ' With 9 of 12 wrong, the row shows 3 right out of 12.
        Assert.Contains("""Alle-Einmal - Normal"";""3"";""12""", LastStatRow())
        Dim WrongFile = Directory.GetFiles(My.Settings.FileLocation, "LateinFalsch*.lh").Single()
        Dim Wrong As New ThemaClass
        Assert.True(Wrong.Laden(Path.GetFileNameWithoutExtension(WrongFile)))
        ' The wrong file holds exactly the first nine questions asked, compared without regard to
        ' order.
        Assert.Equal(Asked.Take(9).OrderBy(Function(q) q), Wrong.Fragen.OrderBy(Function(q) q))
    End Sub

    <Fact>
    Public Sub TimeLimitGradesAQuestionWhenItsTimeRunsOut()
        Setup.Folder()
        My.Settings.TimeLimit = True
        ' No answer is ever typed, so each of the 3 questions is graded empty after 1 second,
        ' giving 0 / 3.
        My.Settings.TimeLimitAmount = 1
        WriteQuiz("Zeit", 3)
        Using Dialogs As New Dialogs(Sub(w) If TypeOf w Is AuswahlThema Then CType(w, AuswahlThema).OK()), Main = Setup.StartMain()
            Main.NormalToolStripMenuItem3.PerformClick()
            Assert.Contains("0 / 3", Dialogs.WaitFor("Auswertung:"))
        End Using
        My.Settings.TimeLimit = False
    End Sub

End Class
