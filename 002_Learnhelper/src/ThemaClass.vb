Option Explicit On
Option Strict On

Public Class ThemaClass
    ''' <summary>
    ''' Fragen and Antworten are parallel lists. The entry at index i of each forms one card. Every
    ''' index-based member (GestellteFrage, the asked and wrong lists, AddWertigkeit, GetTwins)
    ''' relies on both lists keeping the same length and order.
    ''' </summary>
    Public Fragen As List(Of String)
    Public Antworten As List(Of String)
    ''' <summary>
    ''' Indices of cards already shown since Laden. NexteFrageNormal and NexteFrageAllOnce check it
    ''' to avoid asking a card again.
    ''' </summary>
    Public GestellteFragen As List(Of Integer)
    ''' <summary>
    ''' Indices answered wrongly and not yet answered again. Ueberpruefen removes the current index
    ''' before checking, so a later correct answer clears it. NexteFrageNormal allows these cards to
    ''' be asked again.
    ''' </summary>
    Public FalscheAntworten As List(Of Integer)
    ''' <summary>
    ''' Every index answered wrongly at least once since Laden, with no duplicates.
    ''' SpeichereFalscheAntworten writes exactly these cards out.
    ''' </summary>
    Public FalscheAntwortenGesamt As List(Of Integer)
    Public Title1 As String
    Public Title2 As String
    Public ThemaName As String
    ''' <summary>
    ''' Holds the whole first line of the file when it starts with &lt;meta&gt;, otherwise a
    ''' generated header. Speichern and SpeichereFalscheAntworten write it back as the first line.
    ''' </summary>
    Public Meta As String
    ''' <summary>
    ''' Score per card, keyed by the hash code of question text followed by answer text and also by
    ''' the hash of answer followed by question. This way the card has a score in either direction
    ''' after Swap. AddWertigkeit keeps values between -10 and 10.
    ''' </summary>
    Private Wertigkeit As Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' The previous GestellteFrage, kept so NexteFrageNormal can avoid showing the same card twice
    ''' in a row.
    ''' </summary>
    Public LetzteFrage As Integer
    ''' <summary>
    ''' Index of the card currently being asked. Ueberpruefen, GetRandomAnswer and the selection
    ''' routines all read it.
    ''' </summary>
    Public GestellteFrage As Integer
    ''' <summary>
    ''' Incremented by NexteFrage after every pick. NexteFrageNormal decrements it again when it
    ''' repeats a card, so in that mode it counts distinct cards.
    ''' </summary>
    Public NumGestellteFragen As Integer
    ''' <summary>
    ''' Attempts made by the current random search. Each search loop also stops after 1,000,000
    ''' tries, so it ends even when no card meets the condition.
    ''' </summary>
    Private SearchCount As Integer

    '---------------------------------------------------------
    ' Laden eines Themas, Parameter 'Thema' ist der Dateiname
    '---------------------------------------------------------
    Public Function Laden(ByVal Thema As String) As Boolean
        ' Kept so that SpeichereWertigkeit, Speichern and SpeichereFalscheAntworten can build
        ' their file names later. It is set even when loading then fails.
        ThemaName = Thema
        '---------------------------------------------------------
        ' Datenvorbereitung
        '---------------------------------------------------------
        If Fragen Is Nothing Then Fragen = New List(Of String)
        ' The lists are created on the first call and only cleared on later calls, so the same
        ' list objects are reused across reloads.
        If Antworten Is Nothing Then Antworten = New List(Of String)
        If Wertigkeit Is Nothing Then Wertigkeit = New Dictionary(Of Integer, Integer)
        If GestellteFragen Is Nothing Then GestellteFragen = New List(Of Integer)
        If FalscheAntworten Is Nothing Then FalscheAntworten = New List(Of Integer)
        If FalscheAntwortenGesamt Is Nothing Then FalscheAntwortenGesamt = New List(Of Integer)
        '---------------------------------------------------------
        ' Daten bereinigen
        '---------------------------------------------------------
        GestellteFragen.Clear()
        FalscheAntworten.Clear()
        FalscheAntwortenGesamt.Clear()
        Fragen.Clear()
        Antworten.Clear()
        Wertigkeit.Clear()
        '---------------------------------------------------------
        ' Variablen für Daten
        '---------------------------------------------------------
        Dim Strings() As String ' Lesedatei in Zeilen
        ' Quote becomes a double quote when the rows are wrapped in quotes and otherwise stays
        ' empty. This lets the same split and trim code below handle both formats.
        Dim Quote As String = ""
        Dim Line() As String
        Dim i As Integer
        '---------------------------------------------------------
        ' Daten auslesen
        '---------------------------------------------------------
        Try
            '---------------------------------------------------------
            ' Daten einlesen und aufspliten
            '---------------------------------------------------------
            Strings = My.Computer.FileSystem.ReadAllText(My.Settings.FileLocation & "\" & Thema & ".lh", System.Text.Encoding.Default).Split(New Char() {Chr(10), Chr(13)}, System.StringSplitOptions.RemoveEmptyEntries)
            '---------------------------------------------------------
            ' Ist irh was in der Datei
            '---------------------------------------------------------
            If Strings.Length < 1 Then
                ' Splitting on CR and LF with empty entries removed yields no strings for an empty
                ' file or one holding only line breaks.
                MsgBox("Die Datei ist beschädigt")
                Return (False)
            End If
            '---------------------------------------------------------
            ' Meta Datei
            '---------------------------------------------------------
            If Strings(0).ToLower.StartsWith("<meta>") Then
                ' Any line starting with <meta>, in any case, counts as a header and is skipped by
                ' the loop below. Only the first line is kept as Meta.
                Meta = Strings(0)
            Else
                ' Without a header, one is built from the user settings and the current year and
                ' date. It reaches the disk only when Speichern writes the file.
                Meta = "<Meta>" & _
                       "<Author>" & My.Settings.UserAuthorName & "</Author>" & _
                       "<Title>" & ThemaName & "</Title>" & _
                       "<Country>" & My.Settings.UserCountry & "</Country>" & _
                       "<School>" & My.Settings.UserSchool & "</School>" & _
                       "<Level>" & My.Settings.UserLevel & "</Level>" & _
                       "<Subject>-</Subject>" & _
                       "<Copyright>© " & DateTime.Now.Year & " " & My.Settings.UserAuthorName & "</Copyright>" & _
                       "<Created>" & DateTime.Now.ToShortDateString & "</Created>" & _
                       "<Application>" & My.Application.Info.ProductName & "</Application>" & _
                       "<ApplicationVersion>" & My.Application.Info.Version.ToString & "</ApplicationVersion>" & _
                       "</Meta>"
            End If
            '---------------------------------------------------------
            ' Variabele Zeilenformate lesen
            '---------------------------------------------------------
            Quote = ""
            ' Quoting is decided from the first character of the last line alone. Lines are never
            ' empty here because of RemoveEmptyEntries, so Substring(0, 1) has a character to
            ' read.
            If Strings(Strings.Length - 1).Substring(0, 1) = """" Then Quote = """"
            '-------------------------------------------------
            ' die Werte den listen zuweisen
            '-------------------------------------------------
            For Each s In Strings
                If Not s.ToLower.StartsWith("<meta>") Then
                    ' In quoted mode the separators include the quotes around ; and , so a comma
                    ' inside a quoted text does not split it. For the row "Haus";"house" the parts
                    ' are Haus with a leading quote and house with a trailing quote. Fields after
                    ' the second are ignored. A row with no separator makes Line(1) fail, which
                    ' the Catch reports.
                    Line = s.Split(New String() {Quote & ";" & Quote, Quote & "," & Quote}, StringSplitOptions.None)
                    ' Cuts the leading quote from the question. In unquoted mode Quote.Length is
                    ' 0, so nothing is cut.
                    Fragen.Add(Line(0).Substring(Quote.Length))
                    ' Cuts the trailing quote from the answer. The title row passes through here
                    ' like any card and is split off later.
                    Antworten.Add(Line(1).Substring(0, Line(1).Length - Quote.Length))
                End If
            Next
            '---------------------------------------------------------
            ' Wertigkeitsdatei einlesen
            '---------------------------------------------------------
            If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & Thema & "IrStat.lhstat") Then
                '-------------------------------------------------
                ' Daten aufspliten
                '-------------------------------------------------
                Strings = My.Computer.FileSystem.ReadAllText(My.Settings.FileLocation & "\" & Thema & "IrStat.lhstat", System.Text.Encoding.Default).Split(New Char() {Chr(10), Chr(13)}, System.StringSplitOptions.RemoveEmptyEntries)
                '-------------------------------------------------
                ' Variablen
                '-------------------------------------------------
                Dim Fields() As String
                '-------------------------------------------------
                ' Jede Zeile einlesen
                '-------------------------------------------------
                For Each line1 In Strings
                    '-------------------------------------------------
                    ' aufspliten und eintragen
                    '-------------------------------------------------
                    Fields = line1.Split(New Char() {";"c}, StringSplitOptions.None)
                    ' Each stats line has the form hash;score. If a key appears twice, its first
                    ' value wins. A line that does not parse as two integers throws into the
                    ' Catch.
                    If Not Wertigkeit.ContainsKey(Int32.Parse(Fields(0))) Then Wertigkeit.Add(Int32.Parse(Fields(0)), Int32.Parse(Fields(1)))
                Next
            End If
            '---------------------------------------------------------
            ' fehlende Wertigkeit auftüllen
            '---------------------------------------------------------
            For i = 0 To Antworten.Count - 1
                ' Cards with no stored score start at 0 in both directions. This also covers the
                ' title row, which is still at index 0 at this point.
                If Not Wertigkeit.ContainsKey((Fragen(i) & Antworten(i)).GetHashCode) Then Wertigkeit.Add((Fragen(i) & Antworten(i)).GetHashCode, 0)
                If Not Wertigkeit.ContainsKey((Antworten(i) & Fragen(i)).GetHashCode) Then Wertigkeit.Add((Antworten(i) & Fragen(i)).GetHashCode, 0)
            Next
            '---------------------------------------------------------
            ' Kopfzeile (Title)
            '---------------------------------------------------------
            Title1 = Fragen(0)
            Title2 = Antworten(0)
            '---------------------------------------------------------
            ' Title entfernen
            '---------------------------------------------------------
            Fragen.RemoveAt(0)
            Antworten.RemoveAt(0)
            Return (True)
            '---------------------------------------------------------
            ' Fehlerbehandlung
            '---------------------------------------------------------
        Catch ex As Exception
            ' Errors such as a missing file, a row without a separator or a bad stats line are
            ' shown and end with False. The lists may then hold a partly read topic.
            MsgBox(ex.Message())
            Return (False)
        End Try
    End Function

    '---------------------------------------------------------
    ' Speichern der Statistik auf die Festplatt
    '---------------------------------------------------------
    Public Sub SpeichereWertigkeit()
        Dim Text As String = ""
        Dim i As Integer
        '------------------------------------------------
        ' Daten zusammensetzen
        '------------------------------------------------
        For i = 0 To Antworten.Count - 1
            ' Writes two hash;score lines per card, in the format Laden reads back. The title row
            ' was removed from the lists by Laden, so its entries are not written.
            If (Wertigkeit.ContainsKey((Fragen(i) & Antworten(i)).GetHashCode) Or Wertigkeit.ContainsKey((Antworten(i) & Fragen(i)).GetHashCode)) Then Text &= (Fragen(i) & Antworten(i)).GetHashCode & ";" & Wertigkeit.Item((Fragen(i) & Antworten(i)).GetHashCode) & vbNewLine & (Antworten(i) & Fragen(i)).GetHashCode & ";" & Wertigkeit.Item((Antworten(i) & Fragen(i)).GetHashCode) & vbNewLine
        Next
        ' Replaces the stats file of the loaded topic on every call, since append is False.
        My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & ThemaName & "IrStat.lhstat", Text, False)
    End Sub

    '------------------------------------------------
    ' Speichern eines Themas Parameter 'Thema'
    ' ist der Dateiname unter dem gepeichert weden
    ' soll
    '------------------------------------------------
    Public Sub Speichern(ByVal Thema As String, Optional ByVal Copy As Boolean = False, Optional ByVal NoMeta As Boolean = False)
        '------------------------------------------------
        ' Datei Probleme beheben
        '------------------------------------------------
        If Not Copy Then
            '------------------------------------------------
            ' Vorherige Datei löschen
            '------------------------------------------------
            If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & ThemaName & ".lh") Then
                '------------------------------------------------
                ' ReadOnly entfernen
                '------------------------------------------------
                If My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & ThemaName & ".lh").IsReadOnly Then My.Computer.FileSystem.GetFileInfo(My.Settings.FileLocation & "\" & ThemaName & ".lh").IsReadOnly = False
                ' Without Copy the topic is moved. The old .lh file under the loaded name is
                ' removed, with ReadOnly cleared first so DeleteFile can succeed.
                My.Computer.FileSystem.DeleteFile(My.Settings.FileLocation & "\" & ThemaName & ".lh")
            End If
            ' The stats file is only moved when the name changes. A save under the same name
            ' leaves it where it is.
            If Thema <> ThemaName And My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & ThemaName & "IrStat.lhstat") Then
                '------------------------------------------------
                ' Vorherige Datei löschen
                '------------------------------------------------
                If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & Thema & "IrStat.lhstat") Then My.Computer.FileSystem.DeleteFile(My.Settings.FileLocation & "\" & Thema & "IrStat.lhstat")
                ' Any stats file already under the new name was deleted just above. RenameFile
                ' takes only the new file name, so the file stays in the same folder.
                My.Computer.FileSystem.RenameFile(My.Settings.FileLocation & "\" & ThemaName & "IrStat.lhstat", Thema & "IrStat.lhstat")
            End If
        Else
            '------------------------------------------------
            ' Vorherige Datei löschen
            '------------------------------------------------
            If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & Thema & "IrStat.lhstat") Then My.Computer.FileSystem.DeleteFile(My.Settings.FileLocation & "\" & Thema & "IrStat.lhstat")
            ' With Copy the original files stay and the stats are duplicated under the new name.
            ' ThemaName is not changed in either branch, so SpeichereWertigkeit keeps writing
            ' under the loaded name.
            If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & ThemaName & "IrStat.lhstat") Then My.Computer.FileSystem.CopyFile(My.Settings.FileLocation & "\" & ThemaName & "IrStat.lhstat", My.Settings.FileLocation & "\" & Thema & "IrStat.lhstat", True)
        End If
        '------------------------------------------------
        ' leere Einträge entfernen
        '------------------------------------------------
        Me.RemoveEmpty()
        '------------------------------------------------
        ' Vorherige Datei löschen
        '------------------------------------------------
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & Thema & ".lh") Then My.Computer.FileSystem.DeleteFile(My.Settings.FileLocation & "\" & Thema & ".lh")
        '------------------------------------------------
        ' Standart Variablen
        '------------------------------------------------
        Dim i As Integer
        ' Output begins with Meta unless NoMeta is set, then the title row, then one row per card.
        ' Rows are always quoted and joined by ;. Laden therefore detects quoted mode from the
        ' last row, e.g. the titles Deutsch and Englisch become "Deutsch";"Englisch".
        Dim Text As String = Meta & vbNewLine
        If NoMeta Then Text = ""
        Text &= """" & Title1 & """;""" & Title2 & """" & vbNewLine
        '------------------------------------------------
        ' Fragen und Antworten zusammensetzen
        '------------------------------------------------
        For i = 0 To Fragen.Count - 1
            ' The target file was deleted above, so the appending WriteAllText below produces a
            ' fresh file. RemoveEmpty has already dropped cards whose question and answer are both
            ' empty.
            Text &= """" & Fragen(i) & """;""" & Antworten(i) & """" & vbNewLine
        Next
        '------------------------------------------------
        ' Schreiben und Ende
        '------------------------------------------------
        My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & Thema & ".lh", Text, True, System.Text.Encoding.Default)
    End Sub

    '------------------------------------------------
    ' Falsch beantwortete Fragen nach Sitzung Speichern
    '------------------------------------------------
    Public Sub SpeichereFalscheAntworten()
        '------------------------------------------------
        ' Vorherige Datei löschen
        '------------------------------------------------
        If My.Computer.FileSystem.FileExists(My.Settings.FileLocation & "\" & ThemaName & "Falsch" & DateTime.Now.ToString & ".lh") Then My.Computer.FileSystem.DeleteFile(My.Settings.FileLocation & "\" & ThemaName & "Falsch" & DateTime.Now.ToString & ".lh")
        '------------------------------------------------
        ' Standart Variablen
        '------------------------------------------------
        Dim i As Integer
        ' Uses the same layout as Speichern. Only the cards in FalscheAntwortenGesamt follow the
        ' title row, in the order they were first answered wrongly. The file name carries a time
        ' value so each session adds a new file.
        Dim Text As String = Meta & vbNewLine
        Text &= """" & Title1 & """;""" & Title2 & """" & vbNewLine
        '------------------------------------------------
        ' Falsch beantwortete Fragen zusammensetzen
        '------------------------------------------------
        For Each i In FalscheAntwortenGesamt
            ' Indices refer to the current lists, so Swap or RemoveEmpty after the session changes
            ' which texts are written.
            Text &= """" & Fragen(i) & """;""" & Antworten(i) & """" & vbNewLine
        Next
        '------------------------------------------------
        ' Schreiben und Ende
        '------------------------------------------------
        My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & ThemaName & "Falsch" & DateTime.Now.ToFileTime & ".lh", Text, True)
    End Sub

    '------------------------------------------------
    ' Fragen und Antworten vertauschen
    '------------------------------------------------
    Public Sub Swap()
        Dim BufferL As List(Of String)
        Dim Buffer As String
        ' Only the list references and the titles are exchanged. Every stored index
        ' (GestellteFrage, the asked and wrong lists) still points to the same card, now asked the
        ' other way round. GetWertigkeit then reads the reversed-key score.
        BufferL = Fragen
        Fragen = Antworten
        Antworten = BufferL
        Buffer = Title1
        Title1 = Title2
        Title2 = Buffer
    End Sub

    '------------------------------------------------
    ' Leere Zeilen entfernen
    '------------------------------------------------
    Public Sub RemoveEmpty()
        ' Indices are gathered first and removed afterwards, so the forward scan is not disturbed
        ' by shifting entries.
        Dim ToRemove As New List(Of Integer)
        Dim i As Integer
        '------------------------------------------------
        ' Von unten suchen
        '------------------------------------------------
        For i = 0 To Fragen.Count - 1
            '------------------------------------------------
            ' Wenn Element leer
            '------------------------------------------------
            If Fragen(i) = "" And Antworten(i) = "" Then
                '------------------------------------------------
                ' Wenn Element leer
                '------------------------------------------------
                ToRemove.Add(i)
            End If
        Next
        '------------------------------------------------
        ' Von unten LÖSCHEN
        '------------------------------------------------
        If ToRemove.Count > 0 Then
            '------------------------------------------------
            ' Von unten suchen
            '------------------------------------------------
            For i = ToRemove.Count - 1 To 0 Step -1
                '------------------------------------------------
                ' Wenn Element leer
                '------------------------------------------------
                Fragen.RemoveAt(ToRemove(i))
                ' Removing from the highest index down keeps the lower stored indices valid. For
                ' example, with indices 2 and 5, removing 5 first leaves 2 pointing at the same
                ' card. Index lists such as GestellteFragen are not adjusted.
                Antworten.RemoveAt(ToRemove(i))
            Next
        End If
    End Sub

    '------------------------------------------------
    ' Antwort mit gleichem Inhalt(gross/klein) suchen
    '------------------------------------------------
    Public Function GetTwins(ByVal Number As Integer) As List(Of Integer)
        ' Returns the other cards whose question equals this one ignoring case but whose answer
        ' differs. For example, if cards 3 and 8 both ask bank with answers Bank and Ufer,
        ' GetTwins(3) gives a list holding 8.
        Dim List As New List(Of Integer)
        Dim i As Integer
        '------------------------------------------------
        ' Alle Einträge absurchen
        '------------------------------------------------
        For i = 0 To Fragen.Count - 1
            ' Excludes the card itself and any card whose answer matches apart from case, so only
            ' conflicting answers remain.
            If (Not i = Number) And (Not Antworten(i).ToLower = Antworten(Number).ToLower) Then
                If Fragen(i).ToLower = Fragen(Number).ToLower Then
                    '------------------------------------------------
                    ' Übereinstimmung, in LIST
                    '------------------------------------------------
                    List.Add(i)
                End If
            End If
        Next
        '------------------------------------------------
        ' Und Fertig...
        '------------------------------------------------
        Return List
    End Function

#Region "Wertigkeit"

    '------------------------------------------------
    ' Wertigkeit
    '------------------------------------------------
    Public Sub AddWertigkeit(ByVal Nummer As Integer, ByVal Wert As Integer)
        '------------------------------------------------
        ' Variablen
        '------------------------------------------------
        Dim ID As Integer
        '------------------------------------------------
        ' Indexwert berechnen
        '------------------------------------------------
        ID = (Fragen(Nummer) & Antworten(Nummer)).GetHashCode
        '------------------------------------------------
        ' Änderungen bearbeiten
        '------------------------------------------------
        Wertigkeit(ID) += Wert
        '------------------------------------------------
        ' Schnell Absinken lassen die Schnell hoch klettern können
        '------------------------------------------------
        If Wert < 0 And Wertigkeit(ID) > 2 Then Wertigkeit(ID) += Wert
        '------------------------------------------------
        ' Werte zwischen -10 und +10
        '------------------------------------------------
        If Wertigkeit(ID) < -10 Then Wertigkeit(ID) = -10
        ' A negative change is applied twice while the score stays above 2, so well-known cards
        ' drop quickly. From 5 with Wert -1 the score goes to 4 and then 3; from 3 it goes to 2
        ' and stops there. The clamp keeps 10 plus 1 at 10. Only the question-then-answer key, the
        ' current direction, is changed.
        If Wertigkeit(ID) > 10 Then Wertigkeit(ID) = 10
    End Sub

    '------------------------------------------------
    ' Wertigkeit
    '------------------------------------------------
    Public Function GetWertigkeit(ByVal Nummer As Integer) As Integer
        ' Reads the question-then-answer key, which after Swap is the other direction's entry.
        Return Wertigkeit((Fragen(Nummer) & Antworten(Nummer)).GetHashCode)
    End Function

#End Region

#Region "Nachauswahl von Fragen"
    '------------------------------------------------
    ' Neue Frage Stellen
    '------------------------------------------------
    Public Sub NexteFrage(ByVal Mode As Integer)
        '------------------------------------------------
        ' Auswahlmodus
        '------------------------------------------------
        Select Case Mode
            ' Mode 0 picks by score and may repeat wrongly answered cards. Modes 1 and 2 both ask
            ' each card once. Any other value picks nothing, but the counter below still grows.
            Case 0
                NexteFrageNormal()
            Case 1
                NexteFrageAllOnce()
            Case 2
                NexteFrageAllOnce()
        End Select
        '------------------------------------------------
        ' Zähler++
        '------------------------------------------------
        NumGestellteFragen += 1
    End Sub

    '------------------------------------------------
    ' Zufällige Frage stellen
    '------------------------------------------------
    Public Sub NexteFrageNormal()
        ' The previous card is recorded before picking, so the repeat check in the loop condition
        ' compares against it.
        LetzteFrage = GestellteFrage
        SearchCount = 0
        ' A candidate is accepted when score/21 + 0.5 < Rnd(). A score of 0 passes half the time,
        ' 10 about 2% and -10 about 98%, so weak cards come up more often. The candidate must also
        ' differ from the previous card, unless NumGestellteFragen equals Count - 1. It must also
        ' be new, currently wrong or scored below -2. After 1,000,000 tries the last candidate is
        ' taken anyway.
        Do
            ' Math.Round of Rnd() * (Count - 1) gives the first and last index half the chance of
            ' the others. With 5 cards, index 0 covers only 0 to 0.5 of the range 0 to 4.
            GestellteFrage = CInt(Math.Round((Rnd() * (Fragen.Count - 1))))
            SearchCount += 1
        Loop Until ((GetWertigkeit(GestellteFrage) / 21 + 0.5 < Rnd()) And                                             ' Wertigkeit ist hoch genug
                    ((Not (LetzteFrage = GestellteFrage) Or (NumGestellteFragen = (Fragen.Count - 1))) And                    ' Nicht die gleiche Frage wie die letzt gestellte
                     (Not (Me.GestellteFragen.Contains(GestellteFrage)) Or (Me.FalscheAntworten.Contains(GestellteFrage)) Or (GetWertigkeit(GestellteFrage) < -2))) Or SearchCount > 1000000) 'Noch nicht gestellt oder falsch beantwortet
        ' For a repeated card this undoes the increment NexteFrage makes after this call, so the
        ' counter counts distinct cards.
        If GestellteFragen.Contains(GestellteFrage) Then
            NumGestellteFragen -= 1
        Else
            Me.GestellteFragen.Add(GestellteFrage)
        End If
    End Sub

    '------------------------------------------------
    ' Frage nur einmal stellen
    '------------------------------------------------
    Public Sub NexteFrageAllOnce()
        LetzteFrage = GestellteFrage
        SearchCount = 0
        Do
            ' Draws until an unasked card is found. Once NumGestellteFragen reaches Count, any
            ' card is accepted.
            GestellteFrage = CInt(Math.Round((Rnd() * (Fragen.Count - 1))))
            SearchCount += 1
        Loop Until ((Not Me.GestellteFragen.Contains(GestellteFrage)) Or (NumGestellteFragen >= Fragen.Count)) Or SearchCount > 1000000
        ' The index is added even when it is already present, which happens once every card has
        ' been asked.
        Me.GestellteFragen.Add(GestellteFrage)
    End Sub

    '------------------------------------------------
    ' Zufällige Antwort auswählen
    '------------------------------------------------
    Public Function GetRandomAnswer() As Integer
        ' Picks the index of another card, rejecting a candidate with probability score/21 + 0.5,
        ' so low-scored cards are preferred. With fewer than two cards the loop is skipped and 0
        ' is returned.
        Dim Auswahl As Integer = 0
        If Fragen.Count > 1 Then
            SearchCount = 0
            Do
                Auswahl = CInt(Math.Round(Rnd() * (Fragen.Count - 1)))
                SearchCount += 1
            Loop While ((Auswahl = Me.GestellteFrage Or (GetWertigkeit(Auswahl) / 21 + 0.5 > Rnd())) And SearchCount <= 1000000)
        End If
        Return Auswahl
    End Function

    '------------------------------------------------
    ' Überprüfen mit und ohne Groß-Kleinschreibung
    '------------------------------------------------
    Public Function Ueberpruefen(ByVal GegebeneAntwort As String, ByVal MultipleChoice As Boolean) As Boolean
        '------------------------------------------------
        ' Falsch beantworte Frage entfernen
        '------------------------------------------------
        If FalscheAntworten.Contains(GestellteFrage) Then FalscheAntworten.Remove(GestellteFrage)
        '------------------------------------------------
        ' Case Sensitive
        '------------------------------------------------
        If My.Settings.CaseSensitive Then
            '------------------------------------------------
            ' Richtige Antwort
            '------------------------------------------------
            If Antworten(GestellteFrage).Trim = GegebeneAntwort.Trim Then
                ' Both texts are trimmed, so surrounding spaces never matter; only the
                ' CaseSensitive setting decides whether case does. In multiple-choice mode the
                ' score is left unchanged whether the answer is right or wrong.
                If Not MultipleChoice Then Me.AddWertigkeit(GestellteFrage, 1)
                Return (True)
            Else
                '------------------------------------------------
                ' Falsch beantworte Frage auführen
                '------------------------------------------------
                FalscheAntworten.Add(GestellteFrage)
                ' FalscheAntworten gets the card back after the removal at the top.
                ' FalscheAntwortenGesamt keeps a single entry per card.
                If Not FalscheAntwortenGesamt.Contains(GestellteFrage) Then FalscheAntwortenGesamt.Add(GestellteFrage)
                If Not MultipleChoice Then Me.AddWertigkeit(GestellteFrage, -1)
                Return (False)
            End If
            '------------------------------------------------
            ' Nicht Case Sensitive
            '------------------------------------------------
        Else
            '------------------------------------------------
            ' Richtige Antwort
            '------------------------------------------------
            If Antworten(GestellteFrage).ToLower.Trim = GegebeneAntwort.ToLower.Trim Then
                ' Same as the branch above with both sides lowered, so Haus and "haus " count as
                ' equal.
                If Not MultipleChoice Then Me.AddWertigkeit(GestellteFrage, 1)
                Return (True)
            Else
                '------------------------------------------------
                ' Falsch beantworte Frage auführen
                '------------------------------------------------
                FalscheAntworten.Add(GestellteFrage)
                If Not FalscheAntwortenGesamt.Contains(GestellteFrage) Then FalscheAntwortenGesamt.Add(GestellteFrage)
                If Not MultipleChoice Then Me.AddWertigkeit(GestellteFrage, -1)
                Return (False)
            End If
        End If
    End Function
#End Region

End Class
