<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÜberLearnhelperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeedbackSendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebsiteÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailAnEntwicklerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AufUpdatesPrüfenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbfrageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultipleChoiceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultipleChoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleEinmalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultipleChoiceToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerwaltenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LHStoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThemaLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatistikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(12, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(273, 104)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.AbfrageToolStripMenuItem, Me.VerwaltenToolStripMenuItem, Me.OptionenToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(290, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem, Me.ÜberLearnhelperToolStripMenuItem, Me.FeedbackSendenToolStripMenuItem, Me.WebsiteÖffnenToolStripMenuItem, Me.MailAnEntwicklerToolStripMenuItem, Me.AufUpdatesPrüfenToolStripMenuItem, Me.BeendenToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem1.Text = "&?"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        Me.HilfeToolStripMenuItem.ToolTipText = "Hilft bei Problemen (F1)"
        '
        'ÜberLearnhelperToolStripMenuItem
        '
        Me.ÜberLearnhelperToolStripMenuItem.Name = "ÜberLearnhelperToolStripMenuItem"
        Me.ÜberLearnhelperToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ÜberLearnhelperToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ÜberLearnhelperToolStripMenuItem.Text = "Info"
        Me.ÜberLearnhelperToolStripMenuItem.ToolTipText = "Informationen über Learnhelper (Alt + I)"
        '
        'FeedbackSendenToolStripMenuItem
        '
        Me.FeedbackSendenToolStripMenuItem.Name = "FeedbackSendenToolStripMenuItem"
        Me.FeedbackSendenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FeedbackSendenToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.FeedbackSendenToolStripMenuItem.Text = "Feedback senden"
        '
        'WebsiteÖffnenToolStripMenuItem
        '
        Me.WebsiteÖffnenToolStripMenuItem.Name = "WebsiteÖffnenToolStripMenuItem"
        Me.WebsiteÖffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.WebsiteÖffnenToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.WebsiteÖffnenToolStripMenuItem.Text = "Website öffnen"
        Me.WebsiteÖffnenToolStripMenuItem.ToolTipText = "Öffnet die Website des Entwicklers (Alt + W)"
        '
        'MailAnEntwicklerToolStripMenuItem
        '
        Me.MailAnEntwicklerToolStripMenuItem.Name = "MailAnEntwicklerToolStripMenuItem"
        Me.MailAnEntwicklerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MailAnEntwicklerToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.MailAnEntwicklerToolStripMenuItem.Text = "Mail an Entwickler"
        Me.MailAnEntwicklerToolStripMenuItem.ToolTipText = "Sendet dem Entwickler ein Mail (Alt + M)"
        '
        'AufUpdatesPrüfenToolStripMenuItem
        '
        Me.AufUpdatesPrüfenToolStripMenuItem.Name = "AufUpdatesPrüfenToolStripMenuItem"
        Me.AufUpdatesPrüfenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.AufUpdatesPrüfenToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.AufUpdatesPrüfenToolStripMenuItem.Text = "Auf Updates prüfen"
        Me.AufUpdatesPrüfenToolStripMenuItem.ToolTipText = "Prüft, ob neue Updates vorhanden sind (Alt + U)"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        Me.BeendenToolStripMenuItem.ToolTipText = "Beendet das Programm (Alt + F4)"
        '
        'AbfrageToolStripMenuItem
        '
        Me.AbfrageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalToolStripMenuItem, Me.TestToolStripMenuItem, Me.AlleEinmalToolStripMenuItem})
        Me.AbfrageToolStripMenuItem.Name = "AbfrageToolStripMenuItem"
        Me.AbfrageToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.AbfrageToolStripMenuItem.Text = "&Abfragen"
        Me.AbfrageToolStripMenuItem.ToolTipText = "Startet das Abfragen"
        '
        'NormalToolStripMenuItem
        '
        Me.NormalToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalToolStripMenuItem1, Me.MultipleChoiceToolStripMenuItem1})
        Me.NormalToolStripMenuItem.Name = "NormalToolStripMenuItem"
        Me.NormalToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.NormalToolStripMenuItem.Text = "&Normal"
        Me.NormalToolStripMenuItem.ToolTipText = "Fragt im Standard-Modus ab"
        '
        'NormalToolStripMenuItem1
        '
        Me.NormalToolStripMenuItem1.Name = "NormalToolStripMenuItem1"
        Me.NormalToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.NormalToolStripMenuItem1.Size = New System.Drawing.Size(246, 22)
        Me.NormalToolStripMenuItem1.Text = "&Normal"
        '
        'MultipleChoiceToolStripMenuItem1
        '
        Me.MultipleChoiceToolStripMenuItem1.Name = "MultipleChoiceToolStripMenuItem1"
        Me.MultipleChoiceToolStripMenuItem1.ShortcutKeyDisplayString = "Strg + Shift + A"
        Me.MultipleChoiceToolStripMenuItem1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MultipleChoiceToolStripMenuItem1.Size = New System.Drawing.Size(246, 22)
        Me.MultipleChoiceToolStripMenuItem1.Text = "&Multiple Choice"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalToolStripMenuItem2, Me.MultipleChoiceToolStripMenuItem})
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.TestToolStripMenuItem.Text = "&Test"
        Me.TestToolStripMenuItem.ToolTipText = "Fragt im Test-Modus ab (Nur bestimmte Anzahl Fragen)"
        '
        'NormalToolStripMenuItem2
        '
        Me.NormalToolStripMenuItem2.Name = "NormalToolStripMenuItem2"
        Me.NormalToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.NormalToolStripMenuItem2.Size = New System.Drawing.Size(245, 22)
        Me.NormalToolStripMenuItem2.Text = "&Normal"
        '
        'MultipleChoiceToolStripMenuItem
        '
        Me.MultipleChoiceToolStripMenuItem.Name = "MultipleChoiceToolStripMenuItem"
        Me.MultipleChoiceToolStripMenuItem.ShortcutKeyDisplayString = "Strg + Shift + T"
        Me.MultipleChoiceToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.MultipleChoiceToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MultipleChoiceToolStripMenuItem.Text = "&Multiple Choice"
        '
        'AlleEinmalToolStripMenuItem
        '
        Me.AlleEinmalToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalToolStripMenuItem3, Me.MultipleChoiceToolStripMenuItem2})
        Me.AlleEinmalToolStripMenuItem.Name = "AlleEinmalToolStripMenuItem"
        Me.AlleEinmalToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AlleEinmalToolStripMenuItem.Text = "&Alle-Einmal"
        Me.AlleEinmalToolStripMenuItem.ToolTipText = "Fragt im Alle-Einmal-Modus ab (Alle Fragen werden genau einmal gestellt)"
        '
        'NormalToolStripMenuItem3
        '
        Me.NormalToolStripMenuItem3.Name = "NormalToolStripMenuItem3"
        Me.NormalToolStripMenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.NormalToolStripMenuItem3.Size = New System.Drawing.Size(244, 22)
        Me.NormalToolStripMenuItem3.Text = "&Normal"
        '
        'MultipleChoiceToolStripMenuItem2
        '
        Me.MultipleChoiceToolStripMenuItem2.Name = "MultipleChoiceToolStripMenuItem2"
        Me.MultipleChoiceToolStripMenuItem2.ShortcutKeyDisplayString = "Strg + Shift + L"
        Me.MultipleChoiceToolStripMenuItem2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MultipleChoiceToolStripMenuItem2.Size = New System.Drawing.Size(244, 22)
        Me.MultipleChoiceToolStripMenuItem2.Text = "&Multiple Choice"
        '
        'VerwaltenToolStripMenuItem
        '
        Me.VerwaltenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuToolStripMenuItem, Me.LHStoreToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.ThemaLöschenToolStripMenuItem, Me.ImportierenToolStripMenuItem, Me.ExportierenToolStripMenuItem, Me.StatistikToolStripMenuItem})
        Me.VerwaltenToolStripMenuItem.Name = "VerwaltenToolStripMenuItem"
        Me.VerwaltenToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.VerwaltenToolStripMenuItem.Text = "&Verwalten"
        '
        'NeuToolStripMenuItem
        '
        Me.NeuToolStripMenuItem.Name = "NeuToolStripMenuItem"
        Me.NeuToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NeuToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.NeuToolStripMenuItem.Text = "&Neu"
        Me.NeuToolStripMenuItem.ToolTipText = "Erstellt ein neues Thema (Strg + N)"
        '
        'LHStoreToolStripMenuItem
        '
        Me.LHStoreToolStripMenuItem.Name = "LHStoreToolStripMenuItem"
        Me.LHStoreToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.LHStoreToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LHStoreToolStripMenuItem.Text = "LH-Store"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.BearbeitenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.BearbeitenToolStripMenuItem.Text = "&Bearbeiten"
        Me.BearbeitenToolStripMenuItem.ToolTipText = "Bearbeitet ein bestehendes Thema (Strg + B)"
        '
        'ThemaLöschenToolStripMenuItem
        '
        Me.ThemaLöschenToolStripMenuItem.Name = "ThemaLöschenToolStripMenuItem"
        Me.ThemaLöschenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.ThemaLöschenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ThemaLöschenToolStripMenuItem.Text = "&Thema löschen"
        Me.ThemaLöschenToolStripMenuItem.ToolTipText = "Löscht ein bestehendes Thema (Alt + L)"
        '
        'ImportierenToolStripMenuItem
        '
        Me.ImportierenToolStripMenuItem.Name = "ImportierenToolStripMenuItem"
        Me.ImportierenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ImportierenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ImportierenToolStripMenuItem.Text = "&Importieren"
        Me.ImportierenToolStripMenuItem.ToolTipText = "Importiert eine *.csv oder *.lh Datei (Strg + I)"
        '
        'ExportierenToolStripMenuItem
        '
        Me.ExportierenToolStripMenuItem.Name = "ExportierenToolStripMenuItem"
        Me.ExportierenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ExportierenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ExportierenToolStripMenuItem.Text = "&Exportieren"
        Me.ExportierenToolStripMenuItem.ToolTipText = "Exportiert eine *.csv oder *.lh Datei (Strg + E)"
        '
        'StatistikToolStripMenuItem
        '
        Me.StatistikToolStripMenuItem.Name = "StatistikToolStripMenuItem"
        Me.StatistikToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.StatistikToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.StatistikToolStripMenuItem.Text = "&Statistik"
        Me.StatistikToolStripMenuItem.ToolTipText = "Zeigt die Statistik an (Strg + S)"
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = "&Optionen"
        Me.OptionenToolStripMenuItem.ToolTipText = "Stellt Optionen bereit (Strg + O)"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "csv"
        Me.SaveFileDialog1.Filter = "CSV-Tabelle|*.csv|Learnhelper-Datei|*.lh"
        Me.SaveFileDialog1.Title = "Thema exportieren"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "File.csv"
        Me.OpenFileDialog1.Filter = "Importierbare Dateien (*.csv, *.lh)|*.csv;*.lh"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.Title = "Thema importieren"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 300000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 144)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Learnhelper"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AbfrageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerwaltenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜberLearnhelperToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatistikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ThemaLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AufUpdatesPrüfenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebsiteÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailAnEntwicklerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleEinmalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipleChoiceToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipleChoiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipleChoiceToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeedbackSendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LHStoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
