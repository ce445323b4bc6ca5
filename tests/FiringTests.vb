Imports System.IO
Imports System.Reflection
Imports webTIMER.WebtimerApplication

<Collection("webTIMER")>
Public Class FiringTests

    ''' <summary>
    ''' Stores alarm1 as the only alarm, with every action off and then the given names and values.
    ''' </summary>
    Private Shared Sub StoreAlarm(ParamArray namesAndValues() As String)
        ' The manager is shared, so its category is set before writing.
        Dim appSET As Settings = Settings.GetManager()
        appSET.Catagory = "alarms"
        appSET.AddCatValue("count", "1")
        ' Sound (S), notice (v), launch (L) and shutdown (sd) are first written as "False". The
        ' given pairs are written after them in order, so a name such as "S" given by the caller
        ' is written after its default. StoreAlarm clears nothing, so keys from an earlier call
        ' stay.
        Dim pairs As String() = {"S", "False", "v", "False", "L", "False", "sd", "False"}.Concat(namesAndValues).ToArray()
        For i As Integer = 0 To pairs.Length - 1 Step 2
            appSET.AddValue("alarm1", pairs(i), pairs(i + 1))
        Next
    End Sub

    <Fact>
    Public Sub AnAlarmFiresInSecond00OfItsMinuteWithAllItsActions()
        StartFresh()
        Dim sound As String = Song()
        Dim script As String = Path.Combine(ProgramFiles.Scratch, "launch.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch """ & script & ".ran""" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Dim explorer As String = Path.Combine(ProgramFiles.Scratch, "explorer")
        ' A copy of sleep named "explorer" runs for 120 s. The test expects it to end within five
        ' seconds of the alarm, which has shutdown checked.
        File.Copy("/bin/sleep", explorer)
        Dim shell As Process = Process.Start(explorer, "120")
        Dim due As Date = Now.AddMinutes(1)

        Using context As New WebtimerAppContext()
            context.showContextMenuItem.PerformClick()
            Dim settingsWindow As Form1 = Application.OpenForms.OfType(Of Form1)().Single()
            With settingsWindow
                .tbVOL.Value = 40
                .ckSOUNDS.Checked = True
                .txtSOUNDpath.Text = sound
                .ckVISUAL.Checked = True
                .txtVISUALnotify.Text = "Stand up"
                .ckLAUNCH.Checked = True
                .txtLAUNCH.Text = script
                .ckSHUTDOWN.Checked = True
                ' Converts the 24-hour clock to the editor's 12-hour form. Hour 0 gives 12 (AM),
                ' 12 gives 12 (PM), and 14 gives 2 (PM).
                .numHours.Value = If(due.Hour Mod 12 = 0, 12, due.Hour Mod 12)
                .numMins.Value = due.Minute
                If due.Hour < 12 Then .rdAM.Checked = True Else .rdPM.Checked = True
                .dtPICKER.Value = due.Date
            End With
            AddAlarm(settingsWindow, "Soon")
            settingsWindow.Close()

            Dim player As MM = PlayerOf(context)
            ' The tray's timer ticks until a second before the alarm's minute, then skips second 00.
            Dim dueMinute As Date = due.Date.AddHours(due.Hour).AddMinutes(due.Minute)
            ' For example, with due at 14:37:22, dueMinute is 14:37:00. Pumping runs until
            ' 14:36:59, within the 65 s limit.
            PumpUntil(Function() Now >= dueMinute.AddSeconds(-1), 65)
            ' The sleep blocks the message loop until 14:37:01.2, so no timer tick runs during
            ' second 00. Math.Max keeps the sleep at zero if pumping overshot.
            Threading.Thread.Sleep(CInt(Math.Max(0, (dueMinute.AddSeconds(1.2) - Now).TotalMilliseconds)))
            Assert.True(PumpUntil(Function() player.IsPlaying, 5))
            ' The alarm must still start while the clock reads the due minute.
            Assert.Equal(due.ToString("HH:mm"), Now.ToString("HH:mm"))
            Assert.Equal(sound, player.FileName)
            ' The volume the player was given is read through its private player field. The
            ' slider's 40 must reach it.
            Dim device As Object = GetType(MM).GetField("player", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(player)
            Assert.Equal(40, device.settings.volume)
            Dim notice As frmNotify = Application.OpenForms.OfType(Of frmNotify)().Single()
            Assert.Equal("Stand up", notice.txtNOTIFY.Text)
            Assert.True(PumpUntil(Function() File.Exists(script & ".ran")), "launched")
            Assert.True(shell.WaitForExit(5000), "explorer closed")
            notice.Dispose()
            player.StopPlay()
        End Using
    End Sub

    <Fact>
    Public Sub NoticeFadesInHoldsAndFadesOutAndAClickClosesItEarly()
        Dim notice As New frmNotify
        Dim closed As Boolean = False
        AddHandler notice.FormClosed, Sub() closed = True
        notice.Show()
        ' The notice starts fully transparent, reaches full opacity within 3 s, and stays for at
        ' least 2 s more. Only then does it fade out and close.
        Assert.Equal(0, notice.Opacity)
        Assert.True(PumpUntil(Function() notice.Opacity = 1, 3), "faded in")
        Assert.False(PumpUntil(Function() notice.IsDisposed, 2), "held")
        Assert.True(PumpUntil(Function() notice.IsDisposed, 10), "faded out")
        ' The FormClosed handler sets closed, showing the notice closed through Close and was not
        ' merely disposed.
        Assert.True(closed, "closed, not only disposed")

        Dim clicked As New frmNotify
        clicked.Show()
        CallPrivate(clicked.txtNOTIFY, "OnClick", EventArgs.Empty)
        Assert.True(PumpUntil(Function() clicked.IsDisposed, 3))
    End Sub

    <Fact>
    Public Sub ClickOnTheTrayIconStopsAPlayingAlarm()
        StartFresh()
        StoreAlarm("S", "True", "Sfile", Song(), "vol", "50")
        Using context As New WebtimerAppContext()
            ' Alert is given alarm 1, firing it at once without waiting for its time.
            CallPrivate(context, "Alert", 1)
            Dim player As MM = PlayerOf(context)
            Assert.True(player.IsPlaying)
            CallPrivate(context, "NotifyIcon1_Click", context.NotifyIcon1, EventArgs.Empty)
            Assert.False(player.IsPlaying)
        End Using
    End Sub

    <Fact>
    Public Sub AlarmTimePadsAOneDigitMinuteOnly()
        StartFresh()
        Using context As New WebtimerAppContext()
            StoreAlarm("h", "7", "m", "5", "ap", "PM")
            Assert.Equal("7:05:00 PM", CallPrivate(context, "AlarmTime", 1))
            ' StoreAlarm keeps earlier keys, so h is still 7 and ap is PM. Only the two-digit
            ' minute changes, giving "7:30:00 PM".
            StoreAlarm("m", "30")
            Assert.Equal("7:30:00 PM", CallPrivate(context, "AlarmTime", 1))
        End Using
    End Sub

    <Fact>
    Public Sub AlarmIsDueOnItsDateOrOnItsWeekdaysAndNeverInAnyOtherMode()
        StartFresh()
        Dim todayOnly As Char() = "FFFFFFF".ToCharArray()
        ' DayOfWeek runs from Sunday = 0. On a Wednesday (3), todayOnly is "FFFTFFF" and
        ' allButToday is "TTTFTTT".
        todayOnly(Now.DayOfWeek) = "T"c
        Dim allButToday As Char() = "TTTTTTT".ToCharArray()
        allButToday(Now.DayOfWeek) = "F"c
        Using context As New WebtimerAppContext()
            StoreAlarm("dt", "True", "date", Now.ToShortDateString, "day", New String(allButToday))
            ' In date mode only the date counts, so today's date matches although the weekday
            ' string excludes today. Tomorrow's date does not match, even with today's weekday
            ' set.
            Assert.True(CallPrivate(context, "AlarmDate", 1))
            StoreAlarm("date", Now.AddDays(1).ToShortDateString, "day", New String(todayOnly))
            Assert.False(CallPrivate(context, "AlarmDate", 1))

            ' The date and day keys from the previous call stay. In weekday mode today is in
            ' todayOnly, so the alarm is due despite tomorrow's date.
            StoreAlarm("dt", "False")
            Assert.True(CallPrivate(context, "AlarmDate", 1))
            StoreAlarm("date", Now.ToShortDateString, "day", New String(allButToday))
            Assert.False(CallPrivate(context, "AlarmDate", 1))

            ' With dt neither "True" nor "False", the alarm is never due, although today's date
            ' and weekday both match.
            StoreAlarm("dt", "", "day", New String(todayOnly))
            Assert.False(CallPrivate(context, "AlarmDate", 1))
        End Using
    End Sub

End Class
