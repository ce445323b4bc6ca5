' Stand-in for HansBlomme.Windows.Forms.NotifyIcon, a tray icon with balloon tips that no package
' registry serves. It holds only the members webTIMER calls and hands each of them on to
' System.Windows.Forms.NotifyIcon.
' For this host: Mono's NotifyIcon must not be left to its finalizer, which runs after the message
' loop has ended and throws or hangs the exit, so its finalizer is suppressed. Disposing through the
' container still removes the icon, and so does the X connection closing at exit. Mono raises no
' Click on the icon while another form of the program is open, but always raises MouseUp, so Click
' is raised from a left-button MouseUp.
Namespace HansBlomme.Windows.Forms
    Public Class NotifyIcon
        Public Enum EBalloonIcon
            Info = System.Windows.Forms.ToolTipIcon.Info
        End Enum

        Private ReadOnly trayIcon As System.Windows.Forms.NotifyIcon

        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            trayIcon = New System.Windows.Forms.NotifyIcon(container)
            GC.SuppressFinalize(trayIcon)
            AddHandler trayIcon.MouseUp, Sub(sender, e) If e.Button = System.Windows.Forms.MouseButtons.Left Then RaiseEvent Click(Me, e)
            AddHandler trayIcon.DoubleClick, Sub(sender, e) RaiseEvent DoubleClick(Me, e)
        End Sub

        Public Property ContextMenu() As System.Windows.Forms.ContextMenu
            Get
                Return trayIcon.ContextMenu
            End Get
            Set(ByVal value As System.Windows.Forms.ContextMenu)
                trayIcon.ContextMenu = value
            End Set
        End Property

        Public Property Icon() As System.Drawing.Icon
            Get
                Return trayIcon.Icon
            End Get
            Set(ByVal value As System.Drawing.Icon)
                trayIcon.Icon = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return trayIcon.Text
            End Get
            Set(ByVal value As String)
                trayIcon.Text = value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return trayIcon.Visible
            End Get
            Set(ByVal value As Boolean)
                trayIcon.Visible = value
            End Set
        End Property

        Public Sub ShowBalloon(ByVal icon As EBalloonIcon, ByVal text As String, ByVal title As String, ByVal timeout As Integer)
            trayIcon.ShowBalloonTip(timeout, title, text, CType(icon, System.Windows.Forms.ToolTipIcon))
        End Sub
    End Class
End Namespace
