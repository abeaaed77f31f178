Imports System.Reflection
Imports PentaChrome.My

''' <summary>
''' Tests open the settings dialog from the map window's menu and check what it shows, which input
''' it refuses, that Cancel keeps the old values, and that OK saves and applies every option.
''' OpenSettings clicks the menu entry and returns the default frmSettings instance, so later
''' openings reuse the same dialog.
''' </summary>
Public Class SettingsTests
    Private Shared Function OpenSettings(main As frmMain) As frmSettings
        main.SettingsToolStripMenuItem.PerformClick()
        Return MyProject.Forms.frmSettings
    End Function

    <Fact>
    Sub ShowsTheCurrentValuesAndKeepsThemOnBadInputOrCancel()
        OnUi(Sub()
                 MySettings.Default.memX = 1234
                 MySettings.Default.memMapYoffset = 21
                 MySettings.Default.opacity = 0.8
                 MySettings.Default.SwapXY = True
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 main.Location = New Point(60, 70)
                 Dim dlg = OpenSettings(main)
                 Assert.True(dlg.Visible)
                 ' The dialog opens at the map window's location with the current settings in its
                 ' boxes, opacity 0.8 showing as 80%.
                 Assert.Equal(main.Location, dlg.Location)
                 Assert.Equal("1234", dlg.txtMapX.Text)
                 Assert.Equal("21", dlg.txtOffsetY.Text)
                 Assert.Equal("80%", dlg.cmbOpacity.SelectedItem)
                 Assert.True(dlg.chkSwapXY.Checked)

                 dlg.txtMapX.Text = "99"
                 dlg.txtFlags.Text = ""
                 Dim message As String = Nothing
                 ' btnOk.PerformClick blocks while the message box is open, so a timer polls the
                 ' open forms for it, reads its text by reflection and closes it, letting the
                 ' click return.
                 Dim reader As New Timer With {.Interval = 100, .Enabled = True}
                 AddHandler reader.Tick, Sub()
                                             Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                             If box Is Nothing Then Return
                                             reader.Stop()
                                             message = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                                             box.Close()
                                         End Sub
                 ' The empty flags box makes OK fail, and memX stays 1234 although its box holds
                 ' 99, so nothing is written while any box is bad.
                 dlg.btnOk.PerformClick()
                 Assert.Equal("Error in input", message)
                 Assert.True(dlg.Visible)
                 Assert.Equal(1234, MySettings.Default.memX)

                 dlg.chkSwapXY.Checked = False
                 dlg.btnCancel.PerformClick()
                 Assert.False(dlg.Visible)
                 Assert.True(MySettings.Default.SwapXY)

                 ' An opacity that the list lacks stays as it is.
                 MySettings.Default.opacity = 0.5
                 ' This OK succeeds, so the reopened dialog no longer holds the empty flags box
                 ' left from before.
                 dlg = OpenSettings(main)
                 Assert.Equal(-1, dlg.cmbOpacity.SelectedIndex)
                 dlg.btnOk.PerformClick()
                 Assert.False(dlg.Visible)
                 ' 0.5 is not in the list, so nothing is selected, and OK saves 0.5 unchanged.
                 Assert.Equal(0.5, New MySettings().opacity)
             End Sub)
    End Sub

    <Fact>
    Sub OffsetBoxesTakeDigitsAndAMinusOnlyWhereTheNumberStillParses()
        OnUi(Sub()
                 Dim dlg = MyProject.Forms.frmSettings
                 dlg.Show()
                 Dim accepts = Function(text As String, caret As Integer, key As Char)
                                   dlg.txtOffsetX.Text = text
                                   dlg.txtOffsetX.SelectionStart = caret
                                   Dim e As New KeyPressEventArgs(key)
                                   ' OnKeyPress is protected, so it is invoked by reflection to
                                   ' raise KeyPress; a handled event means the key was refused.
                                   GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg.txtOffsetX, {e})
                                   Return Not e.Handled
                               End Function
                 Assert.True(accepts("12", 2, "5"c))
                 Assert.False(accepts("12", 2, "a"c))
                 ' A minus is taken only at the start of the text, including into an empty box; at
                 ' caret 1 it would give 1-2.
                 Assert.True(accepts("12", 0, "-"c))
                 Assert.False(accepts("12", 1, "-"c))
                 Assert.True(accepts("", 0, "-"c))
             End Sub)
    End Sub

    <Fact>
    Sub OkSavesEverySettingAndAppliesIt()
        ' The player at 40,150 gives a 256 by 260 window; the rotated check further down finds
        ' him, unturned at pixel 90,158 from (150-128)*4+2 and (40-1)*4+2, at 255-158,90 of a
        ' 256-high picture.
        OnUi(Sub()
                 Dim client = StartClient("moac", 40, 150)
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 Assert.True(WaitFor(Function() main.ClientSize = New Size(256, 260)))
                 WaitFor(Function() False, 1000)
                 ' The screen point of the map's top-left corner, which must stay put when the
                 ' title bar is hidden or shown again.
                 Dim mapOnScreen = main.PointToScreen(Point.Empty)
                 Dim dlg = OpenSettings(main)
                 dlg.chkTitlebar.Checked = False
                 dlg.chkTopMost.Checked = True
                 dlg.chkExtHellAll.Checked = True
                 dlg.chkRot.Checked = True
                 dlg.chkSwapXY.Checked = True
                 ' Entry 3 of the opacity list is 85%, as the asserts on the window and on the
                 ' saved value show.
                 dlg.cmbOpacity.SelectedIndex = 3
                 dlg.btnOk.PerformClick()
                 Assert.False(dlg.Visible)
                 Assert.Equal(FormBorderStyle.None, main.FormBorderStyle)
                 WaitFor(Function() False, 1000)
                 Assert.Equal(mapOnScreen, main.PointToScreen(Point.Empty))
                 Assert.Equal(0.85, main.Opacity, 2)
                 Assert.True(main.TopMost)

                 Dim saved As New MySettings()
                 ' The offsets are saved too, memX and memIsprite keeping the values StartClient
                 ' put into the settings.
                 Assert.Equal({MySettings.Default.memX, MySettings.Default.memIsprite, 4, 8, 21}, {saved.memX, saved.memIsprite, saved.memFlagsOffset, saved.memMapXoffset, saved.memMapYoffset})
                 Assert.Equal({True, False, True, True, True}, {saved.TopMost, saved.Titlebar, saved.ExtHellAll, saved.rotate90, saved.SwapXY})
                 Assert.Equal(0.85, saved.opacity)

                 ' Swapped, the player stands at 150,40 in the section from 128,1; turned, his
                 ' pixel moves from x,y to height-1-y,x.
                 Assert.True(WaitFor(Function() main.ClientSize = New Size(256, 260) AndAlso CType(main.BackgroundImage, Bitmap).GetPixel(255 - 158, 90).ToArgb() = Color.Magenta.ToArgb()))

                 dlg = OpenSettings(main)
                 dlg.chkTitlebar.Checked = True
                 dlg.btnOk.PerformClick()
                 Assert.Equal(FormBorderStyle.FixedSingle, main.FormBorderStyle)
                 Assert.Equal(mapOnScreen, main.PointToScreen(Point.Empty))
             End Sub)
    End Sub
End Class
