Imports System.Net
Imports System.Xml

Public Class Briefing
    '---------------------------------------------
    ' Privat
    '---------------------------------------------
    Private BriefingThread As Threading.Thread
    Private BriefingClient As WebClient
    '---------------------------------------------
    ' Eigene Events
    '---------------------------------------------
    Public Event SetIntervalEvent(ByVal Interval As Integer)

    '---------------------------------------------
    ' Briefings abrufen
    '---------------------------------------------
    Public Sub GetBriefing()
        ' Only one briefing thread runs at a time; a call while it still runs does nothing.
        If BriefingThread Is Nothing OrElse Not BriefingThread.IsAlive Then
            BriefingThread = New Threading.Thread(AddressOf GetBriefingStart)
            BriefingThread.Start()
        End If
    End Sub

    '---------------------------------------------
    ' Briefings abrufen (Startsequenz)
    '---------------------------------------------
    Private Sub GetBriefingStart()
        Dim xml As New XmlDocument
        Dim Briefings As XmlElement
        Dim IDsFile As String = My.Settings.FileLocation & "\" & My.Settings.BriefingIDsFilename
        Dim IDs As New List(Of String)
        If BriefingClient Is Nothing Then BriefingClient = New WebClient
        Try
            xml.LoadXml(BriefingClient.DownloadString(My.Settings.BriefingServer.Replace("%VERSION%", My.Application.Info.Version.ToString).Replace("%PCNAME%", My.Computer.Name).Replace("%USERNAME%", My.User.Name)))
            Briefings = CType(xml.GetElementsByTagName("Briefings").Item(0), XmlElement)
            '---------------------------------------------
            ' Neues Abfrageintervall (Millisekunden)
            '---------------------------------------------
            If Briefings.GetAttribute("interval") <> "" Then RaiseEvent SetIntervalEvent(CInt(Briefings.GetAttribute("interval")))
            '---------------------------------------------
            ' Jedes Briefing nur einmal zeigen
            '---------------------------------------------
            If My.Computer.FileSystem.FileExists(IDsFile) Then IDs.AddRange(My.Computer.FileSystem.ReadAllText(IDsFile).Split(New Char() {Chr(10), Chr(13)}, StringSplitOptions.RemoveEmptyEntries))
            For Each e As XmlElement In Briefings.GetElementsByTagName("Briefing")
                If Not IDs.Contains(e.GetAttribute("id")) Then
                    ' The id is recorded before the message is shown, so that a later poll does
                    ' not show it again while it is still open. The file is hidden, so it is only
                    ' appended to.
                    IDs.Add(e.GetAttribute("id"))
                    My.Computer.FileSystem.WriteAllText(IDsFile, e.GetAttribute("id") & vbNewLine, True)
                    MsgBox(e.InnerText.Trim, MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, "Learnhelper - Briefing")
                End If
            Next
        Catch
            'Kein Briefing-Server: nichts anzeigen
        End Try
    End Sub

End Class
