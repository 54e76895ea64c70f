Imports System.Linq
Imports System.Reflection
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the test bodies as the program runs: all on one thread with a message queue, as Mono's
''' windows post some messages (Application.Exit's quit) to the thread that made the first one.
''' </summary>
Module Ui

    Private ReadOnly mWork As New Concurrent.BlockingCollection(Of Action)
    ' Every modal window a test saw. Mono's finalizer of a window left undisposed fails when its
    ' owner is gone, and ends the process, so each is disposed when its test ends.
    Friend ReadOnly Seen As New List(Of Form)
    Private mThread As Threading.Thread

    Sub Run(ByVal body As Action)
        If mThread Is Nothing Then
            mThread = New Threading.Thread(Sub()
                                               For Each work As Action In mWork.GetConsumingEnumerable()
                                                   work()
                                               Next
                                           End Sub)
            mThread.IsBackground = True
            mThread.SetApartmentState(Threading.ApartmentState.STA)
            mThread.Start()
        End If

        Dim failure As Exception = Nothing
        Dim finished As New Threading.ManualResetEvent(False)
        mWork.Add(Sub()
                      Try
                          body()
                      Catch ex As Exception
                          failure = ex
                      Finally
                          ' No window outlives its test.
                          Seen.AddRange(Application.OpenForms.Cast(Of Form)())
                          Seen.Reverse()
                          For Each f As Form In Seen
                              Try
                                  f.Dispose()
                              Catch
                              End Try
                              GC.SuppressFinalize(f)
                          Next
                          Seen.Clear()
                          finished.Set()
                      End Try
                  End Sub)
        If Not finished.WaitOne(TimeSpan.FromSeconds(120)) Then Throw New TimeoutException("The test did not end in two minutes.")
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>A handler for the next modal window, which must be a T.</summary>
    Function Dialog(Of T As Form)(ByVal answer As Action(Of T)) As Action(Of Form)
        Return Sub(f As Form)
                   If Not TypeOf f Is T Then
                       Dim seen As String = f.GetType().Name & " " & MessageText(f)
                       f.DialogResult = DialogResult.Cancel
                       Throw New Exception("Expected " & GetType(T).Name & ", saw " & seen)
                   End If
                   answer(CType(f, T))
               End Sub
    End Function

    ''' <summary>A handler for the next file or folder dialog: the file name is typed (a folder
    ''' is the one the caller preset) and the dialog's Open, Save or OK button pressed.</summary>
    Function CommonDialog(Optional ByVal fileName As String = Nothing) As Action(Of Form)
        Return Sub(f As Form)
                   Assert.Contains("CommonDialog", f.GetType().FullName)
                   Dim controls As List(Of Control) = f.Controls.Cast(Of Control)().ToList()
                   If fileName IsNot Nothing Then
                       controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   End If
                   controls.OfType(Of Button)().First(Function(b) {"Open", "Save", "OK"}.Contains(b.Text)).PerformClick()
               End Sub
    End Function

    ''' <summary>A handler for the next message box: its text is kept, it is answered.</summary>
    Function Message(Optional ByVal result As DialogResult = DialogResult.OK) As Action(Of Form)
        Return Sub(f As Form)
                   If MessageText(f) Is Nothing Then
                       f.DialogResult = DialogResult.Cancel
                       Throw New Exception("Expected a message box, saw " & f.GetType().Name)
                   End If
                   f.DialogResult = result
               End Sub
    End Function

    ''' <summary>The text of a message box, or Nothing for any other window.</summary>
    Function MessageText(ByVal f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field Is Nothing Then Return Nothing
        Return CStr(field.GetValue(f))
    End Function

End Module

''' <summary>
''' Answers, in order, the modal windows (dialogs and message boxes) that the code under test
''' opens, and keeps the text of every message box.
''' </summary>
Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly mHandlers As Queue(Of Action(Of Form))
    Private ReadOnly mSeen As New HashSet(Of Form)
    Private mFailure As Exception
    Private WithEvents mTimer As New Timer()

    Sub New(ByVal ParamArray handlers() As Action(Of Form))
        mHandlers = New Queue(Of Action(Of Form))(handlers)
        mTimer.Interval = 50
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.Modal AndAlso f.Visible AndAlso Not mSeen.Contains(f) Then
                mSeen.Add(f)
                Seen.Add(f)
                Dim text As String = MessageText(f)
                If text IsNot Nothing Then Messages.Add(text)
                If mHandlers.Count = 0 Then
                    mFailure = If(mFailure, New Exception("Unexpected window " & f.GetType().Name & " " & text))
                    f.DialogResult = DialogResult.Cancel
                Else
                    Dim handler As Action(Of Form) = mHandlers.Dequeue()
                    ' Run from the window's own loop, so a dialog the handler opens is answered too.
                    f.BeginInvoke(New MethodInvoker(Sub()
                                                        Try
                                                            handler(f)
                                                        Catch ex As Exception
                                                            mFailure = If(mFailure, ex)
                                                        End Try
                                                    End Sub))
                End If
            End If
        Next
    End Sub

    ''' <summary>Fails when a window was unexpected, a handler failed or one was not used.</summary>
    Sub Done()
        mTimer.Stop()
        If mFailure IsNot Nothing Then ExceptionDispatchInfo.Capture(mFailure).Throw()
        Assert.True(mHandlers.Count = 0, mHandlers.Count & " expected window(s) never opened; messages: " & String.Join(" | ", Messages))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

End Class
