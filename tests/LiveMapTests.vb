Imports PentaChrome.My

Public Class LiveMapTests
    ''' <summary>The colour of tile x,y in the picture of the zone 4 section that starts at start,start, at zoom 4.</summary>
    Private Shared Function Tile(main As frmMain, x As Integer, y As Integer, Optional start As Integer = 64) As Integer
        ' At zoom 4 each square is 4 by 4 pixels and +2 lands inside it, so square 104,100 in the
        ' section from 64 reads pixel 162,146.
        Return CType(main.BackgroundImage, Bitmap).GetPixel((x - start) * 4 + 2, (y - start) * 4 + 2).ToArgb()
    End Function

    <Fact>
    Sub MarksPentsDropsAndThePlayerAroundHim()
        OnUi(Sub()
                 ' The asserts below expect some sprites to be marked on their own square and
                 ' others one square on: 103,100 shows red at 104,100 and 90,100 shows blue at
                 ' 91,100, while 95,98 stays on its own square.
                 Dim client = StartClient("moac", 100, 100, "103 100 22043", "100 103 22047", "95 98 22052", "97 104 22048", "105 95 22053", "90 100 22045", "101 99 10120")
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 Assert.True(WaitFor(Function() main.ClientSize = New Size(260, 260)))
                 Assert.Equal("Penta " & client.Name, main.Text)
                 Assert.Equal(Color.Red.ToArgb(), Tile(main, 104, 100))
                 Assert.Equal(Color.Red.ToArgb(), Tile(main, 100, 104))
                 Assert.Equal(Color.Lime.ToArgb(), Tile(main, 95, 98))
                 Assert.Equal(Color.Lime.ToArgb(), Tile(main, 97, 105))
                 Assert.Equal(Color.Blue.ToArgb(), Tile(main, 105, 95))
                 Assert.Equal(Color.Blue.ToArgb(), Tile(main, 91, 100))
                 Assert.Equal(Color.Yellow.ToArgb(), Tile(main, 101, 99))
                 Assert.Equal(Color.Magenta.ToArgb(), Tile(main, 100, 100))
             End Sub)
    End Sub

    <Fact>
    Sub DrawsNothingForNoPositionOrOneOutOfRangeAndSkipsTilesOutOfSight()
        OnUi(Sub()
                 ' Positions 0,0 and then 300,20 must leave the first picture object in place;
                 ' only 150,150 brings a new one, in the section from 128, where the mark at
                 ' 160,160 is not drawn red although 150,160 with the same sprite is.
                 Dim client = StartClient("moac", 0, 0, "160 160 22051", "150 160 22051")
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 Dim pent = main.BackgroundImage
                 ' A condition that never holds just pumps messages for a second so the timer can
                 ' tick; Assert.Same then shows no new picture was set.
                 WaitFor(Function() False, 1000)
                 Assert.Same(pent, main.BackgroundImage)
                 MoveTo(client, 300, 20)
                 WaitFor(Function() False, 1000)
                 Assert.Same(pent, main.BackgroundImage)
                 MoveTo(client, 150, 150)
                 Assert.True(WaitFor(Function() main.BackgroundImage IsNot pent))
                 Assert.Equal(Color.Red.ToArgb(), Tile(main, 150, 160, 128))
                 Assert.NotEqual(Color.Red.ToArgb(), Tile(main, 160, 160, 128))
             End Sub)
    End Sub

    <Fact>
    Sub GoesBackToSomeoneWhenTheClientExits()
        OnUi(Sub()
                 Dim client = StartClient("moac", 100, 100)
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 Assert.True(WaitFor(Function() main.ClientSize = New Size(260, 260)))
                 [End](client)
                 Assert.True(WaitFor(Function() main.Text = "Penta Someone"))
                 Assert.False(main.tmrTick.Enabled)
             End Sub)
    End Sub

    <Fact>
    Sub SelectAltListsTheClientsAndAttachesToTheChosenOne()
        OnUi(Sub()
                 Dim first = StartClient("moac", 100, 100)
                 ' The second StartClient overwrites the offsets in the settings with the second
                 ' client's.
                 Dim second = StartClient("new", 100, 100)
                 Dim main = MyProject.Forms.frmMain
                 main.Show()
                 Dim items = Function()
                                 main.ctMenu.Show(main, Point.Empty)
                                 main.SelectAltToolStripMenuItem.ShowDropDown()
                                 Return main.SelectAltToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).ToList()
                             End Function
                 Assert.Equal("Penta Someone", main.Text)
                 Dim listed = items()
                 Assert.Equal("Someone", listed(0).Text)
                 ' The client entries carry their Process in Tag; they are sorted here because
                 ' their order is not part of the check.
                 Assert.Equal({"moac", "new"}, listed.Skip(1).Select(Function(i) CType(i.Tag, Process).ProcessName).OrderBy(Function(n) n))
                 Dim chosen = listed.Single(Function(i) i.Tag IsNot Nothing AndAlso CType(i.Tag, Process).Id = second.Id)
                 Assert.NotNull(chosen.Image)
                 chosen.PerformClick()
                 Assert.True(WaitFor(Function() main.ClientSize = New Size(260, 260)))
                 Assert.True(main.tmrTick.Enabled)
                 listed = items()
                 Assert.Equal(second.Id, CType(listed.Single(Function(i) i.Checked).Tag, Process).Id)
                 ' Choosing Someone detaches at once: the title and the timer change without any
                 ' wait.
                 listed(0).PerformClick()
                 Assert.Equal("Penta Someone", main.Text)
                 Assert.False(main.tmrTick.Enabled)
             End Sub)
    End Sub
End Class
