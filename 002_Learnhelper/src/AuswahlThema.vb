''' <summary>
''' Lets the user pick one topic from the .lh files in the configured folder: Load lists their names
''' without extension, OK and Abbrechen store the selection or an empty string in Result and close,
''' and Zeige shows the form modally and returns Result afterwards.
''' </summary>
Public Class AuswahlThema
    ''' <summary>
    ''' Holds the last value set by OK or Abbrechen; until one of them runs it is Nothing.
    ''' </summary>
    Private Result As String

    Public Function Zeige() As String
        ShowDialog()
        Return Result
    End Function

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Abbrechen()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        OK()
    End Sub

    Private Sub AuswahlThema_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Abbrechen()
        ElseIf e.KeyCode = Keys.Enter And ListBox1.SelectedItem <> "" Then
            OK()
        End If
    End Sub

    Private Sub AuswahlThema_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Dateien laden
        ListBox1.Items.Clear()
        For Each itm In My.Computer.FileSystem.GetFiles(My.Settings.FileLocation)
            ' Cuts the folder and its separator off the full path, e.g. folder C:\Data and file
            ' C:\Data\Topic.lh give Topic.lh, listed as Topic.
            Dim shortname As String = itm.Substring(My.Settings.FileLocation.Length + 1)
            If shortname.EndsWith(".lh") Then
                ListBox1.Items.Add(IO.Path.GetFileNameWithoutExtension(shortname))
            End If
        Next
        ' Preselecting the first topic lets Enter confirm at once.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0

        ' Merry Christmas
        If Now.Month = 12 And Now.Day >= 23 And Now.Day <= 26 And Not Me.Text.EndsWith("!") Then
            Me.Text = Me.Text & " - Merry Christmas!"
        End If

        ' Happy New Year
        If ((Now.Month = 12 And Now.Day = 31) Or (Now.Month = 1 And Now.Day = 1)) And Not Me.Text.EndsWith("!") Then
            Me.Text = Me.Text & " - Happy New Year!"
        End If
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedItem <> "" Then OK()
    End Sub

    Public Sub OK()
        Result = ListBox1.SelectedItem
        Me.Close()
    End Sub

    Public Sub Abbrechen()
        Result = ""
        Me.Close()
    End Sub

End Class
