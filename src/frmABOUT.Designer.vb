<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmABOUT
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

    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblVER As System.Windows.Forms.Label
    Friend WithEvents lblVERnum As System.Windows.Forms.Label
    Friend WithEvents txtDESCRIPTION As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbTITLE As System.Windows.Forms.PictureBox
    Friend WithEvents LnkTradeMark As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pbTITLE = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblVER = New System.Windows.Forms.Label
        Me.lblVERnum = New System.Windows.Forms.Label
        Me.txtDESCRIPTION = New System.Windows.Forms.TextBox
        Me.LnkTradeMark = New System.Windows.Forms.LinkLabel
        Me.lblClose = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'pbTITLE
        '
        Me.pbTITLE.Location = New System.Drawing.Point(8, 8)
        Me.pbTITLE.Name = "pbTITLE"
        Me.pbTITLE.Size = New System.Drawing.Size(284, 40)
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(8, 56)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox3.Location = New System.Drawing.Point(8, 150)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(284, 2)
        '
        'lblVER
        '
        Me.lblVER.Location = New System.Drawing.Point(64, 56)
        Me.lblVER.Name = "lblVER"
        Me.lblVER.Size = New System.Drawing.Size(56, 16)
        Me.lblVER.Text = "Version"
        '
        'lblVERnum
        '
        Me.lblVERnum.Location = New System.Drawing.Point(120, 56)
        Me.lblVERnum.Name = "lblVERnum"
        Me.lblVERnum.Size = New System.Drawing.Size(80, 16)
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.BackColor = System.Drawing.Color.White
        Me.txtDESCRIPTION.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(64, 78)
        Me.txtDESCRIPTION.Multiline = True
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.ReadOnly = True
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(228, 66)
        Me.txtDESCRIPTION.TabStop = False
        '
        'LnkTradeMark
        '
        Me.LnkTradeMark.Location = New System.Drawing.Point(8, 164)
        Me.LnkTradeMark.Name = "LnkTradeMark"
        Me.LnkTradeMark.Size = New System.Drawing.Size(200, 16)
        Me.LnkTradeMark.Text = "http://www.example.com/"
        '
        'lblClose
        '
        Me.lblClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClose.ForeColor = System.Drawing.Color.Gainsboro
        Me.lblClose.Location = New System.Drawing.Point(244, 164)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(48, 16)
        Me.lblClose.Text = "close"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmABOUT
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(300, 188)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pbTITLE, Me.PictureBox2, Me.PictureBox3, Me.lblVER, Me.lblVERnum, Me.txtDESCRIPTION, Me.LnkTradeMark, Me.lblClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmABOUT"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About webTIMER"
        Me.ResumeLayout(False)

    End Sub
End Class
