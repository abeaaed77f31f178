Imports PentaChrome.My

''' <summary>
''' Sets the settings before the window first opens and checks that it applies them with no client
''' attached: the Someone title, location, no border, size, opacity and topmost.
''' </summary>
Public Class StartTests
    <Fact>
    Sub OpensWithSavedSettingsAndNoClient()
        OnUi(Sub()
                 MySettings.Default.Titlebar = False
                 MySettings.Default.zoom = 3
                 MySettings.Default.opacity = 0.9
                 MySettings.Default.TopMost = True
                 MySettings.Default.Location = New Point(40, 50)
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 WaitFor(Function() main.Visible)
                 Assert.Equal("Penta Someone", main.Text)
                 Assert.Equal(New Point(40, 50), main.Location)
                 Assert.Equal(FormBorderStyle.None, main.FormBorderStyle)
                 ' 192 by 192 is 64 squares at zoom 3.
                 Assert.Equal(New Size(192, 192), main.ClientSize)
                 Assert.Equal(0.9, main.Opacity, 2)
                 Assert.True(main.TopMost)
             End Sub)
    End Sub
End Class
