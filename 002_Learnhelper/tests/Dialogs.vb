Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers every window that the code under test opens while it is in use, on the window's own
''' thread, so that no test waits on a modal dialog. Message boxes are recorded in Texts and
''' answered with Answer; other windows are handed to Handle, which must close them.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Public Answer As MsgBoxResult = MsgBoxResult.No
    ''' <summary>When set, gives each message box's answer from its text, in place of Answer.</summary>
    Public Choose As Func(Of String, MsgBoxResult)
    Private ReadOnly Handle As Action(Of Form)
    ' When each shown window was last answered, and the message boxes already recorded.
    Private ReadOnly Handled As New Dictionary(Of Form, Date)
    Private ReadOnly Recorded As New HashSet(Of Form)
    Private Running As Boolean = True

    Public Sub New(Optional Handle As Action(Of Form) = Nothing)
        Me.Handle = Handle
        Dim Watcher As New Thread(AddressOf Watch) With {.IsBackground = True}
        Watcher.Start()
    End Sub

    Private Sub Watch()
        While Running
            Try
                For Each Window As Form In Application.OpenForms.Cast(Of Form).ToList()
                    SyncLock Handled
                        ' A window still open two seconds after its answer (one answered before
                        ' its dialog loop ran) is answered again.
                        If Window.Visible AndAlso Window.IsHandleCreated AndAlso (Not Handled.ContainsKey(Window) OrElse Handled(Window) < Now.AddSeconds(-2)) Then
                            If Not Handled.ContainsKey(Window) Then
                                ' A window shown again after it was hidden is answered again.
                                AddHandler Window.VisibleChanged, Sub()
                                                                      SyncLock Handled
                                                                          If Not Window.Visible Then Handled.Remove(Window)
                                                                      End SyncLock
                                                                  End Sub
                            End If
                            Handled(Window) = Now
                            Window.BeginInvoke(New Action(Sub() Answer_(Window)))
                        End If
                    End SyncLock
                Next
            Catch ex As InvalidOperationException
            End Try
            Thread.Sleep(30)
        End While
    End Sub

    Private Sub Answer_(Window As Form)
        If Not Window.Visible Then Exit Sub
        Dim MessageText = Window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If MessageText IsNot Nothing Then
            Dim Text = CStr(MessageText.GetValue(Window))
            SyncLock Texts
                If Recorded.Add(Window) Then Texts.Add(Text)
            End SyncLock
            Window.DialogResult = CType(If(Choose Is Nothing, Answer, Choose(Text)), DialogResult)
        ElseIf Handle IsNot Nothing AndAlso Not TypeOf Window Is Learnhelper.Main Then
            Handle(Window)
        End If
    End Sub

    ''' <summary>Waits until a message box whose text contains Part was shown, handling this thread's window messages.</summary>
    Public Function WaitFor(Part As String, Optional Seconds As Integer = 20) As String
        Dim Until As Date = Now.AddSeconds(Seconds)
        While Now < Until
            SyncLock Texts
                Dim Found = Texts.FirstOrDefault(Function(t) t.Contains(Part))
                If Found IsNot Nothing Then Return Found
            End SyncLock
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Throw New TimeoutException("No message containing """ & Part & """, only: " & String.Join(" | ", Texts))
    End Function

    ''' <summary>The first TextBox in Window, such as the one of an InputBox.</summary>
    Public Shared Function FindTextBox(Window As Control) As TextBox
        For Each Child As Control In Window.Controls
            If TypeOf Child Is TextBox Then Return Child
            Dim Inner = FindTextBox(Child)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Running = False
    End Sub
End Class
