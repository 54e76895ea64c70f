''' <summary>
''' Notes the program's keyboard and mouse input. Once no input has come for the idle period,
''' gbPasswordRequired is set, so TimeOutCheck asks for the pass phrase before the next message.
''' </summary>
Class DetectIdle
    Implements IMessageFilter

    Private Const WM_KEYFIRST As Integer = &H100
    Private Const WM_KEYLAST As Integer = &H109
    Private Const WM_MOUSEFIRST As Integer = &H200
    Private Const WM_MOUSELAST As Integer = &H20E

    Private mIdlePeriod As TimeSpan
    Private mLastInput As DateTime = Now
    Private WithEvents mTimer As New Timer()

    Sub New(ByVal idlePeriod As TimeSpan)
        mIdlePeriod = idlePeriod
        Application.AddMessageFilter(Me)
        mTimer.Interval = 1000
        mTimer.Start()
    End Sub

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If (m.Msg >= WM_KEYFIRST AndAlso m.Msg <= WM_KEYLAST) OrElse (m.Msg >= WM_MOUSEFIRST AndAlso m.Msg <= WM_MOUSELAST) Then
            mLastInput = Now
        End If
        ' The input is only noted, never consumed.
        Return False
    End Function

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        If Now - mLastInput >= mIdlePeriod Then
            gbPasswordRequired = True
        End If
    End Sub

End Class
