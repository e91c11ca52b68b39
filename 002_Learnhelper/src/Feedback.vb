Imports System.Net

''' <summary>
''' Sends the user's feedback text to the feedback server as an HTTP POST on a worker thread, so the
''' menu handler does not wait for the network. The server address from the settings gets the
''' program version, computer name and user name filled in, and a message box reports either success
''' or failure.
''' </summary>
Public Class Feedback

    '---------------------------------------------
    ' Feedback senden
    '---------------------------------------------
    Public Sub SendFeedback(ByVal Text As String)
        ' An empty text, as from a cancelled InputBox, sends nothing.
        If Text <> "" Then
            ' Each call starts its own thread with no guard, so two sends can run at the same
            ' time.
            Dim FeedbackThread As New Threading.Thread(AddressOf SendFeedbackStart)
            FeedbackThread.Start(Text)
        End If
    End Sub

    '---------------------------------------------
    ' Feedback senden (Startsequenz)
    '---------------------------------------------
    Private Sub SendFeedbackStart(ByVal Text As Object)
        Dim FeedbackClient As New WebClient
        FeedbackClient.Encoding = System.Text.Encoding.UTF8
        Try
            FeedbackClient.UploadString(My.Settings.FeedbackServer.Replace("%VERSION%", My.Application.Info.Version.ToString).Replace("%PCNAME%", My.Computer.Name).Replace("%USERNAME%", My.User.Name), "POST", CStr(Text))
            MsgBox("Vielen Dank! Ihr Feedback wurde gesendet.")
        Catch
            MsgBox("Ihr Feedback konnte nicht gesendet werden.")
        End Try
    End Sub

End Class
