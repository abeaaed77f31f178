Imports PentaChrome.My

''' <summary>
''' Tests drive the map window's context menu, mouse wheel and mouse dragging, and check the
''' settings, window size and square colours that result. MouseMain derives from frmMain so a test
''' can call its protected mouse handlers as Windows would; tests that need them create a new
''' MouseMain instead of using the default frmMain. Tile here counts squares from 1, the start of
''' the section these positions fall in.
''' </summary>
Public Class MenuTests
    ''' <summary>The map window, with the mouse events that Windows would raise on it.</summary>
    Private Class MouseMain
        Inherits frmMain

        ''' <summary>
        ''' Builds the event with zero clicks and calls the handler named by kind; any other kind
        ''' raises nothing.
        ''' </summary>
        Sub Mouse(kind As String, button As MouseButtons, x As Integer, y As Integer, Optional delta As Integer = 0)
            Dim e As New MouseEventArgs(button, 0, x, y, delta)
            Select Case kind
                Case "Down" : OnMouseDown(e)
                Case "Move" : OnMouseMove(e)
                Case "Up" : OnMouseUp(e)
                Case "Wheel" : OnMouseWheel(e)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Square 30,34 reads pixel 118,134, that is (30-1)*4+2 and (34-1)*4+2 at zoom 4.
    ''' </summary>
    Private Shared Function Tile(main As frmMain, x As Integer, y As Integer) As Integer
        Return CType(main.BackgroundImage, Bitmap).GetPixel((x - 1) * 4 + 2, (y - 1) * 4 + 2).ToArgb()
    End Function

    <Fact>
    Sub ZoneLoadsItsMapAndTheMenuChecksItWithItsStone()
        ' At zoom 2 the window starts at 130 by 130; choosing Hell extended must set zone 34,
        ' resize to 220 by 374, and leave only that entry checked and showing an image.
        OnUi(Sub()
                 MySettings.Default.zoom = 2
                 MySettings.Default.ExtHellAll = True
                 Dim client = StartClient("moac", 150, 100)
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 Assert.True(WaitFor(Function() main.ClientSize = New Size(130, 130)))
                 main.HellExtendedToolStripMenuItem.PerformClick()
                 Assert.Equal(34, MySettings.Default.zone)
                 Assert.Equal(New Size(220, 374), main.ClientSize)
                 main.ctMenu.Show(main, Point.Empty)
                 main.ZoneToolStripMenuItem.ShowDropDown()
                 For Each item As ToolStripMenuItem In main.ZoneToolStripMenuItem.DropDownItems
                     Assert.Equal(item Is main.HellExtendedToolStripMenuItem, item.Checked)
                     Assert.Equal(item Is main.HellExtendedToolStripMenuItem, item.Image IsNot Nothing)
                 Next
             End Sub)
    End Sub

    <Fact>
    Sub ZoomFromTheMenuAndTheWheelBetweenTwoAndFifteen()
        OnUi(Sub()
                 Dim client = StartClient("moac", 100, 100)
                 Dim main As New MouseMain()
                 main.Show()
                 Assert.True(WaitFor(Function() main.ClientSize = New Size(260, 260)))
                 ' Zoom 7 gives 455 by 455, 65 squares of 7 pixels, and the zoom menu checks only
                 ' that entry.
                 main.X7ToolStripMenuItem.PerformClick()
                 Assert.Equal(New Size(455, 455), main.ClientSize)
                 main.ctMenu.Show(main, Point.Empty)
                 main.ZoomToolStripMenuItem.ShowDropDown()
                 For Each item As ToolStripMenuItem In main.ZoomToolStripMenuItem.DropDownItems
                     Assert.Equal(item Is main.X7ToolStripMenuItem, item.Checked)
                 Next
                 main.X2ToolStripMenuItem.PerformClick()
                 ' From zoom 2 a notch down keeps 2; fourteen notches up end at 15, the upper
                 ' bound, with the window at 975, 65 times 15.
                 main.Mouse("Wheel", MouseButtons.None, 0, 0, -120)
                 Assert.Equal(2, MySettings.Default.zoom)
                 For i = 1 To 14
                     main.Mouse("Wheel", MouseButtons.None, 0, 0, 120)
                 Next
                 Assert.Equal(15, MySettings.Default.zoom)
                 Assert.Equal(New Size(975, 975), main.ClientSize)

                 ' With no position to read, the window still draws the picture that it shows.
                 MoveTo(client, 0, 0)
                 WaitFor(Function() False, 500)
                 ' This wheel redraws at a new zoom while no position can be read; the test passes
                 ' as long as neither it nor DrawToBitmap throws.
                 main.Mouse("Wheel", MouseButtons.None, 0, 0, -120)
                 main.DrawToBitmap(New Bitmap(20, 20), New Rectangle(0, 0, 20, 20))
             End Sub)
    End Sub

    <Fact>
    Sub ClearTurnsThoseMarksBackToGrey()
        OnUi(Sub()
                 ' The first wait needs both the 256-wide picture and the magenta player before
                 ' any square is read.
                 Dim client = StartClient("moac", 30, 30, "30 34 22051", "25 28 22052", "35 25 22053")
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 Assert.True(WaitFor(Function() main.BackgroundImage.Width = 256 AndAlso Tile(main, 30, 30) = Color.Magenta.ToArgb()))
                 ' Moving to 50,50 in the same section shows the marks stay drawn after the player
                 ' leaves them.
                 MoveTo(client, 50, 50)
                 Assert.True(WaitFor(Function() Tile(main, 50, 50) = Color.Magenta.ToArgb()))
                 Assert.Equal(Color.Red.ToArgb(), Tile(main, 30, 34))
                 Dim grey = Color.FromArgb(190, 190, 190).ToArgb()
                 ' Clearing red pents greys only the red mark; the lime and blue marks keep their
                 ' colour until all pents are cleared.
                 main.RedPentsToolStripMenuItem.PerformClick()
                 Assert.True(WaitFor(Function() Tile(main, 30, 34) = grey))
                 Assert.Equal(Color.Lime.ToArgb(), Tile(main, 25, 28))
                 Assert.Equal(Color.Blue.ToArgb(), Tile(main, 35, 25))
                 main.AllPentsToolStripMenuItem.PerformClick()
                 Assert.True(WaitFor(Function() Tile(main, 25, 28) = grey AndAlso Tile(main, 35, 25) = grey))
             End Sub)
    End Sub

    <Fact>
    Sub TheLeftButtonDragsTheWindow()
        OnUi(Sub()
                 Dim main As New MouseMain()
                 main.Show()
                 main.Location = New Point(100, 100)
                 ' A right-button press followed by a move must not drag the window.
                 main.Mouse("Down", MouseButtons.Right, 10, 10)
                 main.Mouse("Move", MouseButtons.None, 30, 25)
                 Assert.Equal(New Point(100, 100), main.Location)
                 main.Mouse("Down", MouseButtons.Left, 10, 10)
                 ' Moving 20,15 from the pressed point moves the window by the same 20,15.
                 main.Mouse("Move", MouseButtons.Left, 30, 25)
                 Assert.Equal(New Point(120, 115), main.Location)
                 main.Mouse("Up", MouseButtons.Left, 30, 25)
                 main.Mouse("Move", MouseButtons.None, 50, 50)
                 Assert.Equal(New Point(120, 115), main.Location)
             End Sub)
    End Sub

    <Fact>
    Sub QuitClosesTheProgramAndKeepsZoneZoomAndLocation()
        OnUi(Sub()
                 ' Application.Run blocks this thread until the program ends, so a timer ticking
                 ' inside its message loop plays the user: zone Fire, zoom 3, a new location, then
                 ' Quit.
                 Dim user As New Timer With {.Interval = 200, .Enabled = True}
                 AddHandler user.Tick, Sub()
                                           user.Stop()
                                           Dim main = MyProject.Forms.frmMain
                                           main.FireToolStripMenuItem.PerformClick()
                                           main.X3ToolStripMenuItem.PerformClick()
                                           main.Location = New Point(70, 80)
                                           main.QuitToolStripMenuItem.PerformClick()
                                       End Sub
                 ' Run returns once Quit closes the program, and My.Settings saves on that exit.
                 MyProject.Application.Run({})
                 ' A new MySettings reads the stored values rather than those held in
                 ' MySettings.Default, so these asserts check what Quit wrote.
                 Dim saved As New MySettings()
                 Assert.Equal(7, saved.zone)
                 Assert.Equal(3, saved.zoom)
                 Assert.Equal(New Point(70, 80), saved.Location)
             End Sub)
    End Sub
End Class
