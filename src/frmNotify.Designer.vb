<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotify
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Timers.Timer
    Friend WithEvents txtNOTIFY As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Timers.Timer
    Friend WithEvents pbINFO As System.Windows.Forms.PictureBox
    Friend WithEvents Timer3 As System.Timers.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Timers.Timer
        Me.Timer2 = New System.Timers.Timer
        Me.Timer3 = New System.Timers.Timer
        Me.pbINFO = New System.Windows.Forms.PictureBox
        Me.txtNOTIFY = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 100
        Me.Timer1.SynchronizingObject = Me
        Me.components.Add(Me.Timer1)
        '
        'Timer2
        '
        Me.Timer2.Interval = 100
        Me.Timer2.SynchronizingObject = Me
        Me.components.Add(Me.Timer2)
        '
        'Timer3
        '
        Me.Timer3.Interval = 5000
        Me.Timer3.SynchronizingObject = Me
        Me.components.Add(Me.Timer3)
        '
        'pbINFO
        '
        Me.pbINFO.Location = New System.Drawing.Point(8, 8)
        Me.pbINFO.Name = "pbINFO"
        Me.pbINFO.Size = New System.Drawing.Size(32, 32)
        '
        'txtNOTIFY
        '
        Me.txtNOTIFY.Location = New System.Drawing.Point(48, 8)
        Me.txtNOTIFY.Name = "txtNOTIFY"
        Me.txtNOTIFY.Size = New System.Drawing.Size(244, 48)
        '
        'frmNotify
        '
        Me.BackColor = System.Drawing.SystemColors.Info
        Me.ClientSize = New System.Drawing.Size(300, 64)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pbINFO, Me.txtNOTIFY})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNotify"
        Me.Opacity = 0
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "webTIMER Notification"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
