Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test body on a thread of its own, as the program's UI thread, and answers the message
''' boxes it shows the way a user would.
''' </summary>
Friend Class FormHarness
    Implements IDisposable

    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly funcAnswer As Func(Of String, DialogResult)
    Private WithEvents timerPoll As New System.Windows.Forms.Timer With {.Interval = 50}

    Private Sub New(ByVal answer As Func(Of String, DialogResult))
        funcAnswer = answer
        timerPoll.Start()
    End Sub

    Public Shared Sub Run(ByVal answer As Func(Of String, DialogResult), ByVal body As Action(Of FormHarness))
        Dim failure As Exception = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         Using harness As New FormHarness(answer)
                                             body(harness)
                                         End Using
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception("Failed on the UI thread", failure)
    End Sub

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
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timerPoll.Dispose()
    End Sub
End Class
