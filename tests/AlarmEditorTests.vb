Imports System.IO

''' <summary>
''' Every class in the "webTIMER" collection runs one test at a time. The tests share the Settings
''' singleton, the user's file and the open forms, so a test begins with StartFresh when it depends
''' on a clean store.
''' </summary>
<Collection("webTIMER")>
Public Class AlarmEditorTests

    ''' <summary>
    ''' A value of alarm key in the alarms category as the program holds it; with no key, the
    ''' category's own value.
    ''' </summary>
    Private Shared Function Stored(ByVal key As String, ByVal value As String) As String
        ' The manager is one shared object, so Catagory is set to "alarms" before each read.
        ' Without it, a read would go to whatever category the program or an earlier call last
        ' chose.
        Dim appSET As Settings = Settings.GetManager()
        appSET.Catagory = "alarms"
        ' An empty key reads a category-level value. For example, Stored("", "count") gives the
        ' number of alarms, and Stored("alarm1", "nm") gives the first alarm's name.
        If key = "" Then Return appSET.GetCatValue(value)
        Return appSET.GetValue(key, value)
    End Function

    <Fact>
    Public Sub AddNewAlarmTakesTheEditorsFieldsAndIsSavedListedAndSelected()
        StartFresh()
        Using settingsWindow As Form1 = OpenSettings()
            settingsWindow.numHours.Value = 7
            settingsWindow.numMins.Value = 5
            settingsWindow.rdAM.Checked = True
            settingsWindow.ckVISUAL.Checked = True
            settingsWindow.txtVISUALnotify.Text = "Wake up"

            ' With no alarms stored, the name prompt suggests "Alarm0". Dialogs records it as its
            ' title, a colon and the suggested text.
            Assert.Equal({"Alarm Name: Alarm0"}, AddAlarm(settingsWindow, "Morning"))

            ' Adding the first alarm moves the stored count from nothing to "1".
            Assert.Equal("1", Stored("", "count"))
            ' Each editor field maps to one key under alarm1. The hours, minutes and AM/PM fields
            ' go to h, m and ap, the notice checkbox and text to v and txt, and the date mode to
            ' dt. dt reads "True" although this test never chose the date option.
            Assert.Equal({"Morning", "7", "5", "AM", "True", "Wake up", "True"},
                         {"nm", "h", "m", "ap", "v", "txt", "dt"}.Select(Function(value) Stored("alarm1", value)))
            ' Adding an alarm is expected to save at once, leaving nothing pending.
            Assert.False(Settings.GetManager().HasPendingChanges)
            Assert.Equal("Morning", settingsWindow.ComboBox1.SelectedItem)
            ' The new alarm becomes the chosen one, and its fields already match the editor, so
            ' Apply stays disabled.
            Assert.False(settingsWindow.btnAPPLY.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NamePromptAsksAgainWhileTheNameIsTakenAndAnEmptyAnswerAddsNothing()
        StartFresh()
        Using settingsWindow As Form1 = OpenSettings()
            AddAlarm(settingsWindow, "Morning")

            ' With one alarm stored, the suggestion is "Alarm1". Answering with the taken name
            ' "Morning" opens a second prompt titled "Add Error" that shows "Morning". The next
            ' answer, "Gym", is accepted and becomes alarm2.
            Assert.Equal({"Alarm Name: Alarm1", "Add Error: Morning"}, AddAlarm(settingsWindow, "Morning", "Gym"))
            Assert.Equal("Gym", Stored("alarm2", "nm"))

            ' An empty answer to the first prompt adds nothing.
            AddAlarm(settingsWindow, "")
            ' A taken name followed by an empty answer to the error prompt also adds nothing, so
            ' the count stays at 2.
            AddAlarm(settingsWindow, "Gym", "")
            Assert.Equal("2", Stored("", "count"))
            ' The list is expected in alphabetical order, so "Gym" comes before "Morning" although
            ' it was added later.
            Assert.Equal({"Gym", "Morning"}, settingsWindow.ComboBox1.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAnAlarmLoadsItsFieldsIntoTheEditorAndWeekdaysRoundTrip()
        StartFresh()
        Using settingsWindow As Form1 = OpenSettings()
            With settingsWindow
                .tbVOL.Value = 80
                .ckSOUNDS.Checked = True
                .txtSOUNDpath.Text = "/tmp/ring.wav"
                .ckSHUTDOWN.Checked = True
                .ckLAUNCH.Checked = True
                .txtLAUNCH.Text = "/tmp/run.sh"
                .numHours.Value = 9
                .numMins.Value = 15
                ' Only the date is set here. The expectations below show this alarm loads back in
                ' date mode with PM chosen, which is the editor's starting state.
                .dtPICKER.Value = New Date(2030, 1, 2)
                AddAlarm(settingsWindow, "Dated")
                .ckSOUNDS.Checked = False
                .ckSHUTDOWN.Checked = False
                .ckLAUNCH.Checked = False
                .rdDAY.Checked = True
                .ckSUN.Checked = True
                .ckMON.Checked = True
                .ckFRI.Checked = True
                AddAlarm(settingsWindow, "Weekly")
                ' Each day string has seven characters from Sunday to Saturday. Sunday, Monday and
                ' Friday checked give T T F F F T F, that is "TTFFFTF".
                Assert.Equal("TTFFFTF", Stored("alarm2", "day"))

                ' Choosing a name in the list loads every stored field of that alarm back into the
                ' editor.
                .ComboBox1.SelectedItem = "Dated"
                Assert.Equal(80, .tbVOL.Value)
                ' The volume label follows the slider as the value with " %", so 80 shows "80 %".
                Assert.Equal("80 %", .lblVOL.Text)
                ' Loading a checked sound option also enables its browse and preview buttons.
                Assert.True(.ckSOUNDS.Checked And .btnSOUND.Enabled And .btnSOUNDplay.Enabled)
                Assert.Equal("/tmp/ring.wav", .txtSOUNDpath.Text)
                Assert.True(.ckSHUTDOWN.Checked And .ckLAUNCH.Checked And .btnLAUNCH.Enabled)
                Assert.Equal("/tmp/run.sh", .txtLAUNCH.Text)
                Assert.Equal({"9", "15"}, {.numHours.Text, .numMins.Text})
                Assert.True(.rdDATE.Checked And .rdPM.Checked)
                Assert.Equal(New Date(2030, 1, 2), .dtPICKER.Value.Date)
                ' Loading an alarm is not an edit, so Apply stays disabled.
                Assert.False(.btnAPPLY.Enabled)

                .ComboBox1.SelectedItem = "Weekly"
                Assert.True(.rdDAY.Checked)
                Assert.False(.ckSOUNDS.Checked Or .ckSHUTDOWN.Checked Or .ckLAUNCH.Checked)
                Assert.Equal({True, True, False, False, False, True, False},
                             { .ckSUN.Checked, .ckMON.Checked, .ckTUE.Checked, .ckWED.Checked, .ckTHU.Checked, .ckFRI.Checked, .ckSAT.Checked})

                .ComboBox1.SelectedItem = "Dated"
                ' Switching back to a date-mode alarm clears the weekday boxes left from the
                ' weekly one.
                Assert.False(.ckSUN.Checked Or .ckMON.Checked Or .ckFRI.Checked)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub ApplyButtonAndMenuWriteTheEditorOverTheChosenAlarmOnlyWhileSomethingChanged()
        StartFresh()
        Using settingsWindow As Form1 = OpenSettings()
            AddAlarm(settingsWindow, "Morning")
            ' Both Apply controls start disabled right after an add and are expected to change
            ' together.
            Assert.False(settingsWindow.btnAPPLY.Enabled Or settingsWindow.mnuALMapply.Enabled)

            ' Any edit to a field enables both controls.
            settingsWindow.numMins.Value = 45
            Assert.True(settingsWindow.btnAPPLY.Enabled And settingsWindow.mnuALMapply.Enabled)
            ' Apply writes the editor over the chosen alarm, alarm1, and disables both controls
            ' again.
            settingsWindow.btnAPPLY.PerformClick()
            Assert.Equal("45", Stored("alarm1", "m"))
            Assert.False(settingsWindow.btnAPPLY.Enabled Or settingsWindow.mnuALMapply.Enabled)

            ' The menu item does the same job as the button.
            settingsWindow.rdAM.Checked = True
            settingsWindow.mnuALMapply.PerformClick()
            Assert.Equal("AM", Stored("alarm1", "ap"))
            Assert.False(settingsWindow.btnAPPLY.Enabled Or settingsWindow.mnuALMapply.Enabled)
            Assert.False(Settings.GetManager().HasPendingChanges)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAlarmMovesLaterAlarmsDownOneAndDropsTheCount()
        StartFresh()
        Using settingsWindow As Form1 = OpenSettings()
            ' Each alarm gets its own notice text, so the test can check that whole records move
            ' when one is deleted, not only the names.
            For Each name As String In {"First", "Second", "Third"}
                settingsWindow.txtVISUALnotify.Text = name & " notice"
                AddAlarm(settingsWindow, name)
            Next

            settingsWindow.ComboBox1.SelectedItem = "First"
            ' Deleting the first of three moves alarm2 and alarm3 down to alarm1 and alarm2. The
            ' count drops to 2, and the alarm3 keys disappear, so reading them gives Nothing.
            settingsWindow.mnuALMdelete.PerformClick()
            Assert.Equal("2", Stored("", "count"))
            Assert.Equal({"Second", "Second notice", "Third", "Third notice"},
                         {Stored("alarm1", "nm"), Stored("alarm1", "txt"), Stored("alarm2", "nm"), Stored("alarm2", "txt")})
            Assert.Null(Stored("alarm3", "nm"))

            ' Deleting the last alarm moves nothing; it only removes its keys and lowers the
            ' count.
            settingsWindow.ComboBox1.SelectedItem = "Third"
            settingsWindow.mnuALMdelete.PerformClick()
            Assert.Equal({"1", "Second"}, {Stored("", "count"), Stored("alarm1", "nm")})
            Assert.Null(Stored("alarm2", "nm"))
            Assert.Equal({"Second"}, settingsWindow.ComboBox1.Items.Cast(Of String))
            Assert.False(Settings.GetManager().HasPendingChanges)
        End Using
    End Sub

    <Fact>
    Public Sub AlarmsAreWrittenToTheUsersFileAndReadAtTheNextStart()
        StartFresh()
        Using settingsWindow As Form1 = OpenSettings()
            AddAlarm(settingsWindow, "Morning")
        End Using
        ' The user's file is expected to exist once the first alarm is added.
        Assert.True(File.Exists(ProgramFiles.UserFile))

        ' Restart clears the singleton, so the next GetManager reads the files as a new start of
        ' the program would.
        Restart()
        Assert.False(Settings.GetManager().HasPendingChanges, "read from the user's file, not Default.cfg")
        Using settingsWindow As Form1 = OpenSettings()
            Assert.Equal({"Morning"}, settingsWindow.ComboBox1.Items.Cast(Of String))
        End Using

        ' Abandoning changes goes back to the saved file, and later changes are made to it.
        Dim appSET As Settings = Settings.GetManager()
        appSET.Catagory = "alarms"
        appSET.AddValue("alarm1", "nm", "Evening")
        ' AbandonChanges drops the unsaved "Evening" and reloads the saved "Morning". The later
        ' AddValue shows the manager still accepts changes afterwards.
        appSET.AbandonChanges()
        Assert.Equal("Morning", appSET.GetValue("alarm1", "nm"))
        appSET.AddValue("alarm2", "nm", "Gym")
        Assert.Equal("Gym", appSET.GetValue("alarm2", "nm"))
    End Sub

    <Fact>
    Public Sub NoticeTextWarnsAt115Characters()
        StartFresh()
        Using settingsWindow As Form1 = OpenSettings(), dialogs As New Dialogs()
            ' The limit falls between these two lengths: 114 characters raise no dialog, and 115
            ' raise a dialog titled "Alert".
            settingsWindow.txtVISUALnotify.Text = New String("x"c, 114)
            Assert.Empty(dialogs.Seen)
            settingsWindow.txtVISUALnotify.Text = New String("x"c, 115)
            Assert.Equal({"Alert"}, dialogs.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub SoundIsBrowsedForPreviewedAndItsVolumeSetOnTheSlider()
        StartFresh()
        ' At 8000 bytes per second, 0.5 s means 4000 data bytes. The player reads its length as
        ' 4000 / 8000 = 0.5 s and then reports it has stopped by itself.
        Dim ring As String = WriteWav("ring.wav", 0.5)
        Using settingsWindow As Form1 = OpenSettings()
            settingsWindow.ckSOUNDS.Checked = True
            ' The browse button opens a file dialog. ChooseFile types the path into it and presses
            ' Open.
            Using dialogs As New Dialogs() With {.Other = Dialogs.ChooseFile(ring)}
                settingsWindow.btnSOUND.PerformClick()
            End Using
            Assert.Equal(ring, settingsWindow.txtSOUNDpath.Text)

            settingsWindow.tbVOL.Value = 30
            ' Setting Value from code does not raise the slider's Scroll event, so OnScroll is
            ' called directly, as a drag by the user would do.
            CallPrivate(settingsWindow.tbVOL, "OnScroll", EventArgs.Empty)
            Assert.Equal("30 %", settingsWindow.lblVOL.Text)

            Dim player As MM = PlayerOf(settingsWindow)
            settingsWindow.btnSOUNDplay.PerformClick()
            ' The preview button shows "<" while playing and "4" when stopped, and each click
            ' switches between the two.
            Assert.Equal("<", settingsWindow.btnSOUNDplay.Text)
            Assert.True(player.IsPlaying)
            settingsWindow.btnSOUNDplay.PerformClick()
            Assert.Equal("4", settingsWindow.btnSOUNDplay.Text)
            Assert.False(player.IsPlaying)

            settingsWindow.btnSOUNDplay.PerformClick()
            ' The third click plays the half-second file again. The button must go back to "4"
            ' without a click once the player stops, which only a running message loop can show.
            Assert.True(PumpUntil(Function() settingsWindow.btnSOUNDplay.Text = "4"), "back to 4 once the sound ends on its own")
        End Using
    End Sub

    <Fact>
    Public Sub LaunchFileIsBrowsedFor()
        StartFresh()
        Dim script As String = IO.Path.Combine(ProgramFiles.Scratch, "run.sh")
        File.WriteAllText(script, "")
        Using settingsWindow As Form1 = OpenSettings()
            settingsWindow.ckLAUNCH.Checked = True
            Using dialogs As New Dialogs() With {.Other = Dialogs.ChooseFile(script)}
                settingsWindow.btnLAUNCH.PerformClick()
            End Using
            Assert.Equal(script, settingsWindow.txtLAUNCH.Text)
            ' A path chosen by browsing counts as an edit, so Apply becomes enabled.
            Assert.True(settingsWindow.btnAPPLY.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheSettingsWindowStopsItsPreview()
        StartFresh()
        Dim settingsWindow As Form1 = OpenSettings()
        settingsWindow.ckSOUNDS.Checked = True
        ' The file is not WAV, so the player keeps playing until something stops it. Any stop seen
        ' afterwards therefore comes from the window.
        settingsWindow.txtSOUNDpath.Text = Song()
        settingsWindow.btnSOUNDplay.PerformClick()
        Dim player As MM = PlayerOf(settingsWindow)
        Assert.True(player.IsPlaying)

        ' Closing the window must stop its own preview player.
        settingsWindow.Close()
        Assert.False(player.IsPlaying)
    End Sub

End Class
