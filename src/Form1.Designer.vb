Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ckVISUAL As System.Windows.Forms.CheckBox
    Friend WithEvents ckTUE As System.Windows.Forms.CheckBox
    Friend WithEvents ckSAT As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ckFRI As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ckTHU As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ckWED As System.Windows.Forms.CheckBox
    Friend WithEvents ckMON As System.Windows.Forms.CheckBox
    Friend WithEvents ckSUN As System.Windows.Forms.CheckBox
    Friend WithEvents rdDAY As System.Windows.Forms.RadioButton
    Friend WithEvents rdDATE As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuALMabout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuALMdelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuALMadd As System.Windows.Forms.MenuItem
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents mnuALMapply As System.Windows.Forms.MenuItem
    Friend WithEvents gbAlarm As System.Windows.Forms.GroupBox
    Friend WithEvents numHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents mnuALM As System.Windows.Forms.ContextMenu
    Friend WithEvents numMins As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColon As System.Windows.Forms.Label
    Friend WithEvents dtPICKER As System.Windows.Forms.DateTimePicker
    Friend WithEvents rdAM As System.Windows.Forms.RadioButton
    Friend WithEvents rdPM As System.Windows.Forms.RadioButton
    Friend WithEvents gbTIME As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddAlarm As System.Windows.Forms.Button
    Friend WithEvents gbALARMS As System.Windows.Forms.GroupBox
    Friend WithEvents ckSOUNDS As System.Windows.Forms.CheckBox
    Friend WithEvents tbVOL As System.Windows.Forms.TrackBar
    Friend WithEvents ckSHUTDOWN As System.Windows.Forms.CheckBox
    Friend WithEvents txtSOUNDpath As System.Windows.Forms.TextBox
    Friend WithEvents lblVOL As System.Windows.Forms.Label
    Friend WithEvents btnSOUND As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ckLAUNCH As System.Windows.Forms.CheckBox
    Friend WithEvents btnABOUT As System.Windows.Forms.Button
    Friend WithEvents txtLAUNCH As System.Windows.Forms.TextBox
    Friend WithEvents btnLAUNCH As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnAPPLY As System.Windows.Forms.Button
    Friend WithEvents btnSTOPsound As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ofdBrowse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtVISUALnotify As System.Windows.Forms.TextBox
    Friend WithEvents btnSOUNDplay As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.lblTime = New System.Windows.Forms.Label
        Me.gbAlarm = New System.Windows.Forms.GroupBox
        Me.rdPM = New System.Windows.Forms.RadioButton
        Me.rdAM = New System.Windows.Forms.RadioButton
        Me.lblColon = New System.Windows.Forms.Label
        Me.numMins = New System.Windows.Forms.NumericUpDown
        Me.numHours = New System.Windows.Forms.NumericUpDown
        Me.gbTIME = New System.Windows.Forms.GroupBox
        Me.gbALARMS = New System.Windows.Forms.GroupBox
        Me.txtVISUALnotify = New System.Windows.Forms.TextBox
        Me.btnSOUNDplay = New System.Windows.Forms.Button
        Me.btnLAUNCH = New System.Windows.Forms.Button
        Me.txtLAUNCH = New System.Windows.Forms.TextBox
        Me.ckLAUNCH = New System.Windows.Forms.CheckBox
        Me.btnSOUND = New System.Windows.Forms.Button
        Me.txtSOUNDpath = New System.Windows.Forms.TextBox
        Me.ckSHUTDOWN = New System.Windows.Forms.CheckBox
        Me.ckVISUAL = New System.Windows.Forms.CheckBox
        Me.ckSOUNDS = New System.Windows.Forms.CheckBox
        Me.btnAPPLY = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ofdBrowse = New System.Windows.Forms.OpenFileDialog
        Me.btnSTOPsound = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.btnABOUT = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblVOL = New System.Windows.Forms.Label
        Me.tbVOL = New System.Windows.Forms.TrackBar
        Me.btnAddAlarm = New System.Windows.Forms.Button
        Me.dtPICKER = New System.Windows.Forms.DateTimePicker
        Me.mnuALM = New System.Windows.Forms.ContextMenu
        Me.mnuALMapply = New System.Windows.Forms.MenuItem
        Me.mnuALMadd = New System.Windows.Forms.MenuItem
        Me.mnuALMdelete = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuALMabout = New System.Windows.Forms.MenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ckMON = New System.Windows.Forms.CheckBox
        Me.ckTUE = New System.Windows.Forms.CheckBox
        Me.ckSAT = New System.Windows.Forms.CheckBox
        Me.ckFRI = New System.Windows.Forms.CheckBox
        Me.ckTHU = New System.Windows.Forms.CheckBox
        Me.ckWED = New System.Windows.Forms.CheckBox
        Me.ckSUN = New System.Windows.Forms.CheckBox
        Me.rdDAY = New System.Windows.Forms.RadioButton
        Me.rdDATE = New System.Windows.Forms.RadioButton
        Me.gbAlarm.SuspendLayout()
        CType(Me.numMins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTIME.SuspendLayout()
        Me.gbALARMS.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.tbVOL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.lblTime.Location = New System.Drawing.Point(6, 20)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(156, 34)
        Me.lblTime.TabIndex = 1
        Me.lblTime.Text = "12:00 PM"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbAlarm
        '
        Me.gbAlarm.Controls.AddRange(New System.Windows.Forms.Control() {Me.rdPM, Me.rdAM, Me.lblColon, Me.numMins, Me.numHours})
        Me.gbAlarm.Location = New System.Drawing.Point(6, 102)
        Me.gbAlarm.Name = "gbAlarm"
        Me.gbAlarm.Size = New System.Drawing.Size(136, 76)
        Me.gbAlarm.TabIndex = 3
        Me.gbAlarm.TabStop = False
        Me.gbAlarm.Text = "Alarm Time"
        '
        'rdPM
        '
        Me.rdPM.Checked = True
        Me.rdPM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdPM.Location = New System.Drawing.Point(78, 50)
        Me.rdPM.Name = "rdPM"
        Me.rdPM.Size = New System.Drawing.Size(38, 16)
        Me.rdPM.TabIndex = 4
        Me.rdPM.TabStop = True
        Me.rdPM.Text = "PM"
        Me.rdPM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdAM
        '
        Me.rdAM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdAM.Location = New System.Drawing.Point(26, 50)
        Me.rdAM.Name = "rdAM"
        Me.rdAM.Size = New System.Drawing.Size(38, 16)
        Me.rdAM.TabIndex = 3
        Me.rdAM.Text = "AM"
        Me.rdAM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColon
        '
        Me.lblColon.Location = New System.Drawing.Point(64, 20)
        Me.lblColon.Name = "lblColon"
        Me.lblColon.Size = New System.Drawing.Size(8, 23)
        Me.lblColon.TabIndex = 3
        Me.lblColon.Text = ":"
        Me.lblColon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'numMins
        '
        Me.numMins.Location = New System.Drawing.Point(78, 20)
        Me.numMins.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numMins.Name = "numMins"
        Me.numMins.Size = New System.Drawing.Size(42, 22)
        Me.numMins.TabIndex = 0
        '
        'numHours
        '
        Me.numHours.Location = New System.Drawing.Point(18, 20)
        Me.numHours.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.numHours.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHours.Name = "numHours"
        Me.numHours.Size = New System.Drawing.Size(42, 22)
        Me.numHours.TabIndex = 1
        Me.numHours.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'gbTIME
        '
        Me.gbTIME.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTime})
        Me.gbTIME.Location = New System.Drawing.Point(144, 4)
        Me.gbTIME.Name = "gbTIME"
        Me.gbTIME.Size = New System.Drawing.Size(168, 60)
        Me.gbTIME.TabIndex = 3
        Me.gbTIME.TabStop = False
        Me.gbTIME.Text = "Current Time"
        '
        'gbALARMS
        '
        Me.gbALARMS.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtVISUALnotify, Me.btnSOUNDplay, Me.btnLAUNCH, Me.txtLAUNCH, Me.ckLAUNCH, Me.btnSOUND, Me.txtSOUNDpath, Me.ckSHUTDOWN, Me.ckVISUAL, Me.ckSOUNDS})
        Me.gbALARMS.Location = New System.Drawing.Point(6, 178)
        Me.gbALARMS.Name = "gbALARMS"
        Me.gbALARMS.Size = New System.Drawing.Size(306, 150)
        Me.gbALARMS.TabIndex = 5
        Me.gbALARMS.TabStop = False
        Me.gbALARMS.Text = "Alarms"
        '
        'txtVISUALnotify
        '
        Me.txtVISUALnotify.BackColor = System.Drawing.Color.Silver
        Me.txtVISUALnotify.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVISUALnotify.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtVISUALnotify.Enabled = False
        Me.txtVISUALnotify.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVISUALnotify.Location = New System.Drawing.Point(6, 62)
        Me.txtVISUALnotify.MaxLength = 115
        Me.txtVISUALnotify.Name = "txtVISUALnotify"
        Me.txtVISUALnotify.Size = New System.Drawing.Size(294, 14)
        Me.txtVISUALnotify.TabIndex = 5
        Me.txtVISUALnotify.Text = ""
        '
        'btnSOUNDplay
        '
        Me.btnSOUNDplay.Enabled = False
        Me.btnSOUNDplay.Font = New System.Drawing.Font("Webdings", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnSOUNDplay.Location = New System.Drawing.Point(276, 18)
        Me.btnSOUNDplay.Name = "btnSOUNDplay"
        Me.btnSOUNDplay.Size = New System.Drawing.Size(24, 20)
        Me.btnSOUNDplay.TabIndex = 3
        Me.btnSOUNDplay.Text = "4"
        '
        'btnLAUNCH
        '
        Me.btnLAUNCH.Enabled = False
        Me.btnLAUNCH.Location = New System.Drawing.Point(276, 124)
        Me.btnLAUNCH.Name = "btnLAUNCH"
        Me.btnLAUNCH.Size = New System.Drawing.Size(24, 20)
        Me.btnLAUNCH.TabIndex = 9
        Me.btnLAUNCH.Text = "..."
        '
        'txtLAUNCH
        '
        Me.txtLAUNCH.BackColor = System.Drawing.Color.Silver
        Me.txtLAUNCH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLAUNCH.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtLAUNCH.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLAUNCH.Location = New System.Drawing.Point(6, 126)
        Me.txtLAUNCH.Name = "txtLAUNCH"
        Me.txtLAUNCH.ReadOnly = True
        Me.txtLAUNCH.Size = New System.Drawing.Size(262, 14)
        Me.txtLAUNCH.TabIndex = 8
        Me.txtLAUNCH.Text = ""
        '
        'ckLAUNCH
        '
        Me.ckLAUNCH.Location = New System.Drawing.Point(6, 104)
        Me.ckLAUNCH.Name = "ckLAUNCH"
        Me.ckLAUNCH.Size = New System.Drawing.Size(124, 24)
        Me.ckLAUNCH.TabIndex = 7
        Me.ckLAUNCH.Text = "&Launch Program"
        '
        'btnSOUND
        '
        Me.btnSOUND.Enabled = False
        Me.btnSOUND.Location = New System.Drawing.Point(248, 18)
        Me.btnSOUND.Name = "btnSOUND"
        Me.btnSOUND.Size = New System.Drawing.Size(24, 20)
        Me.btnSOUND.TabIndex = 2
        Me.btnSOUND.Text = "..."
        '
        'txtSOUNDpath
        '
        Me.txtSOUNDpath.BackColor = System.Drawing.Color.Silver
        Me.txtSOUNDpath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSOUNDpath.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtSOUNDpath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSOUNDpath.Location = New System.Drawing.Point(68, 21)
        Me.txtSOUNDpath.Name = "txtSOUNDpath"
        Me.txtSOUNDpath.ReadOnly = True
        Me.txtSOUNDpath.Size = New System.Drawing.Size(174, 14)
        Me.txtSOUNDpath.TabIndex = 1
        Me.txtSOUNDpath.Text = ""
        '
        'ckSHUTDOWN
        '
        Me.ckSHUTDOWN.Location = New System.Drawing.Point(6, 80)
        Me.ckSHUTDOWN.Name = "ckSHUTDOWN"
        Me.ckSHUTDOWN.Size = New System.Drawing.Size(138, 24)
        Me.ckSHUTDOWN.TabIndex = 6
        Me.ckSHUTDOWN.Text = "Shut Down Windows"
        '
        'ckVISUAL
        '
        Me.ckVISUAL.Location = New System.Drawing.Point(6, 40)
        Me.ckVISUAL.Name = "ckVISUAL"
        Me.ckVISUAL.Size = New System.Drawing.Size(124, 24)
        Me.ckVISUAL.TabIndex = 4
        Me.ckVISUAL.Text = "Visual Notification"
        '
        'ckSOUNDS
        '
        Me.ckSOUNDS.Location = New System.Drawing.Point(6, 16)
        Me.ckSOUNDS.Name = "ckSOUNDS"
        Me.ckSOUNDS.Size = New System.Drawing.Size(60, 24)
        Me.ckSOUNDS.TabIndex = 0
        Me.ckSOUNDS.Text = "Sound"
        '
        'btnAPPLY
        '
        Me.btnAPPLY.Location = New System.Drawing.Point(236, 336)
        Me.btnAPPLY.Name = "btnAPPLY"
        Me.btnAPPLY.TabIndex = 6
        Me.btnAPPLY.Text = "&Apply"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'btnSTOPsound
        '
        Me.btnSTOPsound.Location = New System.Drawing.Point(8, 336)
        Me.btnSTOPsound.Name = "btnSTOPsound"
        Me.btnSTOPsound.Size = New System.Drawing.Size(214, 23)
        Me.btnSTOPsound.TabIndex = 8
        Me.btnSTOPsound.Text = "&Stop Sound"
        Me.btnSTOPsound.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownWidth = 125
        Me.ComboBox1.Location = New System.Drawing.Point(26, 72)
        Me.ComboBox1.MaxDropDownItems = 100
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(188, 22)
        Me.ComboBox1.Sorted = True
        Me.ComboBox1.TabIndex = 1
        Me.ComboBox1.Text = "Choose Alarm"
        '
        'btnABOUT
        '
        Me.btnABOUT.Location = New System.Drawing.Point(8, 336)
        Me.btnABOUT.Name = "btnABOUT"
        Me.btnABOUT.TabIndex = 8
        Me.btnABOUT.Text = "A&bout"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblVOL, Me.tbVOL})
        Me.GroupBox1.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 60)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Volume"
        '
        'lblVOL
        '
        Me.lblVOL.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVOL.Location = New System.Drawing.Point(92, 0)
        Me.lblVOL.Name = "lblVOL"
        Me.lblVOL.Size = New System.Drawing.Size(39, 17)
        Me.lblVOL.TabIndex = 12
        Me.lblVOL.Text = "100 %"
        Me.lblVOL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbVOL
        '
        Me.tbVOL.LargeChange = 2
        Me.tbVOL.Location = New System.Drawing.Point(2, 12)
        Me.tbVOL.Maximum = 100
        Me.tbVOL.Name = "tbVOL"
        Me.tbVOL.Size = New System.Drawing.Size(132, 45)
        Me.tbVOL.TabIndex = 11
        Me.tbVOL.TickFrequency = 10
        Me.tbVOL.Value = 5
        '
        'btnAddAlarm
        '
        Me.btnAddAlarm.Location = New System.Drawing.Point(228, 72)
        Me.btnAddAlarm.Name = "btnAddAlarm"
        Me.btnAddAlarm.Size = New System.Drawing.Size(54, 20)
        Me.btnAddAlarm.TabIndex = 2
        Me.btnAddAlarm.Text = "&Menu"
        '
        'dtPICKER
        '
        Me.dtPICKER.Cursor = System.Windows.Forms.Cursors.Default
        Me.dtPICKER.CustomFormat = ""
        Me.dtPICKER.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtPICKER.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtPICKER.Location = New System.Drawing.Point(28, 16)
        Me.dtPICKER.MinDate = New Date(2003, 6, 1, 0, 0, 0, 0)
        Me.dtPICKER.Name = "dtPICKER"
        Me.dtPICKER.Size = New System.Drawing.Size(132, 22)
        Me.dtPICKER.TabIndex = 0
        '
        'mnuALM
        '
        Me.mnuALM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuALMapply, Me.mnuALMadd, Me.mnuALMdelete, Me.MenuItem5, Me.mnuALMabout})
        '
        'mnuALMapply
        '
        Me.mnuALMapply.Index = 0
        Me.mnuALMapply.Text = "&Apply Changes"
        '
        'mnuALMadd
        '
        Me.mnuALMadd.Index = 1
        Me.mnuALMadd.Text = "Add &New Alarm"
        '
        'mnuALMdelete
        '
        Me.mnuALMdelete.Index = 2
        Me.mnuALMdelete.Text = "&Delete Alarm"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'mnuALMabout
        '
        Me.mnuALMabout.Index = 4
        Me.mnuALMabout.Text = "Abou&t"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label6, Me.Label5, Me.Label4, Me.Label3, Me.Label2, Me.Label1, Me.ckMON, Me.ckTUE, Me.ckSAT, Me.ckFRI, Me.ckTHU, Me.ckWED, Me.ckSUN, Me.rdDAY, Me.rdDATE, Me.dtPICKER})
        Me.GroupBox2.Location = New System.Drawing.Point(144, 102)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 76)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alarm Date"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(44, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 12)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "M"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(64, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "T"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(144, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 12)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Sa"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(124, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "F"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(104, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 12)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Th"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(84, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "W"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Su"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ckMON
        '
        Me.ckMON.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckMON.Enabled = False
        Me.ckMON.Location = New System.Drawing.Point(46, 54)
        Me.ckMON.Name = "ckMON"
        Me.ckMON.Size = New System.Drawing.Size(14, 16)
        Me.ckMON.TabIndex = 9
        Me.ckMON.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ckTUE
        '
        Me.ckTUE.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckTUE.Enabled = False
        Me.ckTUE.Location = New System.Drawing.Point(66, 54)
        Me.ckTUE.Name = "ckTUE"
        Me.ckTUE.Size = New System.Drawing.Size(14, 16)
        Me.ckTUE.TabIndex = 8
        Me.ckTUE.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ckSAT
        '
        Me.ckSAT.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckSAT.Enabled = False
        Me.ckSAT.Location = New System.Drawing.Point(146, 54)
        Me.ckSAT.Name = "ckSAT"
        Me.ckSAT.Size = New System.Drawing.Size(14, 16)
        Me.ckSAT.TabIndex = 7
        Me.ckSAT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ckFRI
        '
        Me.ckFRI.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckFRI.Enabled = False
        Me.ckFRI.Location = New System.Drawing.Point(126, 54)
        Me.ckFRI.Name = "ckFRI"
        Me.ckFRI.Size = New System.Drawing.Size(14, 16)
        Me.ckFRI.TabIndex = 6
        Me.ckFRI.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ckTHU
        '
        Me.ckTHU.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckTHU.Enabled = False
        Me.ckTHU.Location = New System.Drawing.Point(106, 54)
        Me.ckTHU.Name = "ckTHU"
        Me.ckTHU.Size = New System.Drawing.Size(14, 16)
        Me.ckTHU.TabIndex = 5
        Me.ckTHU.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ckWED
        '
        Me.ckWED.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckWED.Enabled = False
        Me.ckWED.Location = New System.Drawing.Point(86, 54)
        Me.ckWED.Name = "ckWED"
        Me.ckWED.Size = New System.Drawing.Size(14, 16)
        Me.ckWED.TabIndex = 4
        Me.ckWED.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ckSUN
        '
        Me.ckSUN.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ckSUN.Enabled = False
        Me.ckSUN.Location = New System.Drawing.Point(26, 54)
        Me.ckSUN.Name = "ckSUN"
        Me.ckSUN.Size = New System.Drawing.Size(14, 16)
        Me.ckSUN.TabIndex = 3
        Me.ckSUN.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'rdDAY
        '
        Me.rdDAY.Location = New System.Drawing.Point(6, 46)
        Me.rdDAY.Name = "rdDAY"
        Me.rdDAY.Size = New System.Drawing.Size(14, 16)
        Me.rdDAY.TabIndex = 2
        '
        'rdDATE
        '
        Me.rdDATE.Checked = True
        Me.rdDATE.Location = New System.Drawing.Point(6, 19)
        Me.rdDATE.Name = "rdDATE"
        Me.rdDATE.Size = New System.Drawing.Size(14, 16)
        Me.rdDATE.TabIndex = 1
        Me.rdDATE.TabStop = True
        '
        'Form1
        '
        Me.AcceptButton = Me.btnAPPLY
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(318, 368)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnAddAlarm, Me.GroupBox1, Me.ComboBox1, Me.btnAPPLY, Me.gbALARMS, Me.gbTIME, Me.gbAlarm, Me.btnSTOPsound, Me.btnABOUT, Me.GroupBox2})
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(324, 400)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(324, 400)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "webTIMER"
        Me.gbAlarm.ResumeLayout(False)
        CType(Me.numMins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTIME.ResumeLayout(False)
        Me.gbALARMS.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.tbVOL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
