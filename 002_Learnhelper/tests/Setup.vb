Imports System.Threading

''' <summary>
''' Gives each test a new, empty topic folder, and starts the stand-in server once on a port of
''' its own, with the server settings pointed at it.
''' </summary>
Public Module Setup
    Public Const Port As Integer = 8799
    Public ReadOnly ServerData As String = Path.Combine(Path.GetTempPath(), "LearnhelperTestServer")
    Private Server As StandInServer.Server
    ' tests/bin/CONFIG/net48 -> the checkout
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))

    Public Function Folder() As String
        If Server Is Nothing Then
            If Directory.Exists(ServerData) Then Directory.Delete(ServerData, True)
            Server = New StandInServer.Server(ServerData, Port)
            Server.Start()
            My.Settings.UpdateServer = My.Settings.UpdateServer.Replace("8765", Port)
            My.Settings.StatisticServer = My.Settings.StatisticServer.Replace("8765", Port)
            My.Settings.StoreServer = My.Settings.StoreServer.Replace("8765", Port)
            My.Settings.BriefingServer = My.Settings.BriefingServer.Replace("8765", Port)
            My.Settings.FeedbackServer = My.Settings.FeedbackServer.Replace("8765", Port)
        End If
        My.Settings.FileLocation = Path.Combine(Path.GetTempPath(), "LearnhelperTest" & Now.Ticks)
        Directory.CreateDirectory(My.Settings.FileLocation)
        Return My.Settings.FileLocation
    End Function

    ''' <summary>Writes a topic file into the topic folder.</summary>
    Public Sub WriteTopic(Name As String, ParamArray Lines As String())
        File.WriteAllText(Path.Combine(My.Settings.FileLocation, Name & ".lh"), String.Join(vbCrLf, Lines))
    End Sub

    ''' <summary>Writes a file into the stand-in server's data folder and returns its path.</summary>
    Public Function WriteServerFile(Name As String, Text As String) As String
        WriteServerFile = Path.Combine(ServerData, Name)
        Directory.CreateDirectory(Path.GetDirectoryName(WriteServerFile))
        File.WriteAllText(WriteServerFile, Text)
    End Function

    ''' <summary>Shows a new main window, with consent given, as the program starts it.</summary>
    Public Function StartMain() As Main
        My.Settings.StatAccepted = True
        StartMain = New Main
        StartMain.Show()
    End Function

    ''' <summary>Waits until Condition holds, at most Seconds, handling this thread's window messages.</summary>
    Public Sub WaitUntil(Condition As Func(Of Boolean), Optional Seconds As Integer = 20)
        Dim Until As Date = Now.AddSeconds(Seconds)
        While Not Condition() AndAlso Now < Until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(Condition())
    End Sub

    ''' <summary>Waits for the worker thread that Owner keeps in its field Name to end.</summary>
    Public Sub JoinThread(Owner As Object, Name As String)
        Dim Worker = CType(Owner.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Owner), Thread)
        If Worker IsNot Nothing Then Assert.True(Worker.Join(20000))
    End Sub

    ''' <summary>Answers a file dialog with FileName, as a user types it and clicks Save or Open.</summary>
    Public Sub ChooseFile(Window As Form, FileName As String)
        Window.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
        Window.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
    End Sub
End Module
