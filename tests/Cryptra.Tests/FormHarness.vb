Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test body on the program's UI thread, and answers the message
''' boxes it shows the way a user would.
''' </summary>
Friend Class FormHarness
    Implements IDisposable

    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Called with each other modal dialog the program shows.</summary>
    Public OnDialog As Action(Of Form)
    Private ReadOnly funcAnswer As Func(Of String, DialogResult)
    Private WithEvents timerPoll As New System.Windows.Forms.Timer With {.Interval = 50}

    Private Sub New(ByVal answer As Func(Of String, DialogResult))
        funcAnswer = answer
        timerPoll.Start()
    End Sub

    ' One UI thread for all tests, as the program has one: Mono posts a background worker's
    ' completion to the thread that first showed a form.
    Private Shared ReadOnly controlUiThread As Control = fncStartUiThread()

    Private Shared Function fncStartUiThread() As Control
        Dim controlOnThread As Control = Nothing
        Dim ready As New ManualResetEventSlim()
        Dim thread As New Thread(Sub()
                                     controlOnThread = New Control()
                                     controlOnThread.CreateControl()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        ready.Wait()
        Return controlOnThread
    End Function

    Public Shared Sub Run(ByVal answer As Func(Of String, DialogResult), ByVal body As Action(Of FormHarness))
        Dim failure As Exception = Nothing
        controlUiThread.Invoke(New MethodInvoker(Sub()
                                                     Try
                                                         Using harness As New FormHarness(answer)
                                                             body(harness)
                                                         End Using
                                                     Catch ex As Exception
                                                         failure = ex
                                                     End Try
                                                 End Sub))
        If failure IsNot Nothing Then Throw New Exception("Failed on the UI thread", failure)
    End Sub

    ''' <summary>Shows the program's main form; what its load says of the test host's own command line is dropped.</summary>
    Public Function ShowMainForm() As Global.Cryptra.frmCryptra
        booleanUsingcompression = False    ' as at a fresh start, whatever an earlier test ticked
        Dim form = Global.Cryptra.My.MyProject.Forms.frmCryptra
        form.Show()
        Application.DoEvents()
        Messages.Clear()
        Return form
    End Function

    ''' <summary>Pumps messages until the condition holds or the time runs out.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Private Sub timerPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerPoll.Tick
        For Each formOpen In Application.OpenForms.Cast(Of Form)().ToList()
            If formOpen.GetType().Name = "MessageBoxForm" AndAlso formOpen.Visible Then
                Dim text As String = formOpen.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(formOpen)
                Messages.Add(text)
                formOpen.DialogResult = funcAnswer(text)
            ElseIf formOpen.Modal AndAlso formOpen.Visible AndAlso OnDialog IsNot Nothing Then
                OnDialog(formOpen)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timerPoll.Dispose()
        ' Forms left open on this thread would hang the next test's modal dialogs.
        For Each formOpen In Application.OpenForms.Cast(Of Form)().ToList()
            formOpen.Dispose()
        Next
    End Sub
End Class
