''' <summary>
''' Lets the user pick a quiz direction between two labels: Zeige shows both directions as radio
''' buttons with the first preselected, blocks modally, and returns True only for second-to-first.
''' </summary>
Public Class AbfrageRichtung
    Public Function Zeige(ByVal Auswahl1 As String, ByVal Auswahl2 As String) As Boolean
        RadioButton1.Text = Auswahl1 & " -> " & Auswahl2
        RadioButton2.Text = Auswahl2 & " -> " & Auswahl1
        RadioButton1.Checked = True
        ' For example, a 200-wide button widens the form to 230.
        If 30 + RadioButton1.Width > 150 Then Me.Width = 30 + RadioButton1.Width
        ShowDialog()
        Return RadioButton2.Checked
    End Function

    Private Sub AbfrageRichtung_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Enter Then Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub
End Class
