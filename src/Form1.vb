' Provides a Windows Forms editor for named alarms. Each alarm is kept in the settings object
' under the "alarms" category as key "alarmN" (N from 1 to the stored "count"), with one named
' value per option. Picking a name in ComboBox1 loads that key into the controls. Any control
' change enables Apply through AlarmDirty, and Apply writes the controls back to the same key. The
' add and delete menu items keep the keys numbered 1..count without gaps. Timer1 drives the clock
' label and resets the sound buttons, while Alert, AlarmTime and AlarmDate read a stored alarm
' back.
Imports HansBlomme.Windows.Forms

Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared settings object. Each method sets Catagory to "alarms" before reading or writing, so
    ''' every GetValue, AddValue and GetCatValue call here works inside that category.
    ''' </summary>
    Private appSET As Settings = Settings.GetManager
    ''' <summary>
    ''' Set to True in btnSOUND_Click once a sound file has been picked.
    ''' </summary>
    Public wavFileLoaded As Boolean = False
    ''' <summary>
    ''' One MM instance is shared by the preview button, Alert, the IsPlaying poll in Timer1_Tick
    ''' and the StopPlay call on close, so starting one playback affects the state the others see.
    ''' </summary>
    Private MM As MM = New MM

    ''' <summary>
    ''' Resets every editor control to its default. Setting these controls raises their change
    ''' handlers, which call AlarmDirty(True) again after the first line, so callers that want Apply
    ''' disabled must call AlarmDirty(False) afterwards.
    ''' </summary>
    Private Sub ClearFields()
        AlarmDirty(False)
        tbVOL.Value = 50
        lblVOL.Text = "50 %"
        ckSOUNDS.Checked = False
        btnSOUND.Enabled = False
        btnSOUNDplay.Enabled = False
        txtSOUNDpath.Text = ""
        ckVISUAL.Checked = False
        txtVISUALnotify.Enabled = False
        txtVISUALnotify.Text = ""
        ckSHUTDOWN.Checked = False
        ckLAUNCH.Checked = False
        btnLAUNCH.Enabled = False
        txtLAUNCH.Text = ""
        numHours.Text = "12"
        numMins.Text = "0"
        rdAM.Checked = False
        rdPM.Checked = True
        ' By-date mode is the default, so the day check boxes start disabled through
        ' rdDATE_CheckedChanged.
        rdDATE.Checked = True
        rdDAY.Checked = False
        dtPICKER.Text = Now.Date
        ckSUN.Checked = False
        ckMON.Checked = False
        ckTUE.Checked = False
        ckWED.Checked = False
        ckTHU.Checked = False
        ckFRI.Checked = False
        ckSAT.Checked = False
    End Sub

    ''' <summary>
    ''' Keeps the Apply button and the Apply menu item in step, so either one can save the pending
    ''' edits.
    ''' </summary>
    Private Sub AlarmDirty(ByVal dirty As Boolean)
        Me.btnAPPLY.Enabled = dirty
        mnuALMapply.Enabled = dirty
    End Sub

    ''' <summary>
    ''' Runs the actions stored for alarm i in this order: sound, visual note, file launch, then
    ''' shutdown. Each flag was written from a Boolean by AddValue and is compared against True, so
    ''' a missing or non-boolean value leaves that action off only if it converts to False.
    ''' </summary>
    Private Sub Alert(ByVal i As Integer)
        Dim bTRUE As Boolean = True
        Dim alarmCat As String = "alarm" + i.ToString
        ' -------------------------------------------------------------------------------- \
        '   if SOUND notification is enabled
        ' -------------------------------------------------------------------------------- \
        appSET.Catagory = "alarms"
        If appSET.GetValue(alarmCat, "S") = bTRUE Then
            ' Shows the stop button; Timer1_Tick hides it again once MM.IsPlaying turns False.
            btnSTOPsound.Visible = True
            MM.FileName = appSET.GetValue(alarmCat, "Sfile")
            MM.Play()
            ' Volume is applied after Play, using the stored "vol" value (0 to 100, from the tbVOL
            ' slider).
            MM.SetVolume(appSET.GetValue(alarmCat, "vol"))
        End If
        ' -------------------------------------------------------------------------------- \
        '   if Visual Notification enabled
        ' -------------------------------------------------------------------------------- \
        If appSET.GetValue(alarmCat, "v") = bTRUE Then
            ' A new frmNotify is created on every alert, so repeated alerts stack separate
            ' windows.
            Dim x As New frmNotify
            x.txtNOTIFY.Text = appSET.GetValue(alarmCat, "txt")
            x.Show()
        End If
        ' -------------------------------------------------------------------------------- \
        '   if Launch File
        ' -------------------------------------------------------------------------------- \
        If appSET.GetValue(alarmCat, "L") = bTRUE Then
            ' Starts whatever path was stored in "Lfile". An empty or missing path makes
            ' Process.Start throw.
            Process.Start(appSET.GetValue(alarmCat, "Lfile"))
        End If
        ' -------------------------------------------------------------------------------- \
        '   if Shut Down Windows
        ' -------------------------------------------------------------------------------- \
        If appSET.GetValue(alarmCat, "sd") = bTRUE Then
            Dim pArr() As Process
            ' Takes the first process named "explorer" and asks its main window to close. If no
            ' such process is running, the array is empty and pArr(0) throws.
            pArr = System.Diagnostics.Process.GetProcessesByName("explorer")

            pArr(0).CloseMainWindow()
        End If
    End Sub

    ''' <summary>
    ''' Builds the stored alarm time in the same shape as the alarmFORmat string in Timer1_Tick,
    ''' with seconds fixed at 00. Example: h="7", m="5", ap="PM" gives "7:05:00 PM".
    ''' </summary>
    Private Function AlarmTime(ByVal i As Integer) As String
        Dim time As String
        Dim mins As String
        Dim hours As String = appSET.GetValue("alarm" + i.ToString, "h")
        ' A one-digit minute is padded with a leading zero so it matches the two-digit minutes
        ' built in Timer1_Tick.
        If appSET.GetValue("alarm" + i.ToString, "m").Length < 2 Then
            mins = "0" + appSET.GetValue("alarm" + i.ToString, "m")
        Else
            mins = appSET.GetValue("alarm" + i.ToString, "m")
        End If
        Dim ap As String = appSET.GetValue("alarm" + i.ToString, "ap")
        time = hours + ":" + mins + ":00 " + ap
        Return time
    End Function

    ''' <summary>
    ''' Returns True when alarm i is due today. "dt" holds the text of rdDATE.Checked: "True"
    ''' compares the stored date with today's short date, "False" looks up today's letter in the
    ''' 7-letter day string, and any other value gives False.
    ''' </summary>
    Private Function AlarmDate(ByVal i As Integer) As Boolean
        Dim DTreturn As Boolean
        ' Matches only when the picker text saved by SetMyConfig equals this short-date string
        ' character for character.
        Dim date2 As String = Now.ToShortDateString
        Dim day As Integer = Now.DayOfWeek
        Dim i2 As Object = "alarm" + i.ToString
        ' =========================================
        '   date by DAY
        ' =========================================
        Dim days As String = appSET.GetValue(i2, "day")  '   The DAYS of the week.  
        ' =========================================
        '   date by DATE
        ' =========================================
        Dim date1 As String = appSET.GetValue(i2, "date")  '   The DATE in 1 for by Date 
        ' The stored Boolean comes back as the text "True" or "False", which is why string
        ' comparisons are used below.
        Dim dt1 As String = appSET.GetValue(i2, "dt")  '   the MODE selected for the alarm
        If dt1 = "True" Then ' by DATE
            If date1 = date2 Then
                DTreturn = True
            Else
            End If
        ElseIf dt1 = "False" Then ' by DAY
            ' DayOfWeek runs from Sunday = 0 to Saturday = 6, matching the order setDAYS writes.
            ' Example: on a Wednesday (3) with days "FTFTFTF", the character at index 3 is "T", so
            ' the result is True. A days string shorter than day + 1 characters makes Substring
            ' throw.
            If days.Substring(day, 1) = "T" Then
                DTreturn = True
            Else
            End If
        Else
            DTreturn = False
        End If
        Return DTreturn
    End Function

    ''' <summary>
    ''' Converts the current time to 12-hour form for the clock label and resets the sound buttons
    ''' once playback ends.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' -=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-
        '   TIME       TIME       TIME       TIME       TIME       TIME       TIME       TIME       
        ' -=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-
        Dim sTime As Date = TimeOfDay
        Dim sTime2 As String
        Dim hour As Integer = sTime.Hour
        Dim minutes As Integer = sTime.Minute
        Dim seconds As Integer = sTime.Second
        Dim ampm As String
        Dim mins As String


        If minutes < 10 Then
            ' Concatenating 0 with the number yields text, so 7 minutes becomes "07".
            mins = 0 & minutes
        Else
            mins = minutes
        End If
        ' Hour mapping: 13 to 23 become 1 to 11 PM, 0 becomes 12 AM, and 12 stays 12 PM. Example:
        ' 14:07:03 shows "2:07 PM" and gives alarmFORmat "2:07:03 PM".
        If hour > 12 Then   '   12PM-23PM
            hour -= 12
            ampm = " PM"
        ElseIf hour = 0 Then    '   0AM-1AM
            hour = 12
            ampm = " AM"
        ElseIf hour = 12 Then
            ampm = " PM"
        Else    '   1AM-12PM
            ampm = " AM"
        End If
        Dim secs As String
        If seconds < 10 Then
            secs = 0 & seconds
        Else
            secs = seconds
        End If
        Dim phour As String = CStr(hour)
        sTime2 = phour & ":" & mins & ampm
        lblTime.Text = sTime2

        ' Has the same layout as AlarmTime's result, including the space before AM or PM carried
        ' in ampm.
        Dim alarmFORmat As String = phour & ":" & mins & ":" & secs & ampm

        ' Once playback has ended, the stop button is hidden and the preview button returns to
        ' "4", so its next click starts playback instead of stopping it.
        If MM.IsPlaying = False Then
            btnSTOPsound.Visible = False
            btnSOUNDplay.Text = "4"
        End If

    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Stops any sound still playing before the form goes away.
        MM.StopPlay()
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Applies XPstyle to the form before the controls are filled.
        Dim xp As XPstyle = New XPstyle
        xp.Create(Me)
        lblVOL.Text = tbVOL.Value.ToString & " %"
        ' Fills ComboBox1 with the stored alarm names. Loading them raises change handlers, so
        ' Apply is disabled again on the next line.
        GetMyConfig()
        AlarmDirty(False)
    End Sub

    Private Sub btnAPPLY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAPPLY.Click
        SetMyConfig()
        AlarmDirty(False)
    End Sub

    ''' <summary>
    ''' Lists the "nm" value of alarm1 through alarmN in key order, so combo index k corresponds to
    ''' key alarm(k+1). When count is 0 the list stays empty. The function returns no value.
    ''' </summary>
    Public Function GetMyConfig()
        ComboBox1.Items.Clear()
        Dim num As Integer = 1
        appSET.Catagory = "alarms"
        Dim maxLOOP As Integer = appSET.GetCatValue("count")
        While num <= maxLOOP
            ComboBox1.Items.Add(appSET.GetValue("alarm" + num.ToString, "nm"))
            num += 1
        End While
    End Function

    ''' <summary>
    ''' Overwrites the fields of the first stored alarm whose name equals the selected combo item,
    ''' then saves. The name itself is left as it is. If nothing is selected or no name matches,
    ''' nothing is written.
    ''' </summary>
    Public Function SetMyConfig()
        Dim bTRUE As Boolean = True
        Dim num As Integer = 1
        appSET.Catagory = "alarms"
        Dim maxLOOP As Integer = appSET.GetCatValue("count")
        While num <= maxLOOP
            If appSET.GetValue("alarm" + num.ToString, "nm") = ComboBox1.SelectedItem Then
                Dim alarmCAT As String = "alarm" + num.ToString
                appSET.Catagory = "alarms"
                appSET.AddValue(alarmCAT, "vol", tbVOL.Value.ToString)
                appSET.AddValue(alarmCAT, "S", ckSOUNDS.Checked)
                appSET.AddValue(alarmCAT, "Sfile", txtSOUNDpath.Text)
                appSET.AddValue(alarmCAT, "v", ckVISUAL.Checked)
                appSET.AddValue(alarmCAT, "txt", txtVISUALnotify.Text)
                appSET.AddValue(alarmCAT, "sd", ckSHUTDOWN.Checked)
                appSET.AddValue(alarmCAT, "L", ckLAUNCH.Checked)
                appSET.AddValue(alarmCAT, "Lfile", txtLAUNCH.Text)
                appSET.AddValue(alarmCAT, "h", numHours.Text)
                appSET.AddValue(alarmCAT, "m", numMins.Text)
                If rdAM.Checked = bTRUE Then
                    appSET.AddValue(alarmCAT, "ap", "AM")
                Else
                    appSET.AddValue(alarmCAT, "ap", "PM")
                End If
                appSET.AddValue(alarmCAT, "dt", rdDATE.Checked)
                appSET.AddValue(alarmCAT, "date", dtPICKER.Text)
                appSET.AddValue(alarmCAT, "day", setDAYS)
                ' Saving happens only for a matched alarm; the loop then stops.
                appSET.Save()
                Exit While
            End If
            num += 1
        End While
    End Function

    ''' <summary>
    ''' Encodes the seven day check boxes as a "T"/"F" string in Sunday-to-Saturday order. Example:
    ''' Monday and Friday checked gives "FTFFFTF". AlarmDate and ComboBox1_SelectedIndexChanged read
    ''' this string by position.
    ''' </summary>
    Public Function setDAYS() As String
        Dim bTRUE As Boolean = True
        Dim day1 As String = "T"
        Dim day2 As String = "F"
        Dim days As String
        If ckSUN.Checked = bTRUE Then
            days = day1
        Else
            days = day2
        End If
        If ckMON.Checked = bTRUE Then
            days += day1
        Else
            days += day2
        End If
        If ckTUE.Checked = bTRUE Then
            days += day1
        Else
            days += day2
        End If
        If ckWED.Checked = bTRUE Then
            days += day1
        Else
            days += day2
        End If
        If ckTHU.Checked = bTRUE Then
            days += day1
        Else
            days += day2
        End If
        If ckFRI.Checked = bTRUE Then
            days += day1
        Else
            days += day2
        End If
        If ckSAT.Checked = bTRUE Then
            days += day1
        Else
            days += day2
        End If
        Return days
    End Function

    Private Sub btnSOUND_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSOUND.Click
        ' The picked file must already exist. The filter offers wav, mp3 and mid files, starting
        ' in the Windows media folder.
        ofdBrowse.CheckFileExists = True
        ofdBrowse.CheckPathExists = True
        ofdBrowse.RestoreDirectory = True
        ofdBrowse.Filter = "Wave Files (*.wav)|*.wav|MP3 Files (*.mp3)|*.mp3|Midi Files (*.mid)|*.mid"
        ofdBrowse.Title = "Select a sound to open..."
        ofdBrowse.InitialDirectory = "c:\windows\media"
        ' Only a confirmed pick updates the path and marks the alarm as changed; cancelling leaves
        ' everything as it was.
        If ofdBrowse.ShowDialog = DialogResult.OK Then
            txtSOUNDpath.Text = ofdBrowse.FileName
            wavFileLoaded = True
            AlarmDirty(True)
        End If
    End Sub

    Private Sub ckSOUNDS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSOUNDS.CheckedChanged
        ' The browse and preview buttons are usable only while the sound option is on.
        btnSOUND.Enabled = ckSOUNDS.Checked
        btnSOUNDplay.Enabled = ckSOUNDS.Checked
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' The button text doubles as its state: "4" means idle and starts playback of the path in the
    ''' box at the slider's volume, "&lt;" means playing and stops it. Timer1_Tick also sets it back
    ''' to "4".
    ''' </summary>
    Private Sub btnSOUNDplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSOUNDplay.Click
        If btnSOUNDplay.Text = "4" Then
            MM.FileName = Me.txtSOUNDpath.Text
            MM.Play()
            MM.SetVolume(Me.tbVOL.Value)
            btnSOUNDplay.Text = "<"
        ElseIf btnSOUNDplay.Text = "<" Then
            MM.StopPlay()
            btnSOUNDplay.Text = "4"
        End If
    End Sub

    Private Sub ckVISUAL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckVISUAL.CheckedChanged
        txtVISUALnotify.Enabled = ckVISUAL.Checked
        AlarmDirty(True)
    End Sub

    Private Sub btnSTOPsound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSTOPsound.Click
        MM.StopPlay()
        btnSTOPsound.Visible = False
    End Sub

    Private Sub txtVISUALnotify_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVISUALnotify.TextChanged
        ' The warning appears only when the length is exactly 115; the text itself is not cut.
        If txtVISUALnotify.Text.Length = 115 Then
            MsgBox("Maximum of 115 Characters", MsgBoxStyle.Exclamation, "Alert")
        End If
        AlarmDirty(True)
    End Sub

    Private Sub btnLAUNCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAUNCH.Click
        ofdBrowse.CheckFileExists = True
        ofdBrowse.CheckPathExists = True
        ' Unlike the sound picker, the last folder is not restored, and browsing starts in the
        ' user's Personal folder.
        ofdBrowse.RestoreDirectory = False
        ofdBrowse.Filter = "All Files (*.*)|*.*"
        ofdBrowse.Title = "Select a File to open..."
        ofdBrowse.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If ofdBrowse.ShowDialog = DialogResult.OK Then
            txtLAUNCH.Text = ofdBrowse.FileName
            AlarmDirty(True)
        End If
    End Sub

    Private Sub ckLAUNCH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckLAUNCH.CheckedChanged
        ' Browsing for a launch file is possible only while the launch option is on.
        btnLAUNCH.Enabled = ckLAUNCH.Checked
        AlarmDirty(True)
    End Sub

    Private Sub btnABOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnABOUT.Click
        Dim x As New frmABOUT
        x.ShowDialog(Me)
    End Sub

    Private Sub tbVOL_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MM.SetVolume(tbVOL.Value)
        lblVOL.Text = tbVOL.Value.ToString + " %"
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' Applies the slider volume to MM right away, so a preview already playing changes with it.
    ''' The label shows the 0 to 100 value as a percentage.
    ''' </summary>
    Private Sub tbVOL_Scroll_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbVOL.Scroll
        MM.SetVolume(tbVOL.Value)
        lblVOL.Text = tbVOL.Value.ToString + " %"
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' Loads the alarm whose name matches the selected item into the controls. ClearFields runs
    ''' first so only days stored as "T" end up checked and fields with no stored value show
    ''' defaults.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ClearFields()
        Dim num As Integer = 1
        appSET.Catagory = "alarms"
        Dim maxLOOP As Integer = appSET.GetCatValue("count")
        While num <= maxLOOP
            If appSET.GetValue("alarm" + num.ToString, "nm") = ComboBox1.SelectedItem Then
                Dim alarmCAT As String = "alarm" + num.ToString
                appSET.Catagory = "alarms"
                ' The stored text is converted to the slider's integer value; a value outside the
                ' slider range throws.
                tbVOL.Value = appSET.GetValue(alarmCAT, "vol")
                lblVOL.Text = appSET.GetValue(alarmCAT, "vol") & " %"
                ckSOUNDS.Checked = appSET.GetValue(alarmCAT, "S")
                btnSOUND.Enabled = ckSOUNDS.Checked
                btnSOUNDplay.Enabled = ckSOUNDS.Checked
                txtSOUNDpath.Text = appSET.GetValue(alarmCAT, "Sfile")
                ckVISUAL.Checked = appSET.GetValue(alarmCAT, "v")
                txtVISUALnotify.Enabled = ckVISUAL.Checked
                txtVISUALnotify.Text = appSET.GetValue(alarmCAT, "txt")
                ckSHUTDOWN.Checked = appSET.GetValue(alarmCAT, "sd")
                ckLAUNCH.Checked = appSET.GetValue(alarmCAT, "L")
                btnLAUNCH.Enabled = ckLAUNCH.Checked
                txtLAUNCH.Text = appSET.GetValue(alarmCAT, "Lfile")
                numHours.Text = appSET.GetValue(alarmCAT, "h")
                numMins.Text = appSET.GetValue(alarmCAT, "m")
                ' Any "ap" value other than "AM", including a missing one, selects PM.
                If appSET.GetValue(alarmCAT, "ap") = "AM" Then
                    rdAM.Checked = True
                Else
                    rdPM.Checked = True
                End If
                If appSET.GetValue(alarmCAT, "dt") = "True" Then
                    rdDATE.Checked = True
                Else
                    rdDAY.Checked = True
                End If
                dtPICKER.Text = appSET.GetValue(alarmCAT, "date")

                Dim daysList As String = appSET.GetValue(alarmCAT, "day")
                ' Compares the string with String.Empty, so this branch runs only for a non-empty
                ' day string. The string must then have at least 7 characters, or the later
                ' Substring calls throw.
                If daysList > String.Empty Then
                    If daysList.Substring(0, 1) = "T" Then
                        ckSUN.Checked = True
                    End If
                    If daysList.Substring(1, 1) = "T" Then
                        ckMON.Checked = True
                    End If
                    If daysList.Substring(2, 1) = "T" Then
                        ckTUE.Checked = True
                    End If
                    If daysList.Substring(3, 1) = "T" Then
                        ckWED.Checked = True
                    End If
                    If daysList.Substring(4, 1) = "T" Then
                        ckTHU.Checked = True
                    End If
                    If daysList.Substring(5, 1) = "T" Then
                        ckFRI.Checked = True
                    End If
                    If daysList.Substring(6, 1) = "T" Then
                        ckSAT.Checked = True
                    End If
                    ' Apply is disabled here only when a day string was present. Otherwise it
                    ' stays enabled by the change handlers fired above.
                    AlarmDirty(False)
                End If
                Exit While
            End If
            num += 1
        End While
    End Sub

    Private Sub btnAddAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAlarm.Click
        ' Opens the alarm menu at the button's top-left corner.
        mnuALM.Show(btnAddAlarm, Point.Empty)
    End Sub

    Private Sub mnuALMapply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuALMapply.Click
        SetMyConfig()
        AlarmDirty(False)
    End Sub

    ''' <summary>
    ''' Adds a new alarm built from the current control values. The suggested name is "Alarm" plus
    ''' the current count, for example "Alarm3" when three alarms exist.
    ''' </summary>
    Private Sub mnuALMadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuALMadd.Click
        Dim bTRUE As Boolean = True
        Dim alarmCAT As String
        Dim current As Integer
        Dim num As Integer = 1
        appSET.Catagory = "alarms"

        current = appSET.GetCatValue("count")

        Dim newAlarm As String = InputBox("Enter Alarm Name", "Alarm Name", "Alarm" + current.ToString)

CheckAgain:
        ' An empty name, which is also what InputBox returns on Cancel, abandons the add.
        If newAlarm = "" Then
            Exit Sub
        End If
        num = 1
        ' Compares the name against every stored name. On a clash the user is asked again and the
        ' GoTo restarts the whole scan, so the new name is checked against all alarms each time.
        While num <= current
            If appSET.GetValue("alarm" + num.ToString, "nm") = newAlarm Then
                newAlarm = InputBox("This Alarm name exists already. Please input a new name.", "Add Error", newAlarm)
                GoTo CheckAgain
            End If
            num += 1
        End While

        ' The new alarm takes index count + 1. The count is raised before the fields are written,
        ' so the new key is inside the 1..count range the other loops walk.
        current = CInt(appSET.GetCatValue("count")) + 1
        alarmCAT = "alarm" + current.ToString
        appSET.AddCatValue("count", current.ToString)
        appSET.AddValue(alarmCAT, "nm", newAlarm)
        appSET.AddValue(alarmCAT, "vol", tbVOL.Value.ToString)
        appSET.AddValue(alarmCAT, "S", ckSOUNDS.Checked)
        appSET.AddValue(alarmCAT, "Sfile", txtSOUNDpath.Text)
        appSET.AddValue(alarmCAT, "v", ckVISUAL.Checked)
        appSET.AddValue(alarmCAT, "txt", txtVISUALnotify.Text)
        appSET.AddValue(alarmCAT, "sd", ckSHUTDOWN.Checked)
        appSET.AddValue(alarmCAT, "L", ckLAUNCH.Checked)
        appSET.AddValue(alarmCAT, "Lfile", txtLAUNCH.Text)
        appSET.AddValue(alarmCAT, "h", numHours.Text)
        appSET.AddValue(alarmCAT, "m", numMins.Text)
        If rdAM.Checked = bTRUE Then
            appSET.AddValue(alarmCAT, "ap", "AM")
        Else
            appSET.AddValue(alarmCAT, "ap", "PM")
        End If
        appSET.AddValue(alarmCAT, "dt", rdDATE.Checked)
        appSET.AddValue(alarmCAT, "date", dtPICKER.Text)
        appSET.AddValue(alarmCAT, "day", setDAYS)
        appSET.Save()
        ' Reloads the name list, then selecting the new name raises SelectedIndexChanged, which
        ' reads the saved values back into the controls.
        GetMyConfig()
        ComboBox1.SelectedItem = newAlarm
        AlarmDirty(False)
    End Sub

    ''' <summary>
    ''' Deletes the selected alarm while keeping keys contiguous from 1 to count, which GetMyConfig,
    ''' SetMyConfig and the load loop rely on.
    ''' </summary>
    Private Sub mnuALMdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuALMdelete.Click
        Dim alarmCAT As String
        Dim num As Integer = 1
        appSET.Catagory = "alarms"
        Dim maxLOOP As Integer = appSET.GetCatValue("count")
        While num <= maxLOOP
            alarmCAT = "alarm" + num.ToString
            If appSET.GetValue(alarmCAT, "nm") = ComboBox1.SelectedItem Then
                '   if this is the last alarm in the series
                If num = maxLOOP Then
                    '   Delete this alarm
                    appSET.RemoveKey(alarmCAT)
                    '   take 1 off the alarm count
                    appSET.AddCatValue("count", CStr(maxLOOP - 1))
                Else    ' if selected alarm is not the LAST in the series
                    '   loop through alarms and move next alarms settings to current alarm
                    For i As Integer = num To maxLOOP - 1
                        ' Each later alarm is copied down by one key. Example: with count 4 and
                        ' alarm2 selected, alarm2 gets alarm3, alarm3 gets alarm4, then alarm4 is
                        ' removed and count becomes 3.
                        alarmCAT = "alarm" + i.ToString
                        Dim alarmNEXT As String = "alarm" + CStr(i + 1)
                        appSET.AddValue(alarmCAT, "nm", appSET.GetValue(alarmNEXT, "nm"))
                        appSET.AddValue(alarmCAT, "vol", appSET.GetValue(alarmNEXT, "vol"))
                        appSET.AddValue(alarmCAT, "S", appSET.GetValue(alarmNEXT, "S"))
                        appSET.AddValue(alarmCAT, "Sfile", appSET.GetValue(alarmNEXT, "Sfile"))
                        appSET.AddValue(alarmCAT, "v", appSET.GetValue(alarmNEXT, "v"))
                        appSET.AddValue(alarmCAT, "txt", appSET.GetValue(alarmNEXT, "txt"))
                        appSET.AddValue(alarmCAT, "sd", appSET.GetValue(alarmNEXT, "sd"))
                        appSET.AddValue(alarmCAT, "L", appSET.GetValue(alarmNEXT, "L"))
                        appSET.AddValue(alarmCAT, "Lfile", appSET.GetValue(alarmNEXT, "Lfile"))
                        appSET.AddValue(alarmCAT, "h", appSET.GetValue(alarmNEXT, "h"))
                        appSET.AddValue(alarmCAT, "m", appSET.GetValue(alarmNEXT, "m"))
                        appSET.AddValue(alarmCAT, "ap", appSET.GetValue(alarmNEXT, "ap"))
                        appSET.AddValue(alarmCAT, "dt", appSET.GetValue(alarmNEXT, "dt"))
                        appSET.AddValue(alarmCAT, "date", appSET.GetValue(alarmNEXT, "date"))
                        appSET.AddValue(alarmCAT, "day", appSET.GetValue(alarmNEXT, "day"))
                    Next
                    ' After the shift the last key holds a duplicate of the one below it, so it is
                    ' removed and the count is reduced by one.
                    appSET.RemoveKey("alarm" + CStr(maxLOOP))
                    appSET.AddCatValue("count", CStr(maxLOOP - 1))
                End If
                appSET.Save()
                GetMyConfig()
                ' Selects the first remaining alarm, which reloads the controls through
                ' SelectedIndexChanged. If no alarms remain, the controls keep their last values.
                If ComboBox1.Items.Count > 0 Then
                    ComboBox1.SelectedIndex = 0
                End If
                AlarmDirty(False)
                Exit While
            End If
            num += 1
        End While
    End Sub

    Private Sub mnuALMabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuALMabout.Click
        Dim x As New frmABOUT
        x.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' Both radio handlers share this body, because switching modes raises CheckedChanged on both
    ''' buttons. Day check boxes are usable only in by-day mode and the date picker only in by-date
    ''' mode.
    ''' </summary>
    Private Sub rdDATE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdDATE.CheckedChanged
        ckSUN.Enabled = rdDAY.Checked
        ckMON.Enabled = rdDAY.Checked
        ckTUE.Enabled = rdDAY.Checked
        ckWED.Enabled = rdDAY.Checked
        ckTHU.Enabled = rdDAY.Checked
        ckFRI.Enabled = rdDAY.Checked
        ckSAT.Enabled = rdDAY.Checked
        dtPICKER.Enabled = rdDATE.Checked
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' Mirrors rdDATE_CheckedChanged, so the enabled state is correct whichever button raised the
    ''' event.
    ''' </summary>
    Private Sub rdDAY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdDAY.CheckedChanged
        ckSUN.Enabled = rdDAY.Checked
        ckMON.Enabled = rdDAY.Checked
        ckTUE.Enabled = rdDAY.Checked
        ckWED.Enabled = rdDAY.Checked
        ckTHU.Enabled = rdDAY.Checked
        ckFRI.Enabled = rdDAY.Checked
        ckSAT.Enabled = rdDAY.Checked
        dtPICKER.Enabled = rdDATE.Checked
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' Each day check box only marks the alarm as changed; setDAYS reads its checked state when
    ''' saving.
    ''' </summary>
    Private Sub ckSUN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSUN.CheckedChanged
        AlarmDirty(True)
    End Sub

    Private Sub ckMON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckMON.CheckedChanged
        AlarmDirty(True)
    End Sub

    Private Sub ckTUE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckTUE.CheckedChanged
        AlarmDirty(True)
    End Sub

    Private Sub ckWED_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckWED.CheckedChanged
        AlarmDirty(True)
    End Sub

    Private Sub ckTHU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckTHU.CheckedChanged
        AlarmDirty(True)
    End Sub

    Private Sub ckFRI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckFRI.CheckedChanged
        AlarmDirty(True)
    End Sub

    Private Sub ckSAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSAT.CheckedChanged
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' The shutdown flag is saved under "sd" and read by Alert.
    ''' </summary>
    Private Sub ckSHUTDOWN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSHUTDOWN.CheckedChanged
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' The AM/PM choice is saved as "ap" when Apply or Add runs.
    ''' </summary>
    Private Sub rdAM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdAM.CheckedChanged
        AlarmDirty(True)
    End Sub

    Private Sub rdPM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPM.CheckedChanged
        AlarmDirty(True)
    End Sub

    ''' <summary>
    ''' Hours and minutes are stored as the control's text, without any check of range or format.
    ''' </summary>
    Private Sub numHours_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numHours.TextChanged
        AlarmDirty(True)
    End Sub

    Private Sub numMins_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numMins.TextChanged
        AlarmDirty(True)
    End Sub

End Class
