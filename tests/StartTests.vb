Imports System.Globalization
Imports System.IO
Imports webTIMER.WebtimerApplication

<Collection("webTIMER")>
Public Class StartTests

    <Fact>
    Public Sub TrayContextStartsFromDefaultCfgAndOpensTheSettingsWindowWithItsAlarmList()
        StartFresh()
        Using context As New WebtimerAppContext()
            ' A new tray context shows "webTIMER" as its icon text, and its menu has Settings,
            ' About and Exit, with Settings as the default item.
            Assert.Equal("webTIMER", context.NotifyIcon1.Text)
            Assert.Equal({"&Settings", "&About", "&Exit"}, context.NotifyIconContextMenu.MenuItems.Cast(Of MenuItem).Select(Function(item) item.Text))
            Assert.True(context.showContextMenuItem.DefaultItem)
            ' Right after StartFresh, values come from Default.cfg and are still pending, because
            ' no user file has been written yet.
            Assert.True(context.appSET.HasPendingChanges, "read from Default.cfg, not yet saved as the user's file")

            context.showContextMenuItem.PerformClick()
            Dim settingsWindow As Form1 = Application.OpenForms.OfType(Of Form1)().Single()
            Assert.True(PumpUntil(Function() settingsWindow.Visible))
            ' With no alarms, the list is empty and shows the prompt text instead.
            Assert.Empty(settingsWindow.ComboBox1.Items)
            Assert.Equal("Choose Alarm", settingsWindow.ComboBox1.Text)
            context.exitContextMenuItem.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsWindowOpensOneAtATimeWithAClockIn12HourForm()
        StartFresh()
        Using context As New WebtimerAppContext()
            context.showContextMenuItem.PerformClick()
            ' A double-click on the tray icon while the window is open must not open a second one,
            ' which Single checks.
            CallPrivate(context, "NotifyIcon1_DoubleClick", context.NotifyIcon1, EventArgs.Empty)
            Dim settingsWindow As Form1 = Application.OpenForms.OfType(Of Form1)().Single()
            ' The clock label uses 12-hour form with the invariant AM/PM, for example "7:05 PM".
            ' It is checked against the current time for up to 3 s, so a tick must have updated
            ' it.
            Assert.True(PumpUntil(Function() settingsWindow.lblTime.Text = Now.ToString("h:mm tt", CultureInfo.InvariantCulture), 3))

            settingsWindow.Close()
            context.showContextMenuItem.PerformClick()
            ' After the first window closes, the menu makes a new window instead of reusing the
            ' closed one.
            Assert.NotSame(settingsWindow, Application.OpenForms.OfType(Of Form1)().Single())
            context.exitContextMenuItem.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsVersionAndDescriptionFromTheTrayTheAboutButtonAndTheMenu()
        StartFresh()
        Dim shown As New List(Of String)
        Dim readAbout As Action(Of Form) =
            Sub(box)
                Dim about As frmABOUT = CType(box, frmABOUT)
                ' Hovering must change the Close label's colour, and leaving must set it back. The
                ' hovered colour is read between the two calls.
                CallPrivate(about.lblClose, "OnMouseHover", EventArgs.Empty)
                Dim hovered As Drawing.Color = about.lblClose.ForeColor
                CallPrivate(about.lblClose, "OnMouseLeave", EventArgs.Empty)
                shown.Add(String.Join(" | ", about.lblVERnum.Text, about.txtDESCRIPTION.Text.Split("."c)(0), hovered.Name, about.lblClose.ForeColor.Name))
                ' Clicking the Close label closes the About box, so Dialogs can handle the next
                ' one.
                CallPrivate(about.lblClose, "OnClick", EventArgs.Empty)
            End Sub
        Using context As New WebtimerAppContext(), dialogs As New Dialogs() With {.Other = readAbout}
            ' About opens three ways: from the tray menu, the settings button and the settings
            ' menu. Each one adds one entry to shown.
            context.aboutContextMenuItem.PerformClick()
            context.showContextMenuItem.PerformClick()
            Dim settingsWindow As Form1 = Application.OpenForms.OfType(Of Form1)().Single()
            settingsWindow.btnABOUT.PerformClick()
            settingsWindow.mnuALMabout.PerformClick()
            context.exitContextMenuItem.PerformClick()
        End Using
        ' All three About boxes must match: version 1.0, the first sentence of the description,
        ' and Black when hovered, Gainsboro after leaving.
        Assert.Equal(Enumerable.Repeat("1.0 | webTIMER is an alarm clock that lives in the system tray | Black | Gainsboro", 3), shown)
        ' On a thread of its own, so that a Dispose that never returns fails this test, not the run.
        Dim disposed As Boolean = False
        Dim disposing As New Threading.Thread(Sub()
                                                  Call New AppInfo().Dispose()
                                                  disposed = True
                                              End Sub) With {.IsBackground = True}
        disposing.Start()
        ' The thread must finish within 5 s and reach the line that sets disposed.
        Assert.True(disposing.Join(5000) AndAlso disposed, "AppInfo.Dispose returned")
    End Sub

    <Fact>
    Public Sub ExitClosesTheSettingsWindowAndEndsTheProgram()
        StartFresh()
        Using context As New WebtimerAppContext()
            Dim ended As Boolean = False
            ' ThreadExit is raised when the context ends its thread, which is how Exit ends the
            ' program.
            AddHandler context.ThreadExit, Sub() ended = True
            context.showContextMenuItem.PerformClick()
            context.exitContextMenuItem.PerformClick()
            ' Exit must close the settings window as well.
            Assert.Empty(Application.OpenForms.OfType(Of Form1))
            Assert.True(ended)
        End Using
    End Sub

    <Fact>
    Public Sub ManifestIsWrittenBesideTheExecutableOnceAndThenButtonsTakeTheSystemStyle()
        ' The manifest is deleted first, so the first call has to write it and returns True. The
        ' second finds it in place and returns False.
        File.Delete(ProgramFiles.Manifest)
        Dim xp As New XPstyle
        Assert.True(xp.WriteManifestIfMissing(Application.ExecutablePath))
        Assert.Contains("Microsoft.Windows.Common-Controls", File.ReadAllText(ProgramFiles.Manifest))
        Assert.False(xp.WriteManifestIfMissing(Application.ExecutablePath))

        StartFresh()
        Using settingsWindow As Form1 = OpenSettings()
            ' With the manifest present, the window's buttons take FlatStyle.System.
            Assert.Equal(FlatStyle.System, settingsWindow.btnAPPLY.FlatStyle)
            Assert.Equal(FlatStyle.System, settingsWindow.btnSOUNDplay.FlatStyle)
        End Using
    End Sub

End Class
