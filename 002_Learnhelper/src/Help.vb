''' <summary>
''' Shows one of three fixed German help texts in a modal window, chosen by the name passed to
''' Zeige. The window caption is set to match the chosen text. The help body is split into lines for
''' the multi-line text box, and the call blocks until the user closes the window.
''' </summary>
Public Class Help

    ''' <summary>
    ''' Shows the help text for Thema: "Main", "Interrogation" or "Store".
    ''' </summary>
    Public Sub Zeige(ByVal Thema As String)
        Dim HelpText As String
        ' The match is exact and case-sensitive, so "Main", a misspelled name or an empty string
        ' all fall to Case Else and show the general help.
        Select Case Thema
            Case "Interrogation"
                ' Text here is the form's caption; the help body itself goes into TextBoxHelp
                ' further down.
                Text = "Hilfe - Abfragen"
                ' The literal spans several source lines, and each doubled quote inside it stands
                ' for one quote character in the shown text.
                HelpText = "Abfragen
Geben Sie die Antwort ein (oder wählen Sie sie bei Multiple Choice aus) und
bestätigen Sie mit Enter oder ""Nächste Frage"".
Richtige Antworten werden grün, falsche rot markiert.

Modi:
Normal: falsch beantwortete Fragen werden wiederholt.
Alle-Einmal: jede Frage wird genau einmal gestellt.
Test: eine feste Anzahl Fragen (siehe Optionen), am Ende gibt es eine Note.

Tasten:
F1: diese Hilfe
F2: Schaltflächen aus- und einblenden
F4: verbleibende Fragen anzeigen
F11: Vollbild ein und aus
Esc: Abfrage vorzeitig beenden

Ist in den Optionen ein Zeitlimit gesetzt, wird eine Frage nach Ablauf der Zeit
mit der bis dahin gegebenen Antwort bewertet.
Der LH-Sprung zählt die richtigen Antworten in Folge."
            Case "Store"
                Text = "Hilfe - LH-Store"
                ' The file name suffixes _1, _2 described here match what the store download tests
                ' expect when a topic name already exists in the folder.
                HelpText = "LH-Store
Herunterladen: Wählen Sie Land, Schule, Stufe und Fach. Die passenden Themen
erscheinen in der Liste; ein Klick zeigt die Beschreibung. ""Herunterladen""
speichert das Thema in Ihrem Themenordner (gibt es den Namen schon, wird _1,
_2, ... angehängt).

Hochladen: Wählen Sie eines Ihrer Themen, geben Sie den Namen und die
Kategorien an und klicken Sie auf ""Hochladen"". Sie werden nach einer
Beschreibung gefragt; die Datei wird danach geprüft."
            Case Else
                Text = "Hilfe"
                ' This text lists the data that the program writes and sends, and which values go
                ' along with every server request, so it must be kept in step with the statistics
                ' and server code when either changes.
                HelpText = "Learnhelper
Ein Thema ist eine Liste von Frage-Antwort-Paaren (Datei *.lh in Ihrem
Themenordner).

Verwalten:
Neu / Bearbeiten: ein Thema anlegen oder seine Paare und Spaltentitel ändern.
Importieren / Exportieren: Themen aus *.csv- oder *.lh-Dateien übernehmen oder
in solche schreiben.
Thema löschen: entfernt ein Thema mit seiner Statistik.
Statistik: zeigt die Ergebnisse Ihrer Abfragen (Stat.csv).
LH-Store: Themen anderer herunterladen und eigene hochladen.

Abfragen: Normal, Test oder Alle-Einmal, jeweils mit Eingabe oder
Multiple Choice. Während der Abfrage hilft F1 weiter.

Optionen: Vollbild, Groß-/Kleinschreibung, Zeitlimit, Anzahl Fragen im Test,
Update-Verhalten und Ihr Autorenname.

Gesammelte Daten:
Learnhelper schreibt in Ihrem Themenordner drei Statistikdateien und sendet sie
höchstens einmal am Tag an den Entwickler:
- die Ergebnisse jeder Abfrage mit mehr als fünf Fragen (Datum, Thema, Modus,
  Richtige, Gesamt, Prozentsatz, Note, Dauer, ob vorzeitig beendet),
- Ihre Optionen beim ersten Start und nach jedem Schließen der Optionen
  (mit dem Autorennamen),
- welche Funktionen Sie nutzen (z. B. Hilfe, Vollbild, LH-Store, Bearbeiten).
Mit jeder Anfrage an die Server (Statistik, Updates, Briefings, LH-Store,
Feedback) werden die Programmversion, der Computername und Ihr Benutzername
übertragen, beim Feedback auch Ihr Text."
        End Select
        ' Splitting on line feed gives the text box one entry per line of the literal. ShowDialog
        ' then blocks until the window is closed.
        TextBoxHelp.Lines = HelpText.Split(Chr(10))
        ShowDialog()
    End Sub

End Class
