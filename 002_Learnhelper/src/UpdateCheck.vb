Imports System.Windows
Imports System.Xml
Imports System.Net
Imports System.IO

''' <summary>
''' Asks a configured server for a newer version on a background thread. If the user agrees, it
''' downloads and starts an installer or opens a download page, then raises CloseWindowEvent.
''' </summary>
Public Class UpdateCheck
    '---------------------------------------------
    ' Privat
    '---------------------------------------------
    Private UpdateThread As System.Threading.Thread
    ''' <summary>
    ''' One WebClient is reused across checks, and a check does nothing while it is busy.
    ''' </summary>
    Private UpdateClient As WebClient
    ''' <summary>
    ''' When False, outcomes such as "already newest" or a failed connection are not shown. Set by
    ''' the caller and forced True once the user accepts an update.
    ''' </summary>
    Private UpdateMessages As Boolean
    Private Const DownloadFile As String = "Setup.exe"
    ' The installer is fetched into the user's own temp folder, which other users cannot write to.
    Private ReadOnly DownloadDirectory As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\LH\"
    '---------------------------------------------
    ' Eigene Events
    '---------------------------------------------
    Public Delegate Sub CloseWindowEventHandler()
    ''' <summary>
    ''' Raised from the update thread, so handlers run on that thread rather than the UI thread.
    ''' </summary>
    Public Event CloseWindowEvent As CloseWindowEventHandler


#Region "Prozedueren"
    '---------------------------------------------
    ' Updates Suchen
    '---------------------------------------------
    Public Sub CheckUpdates(Optional ByVal UpdateMessage As Boolean = False)
        UpdateMessages = UpdateMessage
        Try
            ' Removes leftovers of an earlier download. Failures, for example while a previous
            ' installer still runs, are ignored.
            If My.Computer.FileSystem.DirectoryExists(DownloadDirectory) Then My.Computer.FileSystem.DeleteDirectory(DownloadDirectory, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch
        End Try
        If UpdateThread Is Nothing Then UpdateThread = New System.Threading.Thread(AddressOf CheckUpdatesStart)
        ' The first call creates a thread that was never started; since it is not alive, it is
        ' replaced and started at once. A call made while a check is still running starts nothing
        ' new.
        If Not UpdateThread.IsAlive Then
            UpdateThread = Nothing
            UpdateThread = New System.Threading.Thread(AddressOf CheckUpdatesStart)
            UpdateThread.Start()
        End If
    End Sub

    '---------------------------------------------
    ' Updates Suchen (Startsequenz)
    '---------------------------------------------
    Private Sub CheckUpdatesStart()
        Dim [Read] As String
        Dim xml As XmlDocument
        Dim Update As XmlElement
        Dim Content As XmlNodeList
        Dim Downloads As String
        Dim Handled As Boolean
        If UpdateClient Is Nothing Then UpdateClient = New WebClient
        Try
            '---------------------------------------------
            ' Wenn Leer
            '---------------------------------------------
            If Not UpdateClient.IsBusy Then
                '---------------------------------------------
                ' Update Verfügbar
                '---------------------------------------------
                [Read] = UpdateClient.DownloadString(My.Settings.UpdateServer.Replace("%VERSION%", My.Application.Info.Version.ToString).Replace("%PCNAME%", My.Computer.Name).Replace("%USERNAME%", My.User.Name))
                ' The request URL comes from the settings with %VERSION%, %PCNAME% and %USERNAME%
                ' filled in. A reply beginning with "access denied" counts as having no update
                ' rights.
                If Not [Read].ToLower.StartsWith("access denied") Then
                    xml = New XmlDocument
                    xml.LoadXml([Read])
                    ' The reply must hold an Update element with Version, Description and Download
                    ' children. A missing element leads to a Nothing access that ends in the
                    ' Catch.
                    Update = CType(xml.GetElementsByTagName("Update").Item(0), XmlElement)
                    '---------------------------------------------
                    ' Abfrage zum installieren
                    '---------------------------------------------
                    If Version.Parse(Update.GetElementsByTagName("Version").Item(0).InnerText) > My.Application.Info.Version Then
                        If MsgBox("Es ist ein Update verfügbar." & vbNewLine & _
                                  Update.GetElementsByTagName("Description").Item(0).InnerText & _
                                  vbNewLine & "Wollen Sie es herunterladen?", vbYesNo Or vbMsgBoxSetForeground) = vbYes Then
                            MsgBox("Bitte speichern Sie ihre Änderungen," & vbNewLine & "das Programm wird beendet.")
                            ' Once the user has been told the program closes, a failure below is reported.
                            UpdateMessages = True
                            '---------------------------------------------
                            ' Auswahl des Updatemups
                            '---------------------------------------------
                            Content = Update.GetElementsByTagName("Download")
                            Handled = False
                            If My.Settings.UpdateOpenWebsite Then
                                ' The setting picks which Download method attribute the first pass
                                ' matches.
                                Downloads = "OpenBroswer"
                            Else
                                Downloads = "AppDownload"
                            End If
                            For Each e As XmlElement In Content
                                If e.GetAttribute("method") = Downloads Then
                                    '---------------------------------------------
                                    ' Download als Windows Programm
                                    '---------------------------------------------
                                    If e.GetAttribute("method") = "AppDownload" Then
                                        If My.Computer.FileSystem.FileExists(DownloadDirectory & DownloadFile) Then My.Computer.FileSystem.DeleteFile(DownloadDirectory & DownloadFile)
                                        If Not My.Computer.FileSystem.DirectoryExists(DownloadDirectory) Then My.Computer.FileSystem.CreateDirectory(DownloadDirectory)
                                        ' The installer is saved as Setup.exe and started
                                        ' minimized. A failed download throws into the Catch
                                        ' before anything is started.
                                        UpdateClient.DownloadFile(e.InnerText, DownloadDirectory & DownloadFile)
                                        Shell("""" & DownloadDirectory & DownloadFile & """", AppWinStyle.MinimizedFocus)
                                        '---------------------------------------------
                                        ' Download im Browser öffnen
                                        '---------------------------------------------
                                    Else
                                        ' Quotes are removed from the URL so it stays a single
                                        ' quoted argument to explorer.
                                        Shell("explorer """ & e.InnerText.Replace("""", "") & """", AppWinStyle.MinimizedFocus)
                                    End If
                                    Handled = True
                                End If
                            Next
                            ' The fallback order is: the chosen method, then elements with method
                            ' "OpenBrowser", then the first Download element whatever its method.
                            If Not Handled Then
                                Downloads = "OpenBrowser"
                                For Each e As XmlElement In Content
                                    If e.GetAttribute("method") = Downloads Then
                                        Shell("explorer """ & e.InnerText.Replace("""", "") & """", AppWinStyle.MinimizedFocus)
                                        Handled = True
                                    End If
                                Next
                            End If
                            If Not Handled Then Shell("explorer """ & Update.GetElementsByTagName("Download").Item(0).InnerText.Replace("""", "") & """", AppWinStyle.MinimizedFocus)
                            ' Raised whenever the user accepted, after the installer was started
                            ' or a page opened.
                            RaiseEvent CloseWindowEvent()
                        End If
                    Else
                        If UpdateMessages Then MsgBox("Sie verwenden die neuste Version.")
                    End If
                Else
                    If UpdateMessages Then MsgBox("Sie sind nicht Update-Berechtigt")
                End If
                ' Reset so a later check started without messages stays silent.
                UpdateMessages = False
            End If
        Catch
            ' Network, XML and version-parsing errors all land here.
            If UpdateMessages Then MsgBox("Verbingung mit Update-Server fehlgeschlagen")
        End Try
    End Sub
#End Region

End Class
