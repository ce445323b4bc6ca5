' Shows an about box whose version label and description come from an AppInfo instance when the
' form loads. The link label opens its own text through the shell, and the close label closes the
' form and turns black while the pointer hovers over it.
Imports webTIMER.XMLdatabase

Public Class frmABOUT
    Dim info As New AppInfo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmABOUT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Major 2 and minor 5 give the label text "2.5".
        lblVERnum.Text = info.VersionMajor & "." & info.VersionMinor
        txtDESCRIPTION.Text = info.ProjectDescription
    End Sub

    Private Sub LnkTradeMark_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkTradeMark.LinkClicked
        ' The link's visible text is handed to Process.Start as the target to open.
        Process.Start(LnkTradeMark.Text)
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub lblClose_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.MouseHover
        lblClose.ForeColor = Color.Black
    End Sub

    Private Sub lblClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.MouseLeave
        lblClose.ForeColor = Color.Gainsboro
    End Sub
End Class
