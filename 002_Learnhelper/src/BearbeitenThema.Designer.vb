<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BearbeitenThema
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxTitle1 = New System.Windows.Forms.TextBox()
        Me.TextBoxTitle2 = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ColumnFrage = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnAntwort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonSpeichern = New System.Windows.Forms.Button()
        Me.ButtonAbbrechen = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Spaltentitel:"
        '
        'TextBoxTitle1
        '
        Me.TextBoxTitle1.Location = New System.Drawing.Point(90, 12)
        Me.TextBoxTitle1.Name = "TextBoxTitle1"
        Me.TextBoxTitle1.Size = New System.Drawing.Size(180, 20)
        Me.TextBoxTitle1.TabIndex = 1
        '
        'TextBoxTitle2
        '
        Me.TextBoxTitle2.Location = New System.Drawing.Point(276, 12)
        Me.TextBoxTitle2.Name = "TextBoxTitle2"
        Me.TextBoxTitle2.Size = New System.Drawing.Size(180, 20)
        Me.TextBoxTitle2.TabIndex = 2
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnFrage, Me.ColumnAntwort})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 38)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(460, 282)
        Me.DataGridView1.TabIndex = 3
        '
        'ColumnFrage
        '
        Me.ColumnFrage.HeaderText = "Frage"
        Me.ColumnFrage.Name = "ColumnFrage"
        '
        'ColumnAntwort
        '
        Me.ColumnAntwort.HeaderText = "Antwort"
        Me.ColumnAntwort.Name = "ColumnAntwort"
        '
        'ButtonSpeichern
        '
        Me.ButtonSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSpeichern.Location = New System.Drawing.Point(316, 326)
        Me.ButtonSpeichern.Name = "ButtonSpeichern"
        Me.ButtonSpeichern.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSpeichern.TabIndex = 4
        Me.ButtonSpeichern.Text = "Speichern"
        '
        'ButtonAbbrechen
        '
        Me.ButtonAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAbbrechen.Location = New System.Drawing.Point(397, 326)
        Me.ButtonAbbrechen.Name = "ButtonAbbrechen"
        Me.ButtonAbbrechen.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAbbrechen.TabIndex = 5
        Me.ButtonAbbrechen.Text = "Abbrechen"
        '
        'BearbeitenThema
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonAbbrechen
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxTitle1)
        Me.Controls.Add(Me.TextBoxTitle2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ButtonSpeichern)
        Me.Controls.Add(Me.ButtonAbbrechen)
        Me.MinimizeBox = False
        Me.Name = "BearbeitenThema"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thema bearbeiten"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTitle1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnFrage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnAntwort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonSpeichern As System.Windows.Forms.Button
    Friend WithEvents ButtonAbbrechen As System.Windows.Forms.Button
End Class
