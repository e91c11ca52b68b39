Public Class BearbeitenThema
    Private Thema As ThemaClass

    ''' <summary>
    ''' Shows the topic's column titles and pairs for editing until Speichern or Abbrechen.
    ''' Abbrechen leaves the file as it was.
    ''' </summary>
    Public Sub Zeige(ByVal ThemaName As String)
        Thema = New ThemaClass
        If Not Thema.Laden(ThemaName) Then Exit Sub
        Text = "Thema bearbeiten - " & ThemaName
        TextBoxTitle1.Text = Thema.Title1
        TextBoxTitle2.Text = Thema.Title2
        DataGridView1.Rows.Clear()
        For i As Integer = 0 To Thema.Fragen.Count - 1
            DataGridView1.Rows.Add(Thema.Fragen(i), Thema.Antworten(i))
        Next
        ShowDialog()
    End Sub

    Private Sub TextBoxTitle1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTitle1.TextChanged
        ColumnFrage.HeaderText = TextBoxTitle1.Text
    End Sub

    Private Sub TextBoxTitle2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTitle2.TextChanged
        ColumnAntwort.HeaderText = TextBoxTitle2.Text
    End Sub

    Private Sub ButtonSpeichern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpeichern.Click
        ' Commits a cell that is still being edited.
        DataGridView1.EndEdit()
        Thema.Title1 = TextBoxTitle1.Text
        Thema.Title2 = TextBoxTitle2.Text
        Thema.Fragen.Clear()
        Thema.Antworten.Clear()
        For Each Row As DataGridViewRow In DataGridView1.Rows
            If Not Row.IsNewRow Then
                Thema.Fragen.Add(CStr(Row.Cells(0).Value))
                Thema.Antworten.Add(CStr(Row.Cells(1).Value))
            End If
        Next
        ' Speichern drops rows left empty.
        Thema.Speichern(Thema.ThemaName)
        Close()
    End Sub

End Class
