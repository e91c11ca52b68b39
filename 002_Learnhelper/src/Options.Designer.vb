<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Me.CheckBoxFullScreen = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTimeLimit = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownTimeLimitAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDownTestModeQuestionCount = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxUpdateOpenWebsite = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxUserAuthorName = New System.Windows.Forms.TextBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonAbbrechen = New System.Windows.Forms.Button()
        CType(Me.NumericUpDownTimeLimitAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTestModeQuestionCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBoxFullScreen
        '
        Me.CheckBoxFullScreen.AutoSize = True
        Me.CheckBoxFullScreen.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxFullScreen.Name = "CheckBoxFullScreen"
        Me.CheckBoxFullScreen.TabIndex = 0
        Me.CheckBoxFullScreen.Text = "Im Vollbild abfragen"
        '
        'CheckBoxCaseSensitive
        '
        Me.CheckBoxCaseSensitive.AutoSize = True
        Me.CheckBoxCaseSensitive.Location = New System.Drawing.Point(12, 35)
        Me.CheckBoxCaseSensitive.Name = "CheckBoxCaseSensitive"
        Me.CheckBoxCaseSensitive.TabIndex = 1
        Me.CheckBoxCaseSensitive.Text = "Groß-/Kleinschreibung beachten"
        '
        'CheckBoxTimeLimit
        '
        Me.CheckBoxTimeLimit.AutoSize = True
        Me.CheckBoxTimeLimit.Location = New System.Drawing.Point(12, 60)
        Me.CheckBoxTimeLimit.Name = "CheckBoxTimeLimit"
        Me.CheckBoxTimeLimit.TabIndex = 2
        Me.CheckBoxTimeLimit.Text = "Zeitlimit pro Frage (Sekunden):"
        '
        'NumericUpDownTimeLimitAmount
        '
        Me.NumericUpDownTimeLimitAmount.Location = New System.Drawing.Point(210, 59)
        Me.NumericUpDownTimeLimitAmount.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.NumericUpDownTimeLimitAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownTimeLimitAmount.Name = "NumericUpDownTimeLimitAmount"
        Me.NumericUpDownTimeLimitAmount.Size = New System.Drawing.Size(62, 20)
        Me.NumericUpDownTimeLimitAmount.TabIndex = 3
        Me.NumericUpDownTimeLimitAmount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Fragen im Test-Modus:"
        '
        'NumericUpDownTestModeQuestionCount
        '
        Me.NumericUpDownTestModeQuestionCount.Location = New System.Drawing.Point(210, 85)
        Me.NumericUpDownTestModeQuestionCount.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownTestModeQuestionCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownTestModeQuestionCount.Name = "NumericUpDownTestModeQuestionCount"
        Me.NumericUpDownTestModeQuestionCount.Size = New System.Drawing.Size(62, 20)
        Me.NumericUpDownTestModeQuestionCount.TabIndex = 5
        Me.NumericUpDownTestModeQuestionCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckBoxUpdateOpenWebsite
        '
        Me.CheckBoxUpdateOpenWebsite.AutoSize = True
        Me.CheckBoxUpdateOpenWebsite.Location = New System.Drawing.Point(12, 112)
        Me.CheckBoxUpdateOpenWebsite.Name = "CheckBoxUpdateOpenWebsite"
        Me.CheckBoxUpdateOpenWebsite.TabIndex = 6
        Me.CheckBoxUpdateOpenWebsite.Text = "Updates auf der Website öffnen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Autorenname:"
        '
        'TextBoxUserAuthorName
        '
        Me.TextBoxUserAuthorName.Location = New System.Drawing.Point(120, 137)
        Me.TextBoxUserAuthorName.Name = "TextBoxUserAuthorName"
        Me.TextBoxUserAuthorName.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxUserAuthorName.TabIndex = 8
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(116, 172)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 9
        Me.ButtonOK.Text = "OK"
        '
        'ButtonAbbrechen
        '
        Me.ButtonAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAbbrechen.Location = New System.Drawing.Point(197, 172)
        Me.ButtonAbbrechen.Name = "ButtonAbbrechen"
        Me.ButtonAbbrechen.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAbbrechen.TabIndex = 10
        Me.ButtonAbbrechen.Text = "Abbrechen"
        '
        'Options
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonAbbrechen
        Me.ClientSize = New System.Drawing.Size(284, 207)
        Me.Controls.Add(Me.CheckBoxFullScreen)
        Me.Controls.Add(Me.CheckBoxCaseSensitive)
        Me.Controls.Add(Me.CheckBoxTimeLimit)
        Me.Controls.Add(Me.NumericUpDownTimeLimitAmount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDownTestModeQuestionCount)
        Me.Controls.Add(Me.CheckBoxUpdateOpenWebsite)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxUserAuthorName)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Optionen"
        CType(Me.NumericUpDownTimeLimitAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTestModeQuestionCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxFullScreen As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTimeLimit As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDownTimeLimitAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownTestModeQuestionCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxUpdateOpenWebsite As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserAuthorName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonAbbrechen As System.Windows.Forms.Button
End Class
