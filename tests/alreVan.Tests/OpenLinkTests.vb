Imports System.Drawing

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class OpenLinkTests

    <Fact>
    Public Sub Job01_FirstStartShowsWindowAtCornerAndSavesAppStart()
        Using host As New FormHost()
            Dim f = host.Form
            Dim area = Screen.GetWorkingArea(f)
            Assert.True(f.Visible)
            Assert.Equal(area.Height - f.Height, f.Top)
            Assert.Equal(area.Width - f.Width, f.Left)
            Assert.Matches("^OpenLink ver : \d+\.\d+\.\d+\.\d+$", f.Text)
            Assert.False(f.ControlBox)
            Assert.NotNull(f.objNotifyIcon.Icon)
            Assert.Equal("次回より自動起動する場合は、" & vbCrLf & "画面右上の[s]ボタンを押してください.", Assert.Single(host.Messages))
            Assert.Contains("APPSTART:True", File.ReadAllLines(host.SettingsFile))
        End Using
    End Sub

End Class
