' Collects usage records in three text files under the FileLocation setting and uploads them to a
' statistics server. The shared writers each append one line: WriteStat stores the caller's entry
' unchanged, WriteMixedStat quotes it behind a timestamp, and WriteOptionStat snapshots the
' current settings. SendStatistic posts all three files from a background thread through one
' WebClient, to the StatisticServer address with its action, version, computer name and user name
' placeholders filled in.
Imports System.Net
Imports System.Threading

Public Class Statistic

    ''' <summary>
    ''' Created on the first upload and reused by later uploads from the same instance.
    ''' </summary>
    Private StatisticClient As WebClient
    ''' <summary>
    ''' Keeps the last upload thread so that a new send is not started while one is still running.
    ''' </summary>
    Private StatisticThread As Thread

    Public Sub SendStatistic()
        ' A new, unstarted thread reports IsAlive as False, so the first call still reaches the
        ' check below and starts an upload.
        If StatisticThread Is Nothing Then StatisticThread = New Threading.Thread(AddressOf SendStatisticStart)


        ' While an earlier upload is running, the call returns without doing anything, and the
        ' request is not queued.
        If Not StatisticThread.IsAlive Then
            StatisticThread = Nothing
            StatisticThread = New Threading.Thread(AddressOf SendStatisticStart)

            StatisticThread.Start()
        End If
    End Sub

    Private Sub SendStatisticStart()
        If StatisticClient Is Nothing Then StatisticClient = New WebClient
        Try
            ' All three uploads share one Try, so if one fails, for example because its file does
            ' not exist yet, the later ones are skipped and the error is silently dropped.
            StatisticClient.UploadFile(New Uri(My.Settings.StatisticServer _
                                                            .Replace("%ACTION%", "uploadStat") _
                                                            .Replace("%VERSION%", My.Application.Info.Version.ToString) _
                                                            .Replace("%PCNAME%", My.Computer.Name) _
                                                            .Replace("%USERNAME%", My.User.Name)), "POST", My.Settings.FileLocation & "\" & My.Settings.StatFileName)
            StatisticClient.UploadFile(New Uri(My.Settings.StatisticServer _
                                                            .Replace("%ACTION%", "uploadStat") _
                                                            .Replace("%VERSION%", My.Application.Info.Version.ToString) _
                                                            .Replace("%PCNAME%", My.Computer.Name) _
                                                            .Replace("%USERNAME%", My.User.Name)), "POST", My.Settings.FileLocation & "\" & My.Settings.OptionStatFileName)
            StatisticClient.UploadFile(New Uri(My.Settings.StatisticServer _
                                                            .Replace("%ACTION%", "uploadStat") _
                                                            .Replace("%VERSION%", My.Application.Info.Version.ToString) _
                                                            .Replace("%PCNAME%", My.Computer.Name) _
                                                            .Replace("%USERNAME%", My.User.Name)), "POST", My.Settings.FileLocation & "\" & My.Settings.MixedStatFileName)
        Catch ex As Exception
        End Try

    End Sub

    Public Shared Sub WriteOptionStat()
        Try
            ' The True argument appends, so each call adds one row of quoted fields separated by
            ' semicolons. Any write error is ignored.
            My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & My.Settings.OptionStatFileName, _
                                                                        """" & Date.Now.ToString & _
                                                                        """;""" & My.Application.Info.Version.ToString & _
                                                                        """;""" & My.Settings.FullScreen.ToString & _
                                                                        """;""" & My.Settings.CaseSensitive.ToString & _
                                                                        """;""" & My.Settings.TimeLimit.ToString & _
                                                                        """;""" & My.Settings.TimeLimitAmount.ToString & _
                                                                        """;""" & My.Settings.TestModeQuestionCount.ToString & _
                                                                        """;""" & My.Settings.UpdateOpenWebsite.ToString & _
                                                                        """;""" & My.Settings.UserAuthorName.ToString & _
                                                                        """" + vbNewLine _
                                                                        , True)
        Catch
            'wenns nit geht lassen wirs bleiben
        End Try
    End Sub

    Public Shared Sub WriteStat(ByVal Entry As String)
        ' This method has no Try, so file errors reach the caller. The entry is written unquoted
        ' and without a timestamp.
        My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & My.Settings.StatFileName, _
                                                                        Entry + vbNewLine, True)
    End Sub

    Public Shared Sub WriteMixedStat(ByVal Entry As String)
        ' For example, WriteMixedStat("x") appends a line of the form "<current-culture
        ' timestamp>";"x". File errors are not caught here.
        My.Computer.FileSystem.WriteAllText(My.Settings.FileLocation & "\" & My.Settings.MixedStatFileName, _
                                                            """" & Date.Now.ToString & _
                                                            """;""" & Entry & _
                                                            """" + vbNewLine, True)
    End Sub
End Class
