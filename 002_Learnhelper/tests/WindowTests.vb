''' <summary>
''' Covers three windows: Options must store values on OK and keep them on cancel, Help must show a
''' distinct text for each topic, and BearbeitenThema must create and edit topics. The Dialogs
''' callbacks read captured variables, the Ok flag and the Edit action. The tests change these
''' between menu clicks, so one callback can handle the same window differently each time it opens.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub OptionsOkStoresValuesAndCancelKeepsThem()
        Setup.Folder()
        ' The starting values False and 10 differ from both what OK sets (True, 3) and what cancel
        ' types (unchecked, 8), so each outcome can be told apart.
        My.Settings.TimeLimit = False
        My.Settings.TimeLimitAmount = 10
        Dim Ok As Boolean = True
        Using Dialogs As New Dialogs(Sub(w)
                                         Dim Window = CType(w, Options)
                                         Window.CheckBoxTimeLimit.Checked = Ok
                                         Window.NumericUpDownTimeLimitAmount.Value = If(Ok, 3, 8)
                                         If Ok Then Window.ButtonOK.PerformClick() Else Window.ButtonAbbrechen.PerformClick()
                                     End Sub), Main = Setup.StartMain()
            Main.OptionenToolStripMenuItem.PerformClick()
            Assert.True(My.Settings.TimeLimit)
            Assert.Equal(3, My.Settings.TimeLimitAmount)
            Dim Rows = File.ReadAllLines(Path.Combine(My.Settings.FileLocation, My.Settings.OptionStatFileName))
            ' OK must also append a row to the option statistics file carrying the new values in
            ' quoted form.
            Assert.Contains("""True"";""3"";""20""", Rows.Last)

            ' The cancel path unchecks the box and types 8, yet the settings must still read True
            ' and 3.
            Ok = False
            Main.OptionenToolStripMenuItem.PerformClick()
            Assert.True(My.Settings.TimeLimit)
            Assert.Equal(3, My.Settings.TimeLimitAmount)
        End Using
        ' Restores TimeLimit so later tests start without a time limit.
        My.Settings.TimeLimit = False
    End Sub

    <Fact>
    Public Sub HelpShowsItsOwnTextForEachTopic()
        Dim Texts As New List(Of String)
        Using Dialogs As New Dialogs(Sub(w)
                                         Texts.Add(CType(w, Help).TextBoxHelp.Text)
                                         w.Close()
                                     End Sub)
            For Each Thema In {"Main", "Interrogation", "Store"}
                My.Forms.Help.Zeige(Thema)
            Next
        End Using
        ' Three distinct texts mean no two topics share one; each is then checked for a word of
        ' its own.
        Assert.Equal(3, Texts.Distinct().Count())
        Assert.Contains("Gesammelte Daten", Texts(0))
        Assert.Contains("F4", Texts(1))
        Assert.Contains("Hochladen", Texts(2))
    End Sub

    <Fact>
    Public Sub NewTopicOpensInEditorAndEditedPairsAreSaved()
        Setup.Folder()
        ' Set before each menu click; the callback runs it on the editor and then clicks
        ' ButtonSpeichern.
        Dim Edit As Action(Of BearbeitenThema) = Nothing
        Using Dialogs As New Dialogs(Sub(w)
                                         If TypeOf w Is BearbeitenThema Then
                                             Edit(CType(w, BearbeitenThema))
                                             CType(w, BearbeitenThema).ButtonSpeichern.PerformClick()
                                         ElseIf TypeOf w Is AuswahlThema Then
                                             CType(w, AuswahlThema).OK()
                                         Else
                                             ' The remaining window asks for a name; its first
                                             ' text box gets "Tiere".
                                             Dialogs.FindTextBox(w).Text = "Tiere"
                                             w.DialogResult = DialogResult.OK
                                         End If
                                     End Sub), Main = Setup.StartMain()
            Edit = Sub(Editor)
                       Assert.Equal("Frage", Editor.TextBoxTitle1.Text)
                       ' A new topic must open with the title "Frage" and a single row before any
                       ' pairs are added.
                       Assert.Equal(1, Editor.DataGridView1.Rows.Count)
                       Editor.DataGridView1.Rows.Add("Hund", "dog")
                       Editor.DataGridView1.Rows.Add("Katze", "cat")
                   End Sub
            Main.NeuToolStripMenuItem.PerformClick()
            Assert.EndsWith("""Frage"";""Antwort""" & vbCrLf & """Hund"";""dog""" & vbCrLf & """Katze"";""cat""" & vbCrLf, File.ReadAllText(Path.Combine(My.Settings.FileLocation, "Tiere.lh")))

            Edit = Sub(Editor)
                       Editor.TextBoxTitle2.Text = "Englisch"
                       ' Row 1 holds Katze; its answer cell changes to "kitten" and a third pair
                       ' is added.
                       Editor.DataGridView1.Rows(1).Cells(1).Value = "kitten"
                       Editor.DataGridView1.Rows.Add("Maus", "mouse")
                   End Sub
            Main.BearbeitenToolStripMenuItem.PerformClick()
        End Using
        ' Reloading from disk shows that the changed title, the edited answer and the added pair
        ' were all saved.
        Dim Thema As New ThemaClass
        Assert.True(Thema.Laden("Tiere"))
        Assert.Equal("Englisch", Thema.Title2)
        Assert.Equal({"Hund", "Katze", "Maus"}, Thema.Fragen)
        Assert.Equal({"dog", "kitten", "mouse"}, Thema.Antworten)
    End Sub

End Class
