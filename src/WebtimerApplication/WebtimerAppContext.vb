' Runs the application as a tray icon with no main window. A one-second timer formats the current
' time as a 12-hour string and reads the alarm count from the "alarms" category of the shared
' Settings. For each alarm numbered 1 to that count, it checks the date or weekday and the exact
' time string. A matching alarm is passed to Alert, which can play a sound, show a notification,
' start a file, or close Explorer's main window. The settings form is created on demand and kept
' to one instance, and a single click on the icon stops playback.
Imports System.ComponentModel
Namespace WebtimerApplication
Public Class WebtimerAppContext
    Inherits ApplicationContext

    Private Sub InitializeContext()
        ' The container owns the tray icon and the timer, so disposing it in Dispose releases
        ' both.
        components = New System.ComponentModel.Container()
        Me.NotifyIcon1 = New HansBlomme.Windows.Forms.NotifyIcon(components)
        Me.Timer1 = New System.Windows.Forms.Timer(components)
        Me.NotifyIconContextMenu = New System.Windows.Forms.ContextMenu
        Me.showContextMenuItem = New System.Windows.Forms.MenuItem
        Me.exitContextMenuItem = New System.Windows.Forms.MenuItem
        Me.aboutContextMenuItem = New System.Windows.Forms.MenuItem
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenu = Me.NotifyIconContextMenu
        ' Loads the icon from an embedded resource located through Form1's namespace.
        Me.NotifyIcon1.Icon = New System.Drawing.Icon(GetType(Form1), "timer-002.ico")
        Me.NotifyIcon1.Text = "webTIMER"
        Me.NotifyIcon1.Visible = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        ' Alarms are checked once a minute, at its first tick, so a tick that skips second 00
        ' still raises them, and two ticks inside it raise them once.
        Me.Timer1.Interval = 1000
        '
        'NotifyIconContextMenu
        '
        Me.NotifyIconContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.showContextMenuItem, Me.aboutContextMenuItem, Me.exitContextMenuItem})
        '
        'showContextMenuItem
        '
        Me.showContextMenuItem.Index = 0
        Me.showContextMenuItem.Text = "&Settings"
        Me.showContextMenuItem.DefaultItem = True
        '
        'aboutContextMenuItem
        '
        Me.aboutContextMenuItem.Index = 1
        Me.aboutContextMenuItem.Text = "&About"
        '
        'exitContextMenuItem
        '
        Me.exitContextMenuItem.Index = 2
        Me.exitContextMenuItem.Text = "&Exit"
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents exitContextMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents NotifyIconContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents aboutContextMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents showContextMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents NotifyIcon1 As HansBlomme.Windows.Forms.NotifyIcon

    ''' <summary>
    ''' Field initialization runs the Settings constructor, which ends the process when no config
    ''' file can be loaded.
    ''' </summary>
    Public appSET As Settings = Settings.GetManager()
    Public wavFileLoaded As Boolean = False

    Public Sub New()
        Me.InitializeContext()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
    End Sub

    Private Sub showContextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles showContextMenuItem.Click
        Me.ShowForm()
    End Sub

    Private Sub aboutContextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles aboutContextMenuItem.Click
        Dim frmab As New frmABOUT
        frmab.ShowDialog()
    End Sub

    ''' <summary>
    ''' ExitThread calls the ExitThreadCore override below, which closes the settings form before
    ''' the message loop started by Application.Run ends.
    ''' </summary>
    Public Sub exitContextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles exitContextMenuItem.Click
        MyBase.ExitThread()
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles NotifyIcon1.DoubleClick
        Me.ShowForm()
    End Sub
    ''' <summary>
    ''' A single click on the tray icon silences an alarm sound that is still playing.
    ''' </summary>
    Private Sub NotifyIcon1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NotifyIcon1.Click
        If MM.IsPlaying = True Then

            MM.StopPlay()
        End If
    End Sub

    ''' <summary>
    ''' Holds the settings form while it is open; its Closed handler sets it back to Nothing.
    ''' </summary>
    Private settingsForm As Form

    ''' <summary>
    ''' Allows only one settings form: a second request activates the existing one.
    ''' </summary>
    Private Sub ShowForm()
        If settingsForm Is Nothing Then
            settingsForm = New Form1
            settingsForm.Show()
            AddHandler settingsForm.Closed, AddressOf mainForm_Closed
        Else
            settingsForm.Activate()
        End If
    End Sub

    Private Sub mainForm_Closed(ByVal sender As Object, ByVal e As EventArgs)
        settingsForm = Nothing
    End Sub
    Protected Overrides Sub ExitThreadCore()
        ' before the application thread terminates, we need to close 
        ' all open forms

        If Not (Me.settingsForm Is Nothing) Then
            ' see if we have the settings form open.
            ' we close it
            Me.settingsForm.Close()
        End If
        MyBase.ExitThreadCore()
    End Sub

    ''' <summary>
    ''' One player is shared by all alarms, so a later alarm replaces the file of an earlier one.
    ''' </summary>
    Dim MM As New MM()
    ' The minute whose alarms have been checked; the one the program starts in is not checked.
    Private lastMinute As Integer = Now.Minute
    ''' <summary>
    ''' Reads element "alarm" followed by i in the "alarms" category. Flags are "True"/"False"
    ''' strings parsed by CBool: S (sound, with Sfile and vol), v (form and balloon, with txt), L
    ''' (start Lfile), and sd. The category must be set first because GetValue reads the current
    ''' one.
    ''' </summary>
    Private Sub Alert(ByVal i As Integer)
        Dim s As String = "alarm" & i.ToString
        Dim frmtext As frmNotify
        appSET.Catagory = "alarms"
        If CBool(appSET.GetValue(s, "S")) = True Then
            MM.FileName = appSET.GetValue(s, "Sfile")
            MM.Play()

            MM.SetVolume(CInt(appSET.GetValue(s, "vol")))
        End If
        If CBool(appSET.GetValue(s, "v")) = True Then
            frmtext = New frmNotify
            frmtext.txtNOTIFY.Text = appSET.GetValue(s, "txt")
            frmtext.Show()

            ' The balloon is requested for 10000 ms.
            NotifyIcon1.ShowBalloon(HansBlomme.Windows.Forms.NotifyIcon.EBalloonIcon.Info, appSET.GetValue(s, "txt"), "webTIMER Notification", 10000)

        End If

        If CBool(appSET.GetValue(s, "L")) = True Then
            ' Process.Start opens the file with whatever program its type is associated with.
            System.Diagnostics.Process.Start(appSET.GetValue(s, "Lfile"))

        End If

        If CBool(appSET.GetValue(s, "sd")) = True Then
            Dim z() As System.Diagnostics.Process

            ' Asks the first process named explorer to close its main window.
            z = System.Diagnostics.Process.GetProcessesByName("explorer")

            z(0).CloseMainWindow()
        End If

    End Sub
    ''' <summary>
    ''' Builds the stored time in the same shape as Timer1_Tick: h=7, m=5, ap=PM gives "7:05:00 PM".
    ''' The hour is not padded, and ap must be stored without a leading space.
    ''' </summary>
    Private Function AlarmTime(ByVal i As Integer) As String
        Dim CHour As String = appSET.GetValue("alarm" & i.ToString, "h")
        Dim CMinute As String
        If appSET.GetValue("alarm" & i.ToString, "m").Length < 2 Then
            CMinute = "0" & appSET.GetValue("alarm" & i.ToString, "m")
        Else
            CMinute = appSET.GetValue("alarm" & i.ToString, "m")
        End If
        Dim CAP As String = appSET.GetValue("alarm" & i.ToString, "ap")
        Return CHour & ":" & CMinute & ":00" & " " & CAP
    End Function
    ''' <summary>
    ''' With dt "True", the stored date must equal today's short date string in the current
    ''' culture's format. With dt "False", day is a weekday mask indexed by DayOfWeek with Sunday at
    ''' 0, so "FTTTTTF" matches Monday through Friday. Any other dt value never fires.
    ''' </summary>
    Private Function AlarmDate(ByVal i As Integer) As Boolean
        Dim todayDate As String = Now.ToShortDateString
        Dim DayID As Integer = CInt(Now.DayOfWeek)

        Dim section As String = "alarm" & i.ToString
        Dim d As String = appSET.GetValue(section, "day")
        Dim s As String = appSET.GetValue(section, "date")
        Dim WhichDate As String = appSET.GetValue(section, "dt")

        If WhichDate = "True" Then
            If s = todayDate Then

                Return True
            Else
                Return False
            End If
        ElseIf WhichDate = "False" Then
            If d.Substring(DayID, 1) = "T" Then

                Return True
            Else
                Return False
            End If
        Else : Return False
        End If
    End Function
    ''' <summary>
    ''' Converts to 12-hour time: hour 0 becomes 12 AM, 12 stays 12 PM, and 13 to 23 become 1 to 11
    ''' PM. For example, 00:05:07 becomes "12:05:00 AM", the form AlarmTime builds.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Builds the current time in AlarmTime's format so the two can be compared as strings. For
        ' example, 13:07 gives hour 1, minute "07" and " PM", which makes "1:07:00 PM".
        Dim DateTime As DateTime
        Dim CurrentAlarmTime As String
        Dim CMinute2 As String
        ' TimeOfDay carries no date; only the hour and minute are used.
        DateTime = TimeOfDay()

        Dim Chour As Integer
        Dim CMinute As Integer
        Dim CAP As String
        Chour = DateTime.Hour
        CMinute = DateTime.Minute

        If CMinute < 10 Then
            CMinute2 = "0" & CMinute
        Else
            CMinute2 = CMinute
        End If
        If Chour > 12 Then
            Chour = Chour - 12
            CAP = " PM"
        ElseIf Chour = 0 Then
            Chour = 12
            CAP = " AM"
        ElseIf Chour = 12 Then
            CAP = " PM"

        Else
            CAP = " AM"

        End If
        Dim Ch_str As String = Chour
        CurrentAlarmTime = Ch_str & ":" & CMinute2 & ":00" & CAP
        Dim i As Integer = 1
        Dim il As Integer
        appSET.Catagory = "alarms"
        ' Alarms are numbered 1 to count; a count of 0 skips the loop.
        il = CInt(appSET.GetCatValue("count"))


        ' lastMinute is updated before the loop. Because of AndAlso, AlarmDate and AlarmTime are
        ' read only on the first tick of a new minute.
        Dim newMinute As Boolean = CMinute <> lastMinute
        lastMinute = CMinute
        For i = 1 To il
            If newMinute AndAlso AlarmDate(i) = True Then

                If AlarmTime(i) = CurrentAlarmTime Then

                    Alert(i)
                   
                End If

            End If
           
        Next

        If Not MM.IsPlaying Then

        End If

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that Handles Timer1.Tick binds the tick handler.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
End Namespace
