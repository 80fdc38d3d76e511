Imports System.Linq
Imports System.Threading
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one long-lived UI thread, as the program runs on one, and pumps its messages.
''' </summary>
Public Module Ui
    Private mWork As System.Collections.Concurrent.BlockingCollection(Of Action)
    Private mThread As Thread

    Public Sub Run(body As Action)
        If mThread Is Nothing Then
            Dim work As New System.Collections.Concurrent.BlockingCollection(Of Action)
            mWork = work
            mThread = New Thread(Sub()
                                     For Each a In work.GetConsumingEnumerable()
                                         a()
                                     Next
                                 End Sub) With {.IsBackground = True}
            mThread.SetApartmentState(ApartmentState.STA)
            mThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        mWork.Add(Sub()
                      Try
                          body()
                      Catch ex As Exception
                          failure = ex
                      Finally
                          done.Set()
                      End Try
                  End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then
            ' The stuck thread keeps its body; the next test gets a new UI thread, and the stuck
            ' thread's windows are closed where it still pumps messages.
            mWork.CompleteAdding()
            mThread = Nothing
            For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                f.BeginInvoke(New Action(AddressOf f.Dispose))
            Next
            Throw New TimeoutException("The UI thread did not finish the test body in 3 minutes.")
        End If
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Pumps messages until the condition holds; False when the time runs out.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional timeoutMs As Integer = 5000) As Boolean
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < timeoutMs
        Return False
    End Function
End Module

''' <summary>
''' Answers the modal windows (message boxes and dialogs) the program opens while it is in use.
''' Each window takes the next answer, the last one repeats: a DialogResult, or an Action(Of Form)
''' that works the window itself. Seen holds each message box's text, or a dialog's type name.
''' </summary>
Public Class Answerer
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly mAnswers As Object()
    Private ReadOnly mHandled As New HashSet(Of Form)
    Private WithEvents mTimer As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New(ParamArray answers As Object())
        mAnswers = answers
        mTimer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse mHandled.Contains(f) Then Continue For
            mHandled.Add(f)
            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Seen.Add(If(text Is Nothing, f.GetType().Name, CStr(text.GetValue(f))))
            Dim answer = mAnswers(Math.Min(Seen.Count, mAnswers.Length) - 1)
            If TypeOf answer Is Action(Of Form) Then
                DirectCast(answer, Action(Of Form))(f)
            Else
                f.DialogResult = DirectCast(answer, DialogResult)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
