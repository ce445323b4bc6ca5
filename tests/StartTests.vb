Imports webTIMER.WebtimerApplication

<Collection("webTIMER")>
Public Class StartTests

    <Fact>
    Public Sub TrayContextStartsFromDefaultCfgAndOpensTheSettingsWindowWithItsAlarmList()
        StartFresh()
        Using context As New WebtimerAppContext()
            Assert.Equal("webTIMER", context.NotifyIcon1.Text)
            Assert.Equal({"&Settings", "&About", "&Exit"}, context.NotifyIconContextMenu.MenuItems.Cast(Of MenuItem).Select(Function(item) item.Text))
            Assert.True(context.showContextMenuItem.DefaultItem)
            Assert.True(context.appSET.HasPendingChanges, "read from Default.cfg, not yet saved as the user's file")

            context.showContextMenuItem.PerformClick()
            Dim settingsWindow As Form1 = Application.OpenForms.OfType(Of Form1)().Single()
            Assert.True(PumpUntil(Function() settingsWindow.Visible))
            Assert.Empty(settingsWindow.ComboBox1.Items)
            Assert.Equal("Choose Alarm", settingsWindow.ComboBox1.Text)
            context.exitContextMenuItem.PerformClick()
        End Using
    End Sub

End Class
