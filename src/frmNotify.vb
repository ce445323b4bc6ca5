''' <summary>
''' Fades a notice window in and out with three timers. Timer1 raises opacity by 0.1 per tick until
''' it reaches 1, then gives way to Timer3, which starts Timer2. Timer2 lowers opacity by 0.1 per
''' tick and closes and disposes the form at 0. A click on the form, its text or its icon, or a user
''' close request, starts the fade-out at once.
''' </summary>
Public Class frmNotify

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Timer1_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' text appearing
        Opacity = Opacity + 0.1
        If Opacity = 1 Then
            ' Once fully visible, the notice holds until Timer3 ticks and begins the fade-out.
            Timer3.Enabled = True
            Timer1.Enabled = False
        Else

        End If
    End Sub

    Private Sub Timer2_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer2.Elapsed
        ' text disappearing
        Timer1.Enabled = False
        ' Stopping the other timers keeps the fade-in and the hold from running against the
        ' fade-out.
        Timer3.Enabled = False
        Opacity = Opacity - 0.1
        If Opacity = 0 Then
            ' With opacity at 0, the FormClosing handler lets this close through instead of
            ' cancelling it.
            Me.Close()
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' A user's close request is cancelled and turned into the fade-out. The end of the fade-out,
    ''' application exit and Windows shutdown close the notice.
    ''' </summary>
    Private Sub frmNotify_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Opacity = 0 OrElse e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Timer1.Enabled = False
        Timer2.Enabled = True
        Timer3.Enabled = False
    End Sub

    Private Sub Timer3_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer3.Elapsed
        ' Timer3 is left enabled here, and Timer2 switches it off on its first tick.
        Timer2.Enabled = True
    End Sub

    Private Sub txtNOTIFY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNOTIFY.Click
        Timer2.Enabled = True
    End Sub

    Private Sub pbINFO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbINFO.Click
        Timer2.Enabled = True
    End Sub

    Private Sub frmNotify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Timer2.Enabled = True
    End Sub
End Class
