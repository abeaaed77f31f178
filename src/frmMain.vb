' Draws a live minimap for a running Astonia-family game client by reading its memory on every
' timer tick. updateMap reads the player's tile position and a 21-by-21 block of tiles around it,
' then writes pentagram hits permanently into globmap, the zone's map bitmap. Each frame copies
' globmap, draws the player and drops on the copy, crops a zone-dependent window, scales it by the
' zoom setting and shows it as the form's background. The context menu picks the process, zone and
' zoom. Menu handlers and the mouse wheel change My.Settings and then redraw through updateMap.
Imports System.Runtime.InteropServices

Public Class frmMain
    ''' <summary>
    ''' Holds the attachment to the chosen game process; every memory read in updateMap goes through
    ''' it, and targetProcess is Nothing while no client is chosen.
    ''' </summary>
    Dim mm As New MemoryManager

    ''' <summary>
    ''' Top-left tile and size of the part of globmap shown; updateMap recomputes these per zone and
    ''' position, and the zoom handlers use them to size the window.
    ''' </summary>
    Dim mapstartX As Integer = 0
    Dim mapstartY As Integer = 0
    Dim mapWidth As Integer = 65
    Dim mapHeight As Integer = 65
    ''' <summary>
    ''' The zone's map is loaded from the resource named "_" followed by the zone number. Pent
    ''' colors written into it last until the zone changes or the pents are cleared.
    ''' </summary>
    Dim globmap As Bitmap = My.Resources.ResourceManager.GetObject("_" & My.Settings.zone)

    ''' <summary>
    ''' Filled fresh on every updateMap scan with tile coordinates to paint; each list is emptied
    ''' before the scan.
    ''' </summary>
    Dim redPents As New List(Of Point)
    Dim greenPents As New List(Of Point)
    Dim bluePents As New List(Of Point)

    Dim yellowDrops As New List(Of Point)
    ''' <summary>
    ''' Sprite numbers treated as drops; a scanned tile whose sprite is in this list gets a yellow
    ''' dot for that frame only.
    ''' </summary>
    Private ReadOnly drops As Integer() = {10120, 10121, 10122, 10123, 10124, 10125, 10126, 10127, 10128, 10129, 10130, 10131, 10132, 10133, 10134, 10135, 10136, 10137, 10138, 10139, 10140, 10141, 10142, 10143, 10144, 10145, 10146, 10147, 10148, 10149, 10150, 10151, 10152, 10153, 10154, 10155, 10156, 10157, 10158, 10159, 10190, 10191, 10192, 10193, 10194, 10195, 10196, 10197, 10198, 10199, 10220, 10221, 10222, 10223, 10224, 10225, 10226, 10227, 10228, 10229, 10250, 10251, 10252, 10253, 10254, 10255, 10256, 10257, 10258, 10259, 10280, 10281, 10282, 10283, 10284, 10285, 10286, 10287, 10288, 10289, 50004, 50022, 50025, 50122, 50123, 50124, 50125, 50126, 50141, 50335, 50336, 50337, 50510, 50512, 50513, 51084, 51086, 51617, 53001, 53002, 53003, 53004, 53005, 53006, 53007, 53013, 53019, 53025, 53026, 53027, 53028, 53029, 53030, 53031, 53032, 53033, 53034, 53035, 53036, 56006, 58100, 58104, 58102, 58106, 58107, 59771, 59772}
    ''' <summary>
    ''' Scaled picture shown as BackgroundImage; it is replaced, not redrawn, whenever the size or
    ''' zoom changes.
    ''' </summary>
    Dim display As New Bitmap(mapWidth * My.Settings.zoom, mapHeight * My.Settings.zoom)
    ''' <summary>
    ''' Menu icon per zone number; zones 25 and 34 share one image. Every lookup indexes by zone, so
    ''' My.Settings.zone and each zone item's Tag must be one of these keys.
    ''' </summary>
    Private ReadOnly stone As New Dictionary(Of Integer, Image) From {
        {4, My.Resources.Earth},
        {7, My.Resources.Fire},
        {9, My.Resources.Ice},
        {25, My.Resources.Hell},
        {34, My.Resources.Hell},
        {38, My.Resources.Corrupt}
        }

    'Drag Form
    <DllImport("user32.dll", EntryPoint:="SetWindowLong")>
    Private Shared Function SetWindowLong(ByVal hwnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As UInteger) As Integer
    End Function
    <DllImport("user32.dll", EntryPoint:="GetWindowLong")>
    Private Shared Function GetWindowLong(ByVal hwnd As IntPtr, ByVal nIndex As Integer) As UInteger
    End Function
    ''' <summary>
    ''' Set by a left-button press and cleared on release; while it is set, mouse moves drag the
    ''' borderless form.
    ''' </summary>
    Public MoveForm As Boolean
    Public MoveForm_MousePosition As Point

    ''' <summary>
    ''' Stops the timer and detaches before attaching, so no tick reads memory halfway through the
    ''' switch. The "Someone" entry carries a Tag of Nothing; when attaching fails, the form shows
    ''' the placeholder picture and the timer stays off.
    ''' </summary>
    Private Sub SelectAlt_Click(sender As ToolStripMenuItem, e As EventArgs) Handles SomeoneToolStripMenuItem.Click

        tmrTick.Enabled = False
        mm.DetachFromProcess()


        ' On success the map is drawn at once instead of waiting for the first tick.
        If mm.TryAttachToProcess(sender.Tag) Then
            Text = "Penta " & sender.Text
            updateMap()
            tmrTick.Enabled = True
        Else
            Text = "Penta Someone"
            BackgroundImage = My.Resources.pent
            tmrTick.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilt on every opening, so the list shows the processes running now and not those seen
    ''' earlier.
    ''' </summary>
    Private Sub SelectAltToolStripMenuItem_DropDownOpening(sender As ToolStripMenuItem, e As EventArgs) Handles SelectAltToolStripMenuItem.DropDownOpening
        sender.DropDownItems.Clear()

        ' Checked when no process is attached.
        sender.DropDownItems.Add(New ToolStripMenuItem("Someone", Nothing, AddressOf SelectAlt_Click) With {.Tag = Nothing, .Checked = mm.targetProcess Is Nothing})

        For Each p In listProcesses()
            ' When nothing is attached, targetProcess?.Id gives Nothing and If(..., False) turns
            ' that into unchecked.
            sender.DropDownItems.Add(New ToolStripMenuItem(p.Name, p.GetIcon?.ToBitmap, AddressOf SelectAlt_Click) With {.Tag = p, .Checked = If(mm.targetProcess?.Id = p.Id, False)})
        Next
    End Sub

    ''' <summary>
    ''' Collects candidate game processes by three executable names and skips any whose main window
    ''' title starts with "Someone". The result is sorted by name.
    ''' </summary>
    Public Function listProcesses() As List(Of Process)
        Dim found As New List(Of Process)
        For Each proc In Process.GetProcessesByName("moac").Concat(Process.GetProcessesByName("new")).Concat(Process.GetProcessesByName("Knights of Astonia")).Where(Function(p) Not p.MainWindowTitle.StartsWith("Someone")).OrderBy(Function(p) p.Name)
            ' Keeps only processes whose GetWindowClass result is one of the two listed class
            ' names or is empty.
            If {"MAINWNDMOAC", "MAINWNDASTONIA", ""}.Contains(proc.GetWindowClass) Then found.Add(proc)
        Next
        Return found
    End Function

    ''' <summary>
    ''' Accepts 1 to 254, so the scan skips tile row and column 0 and everything from 255 up.
    ''' </summary>
    Private Function isValidMapUnit(unit As Integer) As Boolean
        Return unit > 0 AndAlso unit < 255
    End Function

   
    ''' <summary>
    ''' Called by the timer and by every menu or zoom change. The order of steps matters: scan,
    ''' commit pents to globmap, pick the view window, then draw the frame on a copy. If the
    ''' position can't be read, the method returns early and the previous picture stays on screen.
    ''' </summary>
    Private Sub updateMap()

        ' The player's X and Y are read as two adjacent 32-bit values, starting at the memX
        ' setting, and passed through SwapIf with the SwapXY setting.
        Dim MemPos As Point = New Point(
            mm.ReadInt32(My.Settings.memX, True),
            mm.ReadInt32(My.Settings.memX + 4, True)).SwapIf(My.Settings.SwapXY)

        ' (0,0) counts as no position, and anything outside 0 to 254 is rejected. This keeps every
        ' later GetPixel and SetPixel on the player's tile inside the map bitmap.
        If MemPos = Point.Empty OrElse MemPos.X >= 255 OrElse MemPos.Y >= 255 OrElse MemPos.X < 0 OrElse MemPos.Y < 0 Then
            Return
        End If

        ' Clearing first means only tiles seen in this scan get painted or dotted.
        redPents.Clear()
        greenPents.Clear()
        bluePents.Clear()
        yellowDrops.Clear()

        ' Scans 21 by 21 tiles centered on the player. For example, a player at X=5 gives tilex -5
        ' to 15, and -5 through 0 are skipped.
        For tilex = MemPos.X - 10 To MemPos.X + 10
            If Not isValidMapUnit(tilex) Then Continue For

            For tiley = MemPos.Y - 10 To MemPos.Y + 10
                If Not isValidMapUnit(tiley) Then Continue For

                ' Byte offset of a tile from the player's tile: memMapXoffset per column plus
                ' memMapXoffset times memMapYoffset per row. With settings 8 and 21, the tile two
                ' right and one down is 8*2 + 8*21*1 = 184 bytes away. Reaching the sprite read
                ' means bit 16 of the flags value was set.
                Dim offset As Integer = My.Settings.memMapXoffset * (tilex - MemPos.X) + My.Settings.memMapXoffset * My.Settings.memMapYoffset * (tiley - MemPos.Y)

                'read field.flags
                If (mm.ReadInt32((My.Settings.memIsprite + My.Settings.memFlagsOffset + offset), True) And 16) = 0 Then Continue For

                Dim sprite As Integer = mm.ReadInt32(My.Settings.memIsprite + offset, True)

                ' Each pent color has its own set of sprite numbers. Some sprites mark their own
                ' tile; others mark the tile one to the right or one below, so those hits are
                ' shifted by one. Continue For skips the drop test for every pent hit.
                Select Case sprite
                    Case 22051, 50491
                        redPents.Add(New Point(tilex, tiley))
                        Continue For
                    Case 22043, 50483
                        redPents.Add(New Point(tilex + 1, tiley))
                        Continue For
                    Case 22047, 50487
                        redPents.Add(New Point(tilex, tiley + 1))
                        Continue For
                    Case 22052, 50492
                        greenPents.Add(New Point(tilex, tiley))
                        Continue For
                    Case 22044, 50484
                        greenPents.Add(New Point(tilex + 1, tiley))
                        Continue For
                    Case 22048, 50488
                        greenPents.Add(New Point(tilex, tiley + 1))
                        Continue For
                    Case 22053, 50493
                        bluePents.Add(New Point(tilex, tiley))
                        Continue For
                    Case 22045, 50485
                        bluePents.Add(New Point(tilex + 1, tiley))
                        Continue For
                    Case 22049, 50489
                        bluePents.Add(New Point(tilex, tiley + 1))
                        Continue For
                    ' These sprites add no pent; they go on to the drop test like any other
                    ' sprite.
                    Case 22046, 22050, 50486, 50490
                End Select

                If drops.Contains(sprite) Then
                    yellowDrops.Add(New Point(tilex, tiley))
                End If

            Next
        Next

        ' The position is read again, and pents are committed to globmap only if it hasn't changed
        ' since the scan. This stops a scan taken while the player moves from writing permanent
        ' marks at the wrong tiles.
        If MemPos = New Point(mm.ReadInt32(My.Settings.memX, True), mm.ReadInt32(My.Settings.memX + 4, True)).SwapIf(My.Settings.SwapXY) Then
            For Each pos As Point In redPents
                globmap.SetPixel(pos.X, pos.Y, Color.FromArgb(-65536))
            Next
            For Each pos As Point In greenPents
                globmap.SetPixel(pos.X, pos.Y, Color.FromArgb(-16711936))
            Next
            For Each pos As Point In bluePents
                globmap.SetPixel(pos.X, pos.Y, Color.FromArgb(-16776961))
            Next
        End If


        ' Zones 4, 7 and 9 use 64-tile screens. For example, X=100 gives start 64 and width 65,
        ' showing tiles 64 to 128; X=64, on the boundary, gives start 32, centered across two
        ' screens.
        If My.Settings.zone = 4 OrElse My.Settings.zone = 7 OrElse My.Settings.zone = 9 Then
            Select Case MemPos.X
                Case 2 To 63
                    mapstartX = 1
                    mapWidth = 64
                Case 64
                    mapstartX = 32
                    mapWidth = 64
                Case 65 To 127
                    mapstartX = 64
                    mapWidth = 65
                Case 128
                    mapstartX = 96
                    mapWidth = 65
                Case 129 To 191
                    mapstartX = 128
                    mapWidth = 65
                Case 192
                    mapstartX = 160
                    mapWidth = 64
                Case 193 To 254
                    mapstartX = 192
                    mapWidth = 63
            End Select

            ' Y values 64, 128 and 192 match no case here, so the start and height from the
            ' previous call are kept for them.
            Select Case MemPos.Y
                Case 2 To 63
                    mapstartY = 1
                    mapHeight = 64
                Case 65 To 127
                    mapstartY = 64
                    mapHeight = 65
                Case 129 To 191
                    mapstartY = 128
                    mapHeight = 65
                Case 193 To 254
                    mapstartY = 192
                    mapHeight = 63
            End Select

        End If

        ' Zone 25 changes screens at X=53. Its Y cases also cover the boundary rows 64, 128 and
        ' 192.
        If My.Settings.zone = 25 Then
            Select Case MemPos.X
                Case 2 To 52
                    mapstartX = 1
                    mapWidth = 53
                Case 53
                    mapstartX = 26
                    mapWidth = 54
                Case 54 To 106
                    mapstartX = 53
                    mapWidth = 55
            End Select

            Select Case MemPos.Y
                Case 2 To 63
                    mapstartY = 1
                    mapHeight = 64
                Case 64
                    mapstartY = 32
                    mapHeight = 64
                Case 65 To 127
                    mapstartY = 64
                    mapHeight = 65
                Case 128
                    mapstartY = 95
                    mapHeight = 65
                Case 129 To 191
                    mapstartY = 128
                    mapHeight = 65
                Case 192
                    mapstartY = 160
                    mapHeight = 64
                Case 193 To 253
                    mapstartY = 192
                    mapHeight = 63
            End Select

        End If


        ' With ExtHellAll set, the whole area from (129,1) is shown at 110 by 187 tiles. Otherwise
        ' a fixed 55-by-63 window is placed by position, with 183 and 184 treated as the X
        ' boundary and 63 and 125 as the Y boundaries.
        If My.Settings.zone = 34 Then
            If My.Settings.ExtHellAll Then
                mapWidth = 110
                mapHeight = 187
                mapstartX = 129
                mapstartY = 1
            Else
                mapWidth = 55
                mapHeight = 63
                '20 pixel offset between x,y and pents
                Select Case MemPos.X
                    Case 130 To 182
                        mapstartX = 129
                    Case 183, 184
                        mapstartX = 155
                    Case 185 To 237
                        mapstartX = 184
                End Select

                Select Case MemPos.Y
                    Case 2 To 62
                        mapstartY = 1
                    Case 63
                        mapstartY = 32
                    Case 64 To 124
                        mapstartY = 63
                    Case 125
                        mapstartY = 94
                    Case 126 To 186
                        mapstartY = 125
                End Select
            End If
        End If

        ' Zone 38 uses 82-tile screens; the middle row of screens is 82 tiles high, the others 84.
        If My.Settings.zone = 38 Then
            mapWidth = 83
            mapHeight = 84
            Select Case MemPos.X
                Case 5 To 86
                    mapstartX = 4
                Case 87 To 168
                    mapstartX = 86
                Case 169 To 254
                    mapstartX = 168
            End Select

            Select Case MemPos.Y
                Case 3 To 86
                    mapstartY = 2
                Case 87 To 168
                    mapstartY = 87
                    ' Only the middle row of screens shrinks in height; X changes only the start.
                    mapHeight = 82
                Case 169 To 254
                    mapstartY = 168
            End Select
        End If

        ' Crop rectangle in globmap pixels, where one pixel is one tile.
        Dim rect As New Rectangle(mapstartX, mapstartY, mapWidth, mapHeight)
        Dim clone As New Bitmap(globmap)
        ' Static keeps the counter across calls. When the player stands on a pent-colored tile,
        ' magenta is drawn only on every sixth call, so the marker blinks while the pent color
        ' shows the rest of the time. On any other tile, the marker is drawn on every call.
        Static pentPulser As Integer = 0

        Dim SelectedTilePixel As Color = clone.GetPixel(MemPos.X, MemPos.Y)
        If SelectedTilePixel = Color.FromArgb(-65536) OrElse SelectedTilePixel = Color.FromArgb(-16711936) OrElse SelectedTilePixel = Color.FromArgb(-16776961) Then
            pentPulser += 1
            If pentPulser >= 6 Then
                clone.SetPixel(MemPos.X, MemPos.Y, Color.Magenta)
                pentPulser = 0
            End If
        Else
            clone.SetPixel(MemPos.X, MemPos.Y, Color.Magenta)
        End If
        'draw yellowDrops
        If MemPos = New Point(mm.ReadInt32(My.Settings.memX, True), mm.ReadInt32(My.Settings.memX + 4, True)).SwapIf(My.Settings.SwapXY) Then
            ' Drops go on the copy only, so they vanish as soon as a scan no longer sees them. As
            ' with pents, they are skipped when the position moved during the scan.
            For Each pos As Point In yellowDrops
                clone.SetPixel(pos.X, pos.Y, Color.Yellow)
            Next
        End If


        ' Copies just the crop rectangle to a bitmap of the window size; the full copy is disposed
        ' right after.
        Dim img As Bitmap = New Bitmap(mapWidth, mapHeight)
        Using gr As Graphics = Graphics.FromImage(img)
            gr.DrawImage(clone, 0, 0, rect, GraphicsUnit.Pixel)
        End Using
        clone.Dispose()

        ' The zoomed bitmap is rebuilt at zoom times the window size, with black behind any part
        ' of the crop that runs off the map.
        display.Dispose()
        display = New Bitmap(My.Settings.zoom * mapWidth, My.Settings.zoom * mapHeight)
        Using gr As Graphics = Graphics.FromImage(display)
            gr.Clear(Color.Black)
            ' Nearest-neighbor scaling with a half-pixel offset keeps each tile a sharp zoom-sized
            ' square and stops the edge tiles from being cut to half size.
            gr.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            gr.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
            gr.DrawImage(img, 0, 0, mapWidth * My.Settings.zoom, mapHeight * My.Settings.zoom)
        End Using

        img.Dispose()


        ' Rotation swaps the width and height fields themselves, so the client size below and the
        ' zoom handlers that read them use the rotated shape.
        If My.Settings.rotate90 Then
            display.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Dim tmp As Integer = mapWidth
            mapWidth = mapHeight
            mapHeight = tmp
        End If
        ' The window is resized to fit the picture every frame, because the crop size changes
        ' between screens and zones.
        ClientSize = New Size(My.Settings.zoom * mapWidth, My.Settings.zoom * mapHeight)
        BackgroundImage = display

        Invalidate()
    End Sub

    Private Sub ctMenu_Opening(sender As ContextMenuStrip, e As System.ComponentModel.CancelEventArgs) Handles ctMenu.Opening
        ' Shows the current zone's stone on the Zone menu header.
        ZoneToolStripMenuItem.Image = stone(My.Settings.zone)
    End Sub

    Private Sub ZoneToolStripMenuItem_DropDownOpening(sender As ToolStripMenuItem, e As EventArgs) Handles ZoneToolStripMenuItem.DropDownOpening
        For Each ze As ToolStripMenuItem In sender.DropDownItems
            ' Only the current zone's item is checked and shows its stone; the others lose their
            ' image.
            If ze.Tag = My.Settings.zone Then
                ze.Image = stone(ze.Tag)
                ze.Checked = True
            Else
                ze.Image = Nothing
                ze.Checked = False
            End If
        Next
    End Sub

    Private Sub ZoneToolStripMenuItem_Click(sender As ToolStripMenuItem, e As EventArgs) Handles HellToolStripMenuItem.Click, HellExtendedToolStripMenuItem.Click, IceToolStripMenuItem.Click, FireToolStripMenuItem.Click, EarthToolStripMenuItem.Click, InnerHellToolStripMenuItem.Click
        ' The map is reloaded only on a real change, so choosing the current zone again keeps its
        ' pent marks. Reloading from the resource starts the new zone with no marks.
        If My.Settings.zone <> sender.Tag Then
            My.Settings.zone = sender.Tag
            globmap.Dispose()
            globmap = My.Resources.ResourceManager.GetObject("_" & My.Settings.zone)
        End If
        updateMap()
    End Sub

    Private Sub PentsToolStripMenuItem_MouseEnter(sender As ToolStripMenuItem, e As EventArgs) Handles EarthToolStripMenuItem.MouseEnter, FireToolStripMenuItem.MouseEnter, IceToolStripMenuItem.MouseEnter, HellToolStripMenuItem.MouseEnter, HellExtendedToolStripMenuItem.MouseEnter, InnerHellToolStripMenuItem.MouseEnter
        ' Shows the stone while hovering; MouseLeave takes it away again unless the item is the
        ' current zone.
        sender.Image = stone(sender.Tag)
    End Sub

    Private Sub PentsToolStripMenuItem_MouseLeave(sender As ToolStripMenuItem, e As EventArgs) Handles EarthToolStripMenuItem.MouseLeave, FireToolStripMenuItem.MouseLeave, IceToolStripMenuItem.MouseLeave, HellToolStripMenuItem.MouseLeave, HellExtendedToolStripMenuItem.MouseLeave, InnerHellToolStripMenuItem.MouseLeave
        If sender.Tag <> My.Settings.zone Then
            sender.Image = Nothing
        End If
    End Sub

    Private Sub XToolStripMenuItem_Click(sender As ToolStripMenuItem, e As EventArgs) Handles X7ToolStripMenuItem.Click, X6ToolStripMenuItem.Click, X5ToolStripMenuItem.Click, X4ToolStripMenuItem.Click, X3ToolStripMenuItem.Click, X2ToolStripMenuItem.Click
        ' Val takes the leading number of the item text as the zoom factor.
        My.Settings.zoom = CInt(Val(sender.Text))
        ' Letting go of display before disposing it keeps the form from painting a disposed bitmap
        ' if updateMap returns without drawing a new one.
        If BackgroundImage Is display Then BackgroundImage = Nothing
        display.Dispose()
        display = New Bitmap(mapWidth * My.Settings.zoom, mapHeight * My.Settings.zoom)
        ClientSize = New Size(My.Settings.zoom * mapWidth, My.Settings.zoom * mapHeight)

        updateMap()
    End Sub

    Private Sub XToolStripMenuItem_MouseEnter(sender As ToolStripMenuItem, e As EventArgs) Handles X7ToolStripMenuItem.MouseEnter, X6ToolStripMenuItem.MouseEnter, X5ToolStripMenuItem.MouseEnter, X4ToolStripMenuItem.MouseEnter, X3ToolStripMenuItem.MouseEnter, X2ToolStripMenuItem.MouseEnter
        sender.Image = My.Resources.Zoom
    End Sub

    Private Sub XToolStripMenuItem_MouseLeave(sender As ToolStripMenuItem, e As EventArgs) Handles X7ToolStripMenuItem.MouseLeave, X6ToolStripMenuItem.MouseLeave, X5ToolStripMenuItem.MouseLeave, X4ToolStripMenuItem.MouseLeave, X3ToolStripMenuItem.MouseLeave, X2ToolStripMenuItem.MouseLeave
        If Val(sender.Text) <> My.Settings.zoom Then sender.Image = Nothing
    End Sub

    Private Sub ZoomToolStripMenuItem_DropDownOpening(sender As ToolStripMenuItem, e As EventArgs) Handles ZoomToolStripMenuItem.DropDownOpening
        For Each x As ToolStripMenuItem In sender.DropDownItems
            If Val(x.Text) = My.Settings.zoom Then
                x.Checked = True
                x.Image = My.Resources.Zoom
            Else
                x.Checked = False
                x.Image = Nothing
            End If
        Next
    End Sub

    Private Sub frmMain_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel

        ' Each wheel notch changes the zoom by one, kept between 2 and 15; at a limit the handler
        ' returns without resizing.
        If e.Delta > 0 Then
            If My.Settings.zoom = 15 Then Exit Sub
            My.Settings.zoom = Math.Min(My.Settings.zoom + 1, 15)
        Else
            If My.Settings.zoom = 2 Then Exit Sub
            My.Settings.zoom = Math.Max(My.Settings.zoom - 1, 2)
        End If

        ' Let go of the picture before it is disposed; updateMap may have no position to draw another.
        If BackgroundImage Is display Then BackgroundImage = Nothing
        display.Dispose()
        display = New Bitmap(mapWidth * My.Settings.zoom, mapHeight * My.Settings.zoom)
        ClientSize = New Size(My.Settings.zoom * mapWidth, My.Settings.zoom * mapHeight)

        updateMap()
    End Sub


    Private Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As Integer, ByVal bRevert As Integer) As Integer
    Private Declare Function ModifyMenuA Lib "user32" (ByVal hMenu As Integer, ByVal uItem As Integer, ByVal fByPos As Integer, ByVal newID As Integer, ByVal lpNewIem As String) As Boolean
    Private Declare Function SetMenuItemBitmaps Lib "user32" (ByVal hMenu As Integer, ByVal uitem As Integer, ByVal fByPos As Integer, ByVal hBitmapUnchecked As Integer, ByVal hBitmapChecked As Integer) As Boolean

    Private Declare Function InsertMenuA Lib "user32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer, ByVal uIDNewItem As Integer, ByVal lpNewItem As String) As Boolean

    Private Declare Function RemoveMenu Lib "user32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    Private Declare Function SetMenuDefaultItem Lib "user32" (ByVal hMenu As Integer, ByVal uItem As Integer, ByVal fByPos As Integer) As Boolean
    ''' <summary>
    ''' The system menu handle is fetched once, when the form object is built. Reading Me.Handle
    ''' here creates the window handle if it doesn't exist yet; passing 0 asks for the menu copy
    ''' that can be changed.
    ''' </summary>
    Private ReadOnly hSysMenu As IntPtr = New IntPtr(GetSystemMenu(Me.Handle.ToInt32(), 0))
    Public Enum WindowStyles As Long
        WS_BORDER = &H800000
        WS_CAPTION = &HC00000 ' WS_BORDER or WS_DLGFRAME
        WS_CHILD = &H40000000
        WS_CLIPCHILDREN = &H2000000
        WS_CLIPSIBLINGS = &H4000000
        WS_DISABLED = &H8000000
        WS_DLGFRAME = &H400000
        WS_GROUP = &H20000
        WS_HSCROLL = &H100000
        WS_MAXIMIZE = &H1000000
        WS_MAXIMIZEBOX = &H10000
        WS_MINIMIZE = &H20000000
        WS_MINIMIZEBOX = &H20000
        WS_OVERLAPPED = &H0
        WS_OVERLAPPEDWINDOW = &HCF0000 ' WS_OVERLAPPED or WS_CAPTION or WS_SYSMENU or WS_THICKFRAME or WS_MINIMIZEBOX or WS_MAXIMIZEBOX
        WS_POPUP = &H80000000L
        WS_POPUPWINDOW = &H80880000L ' WS_POPUP Or WS_BORDER Or WS_SYSMENU
        WS_SIZEFRAME = &H40000
        WS_SYSMENU = &H80000
        WS_TABSTOP = &H10000
        WS_VISIBLE = &H10000000
        WS_VSCROLL = &H200000
    End Enum

    ''' <summary>
    ''' Sets the minimize box and system menu bits in the window style (GWL_STYLE, -16). It then
    ''' removes the Size (SC_SIZE) and Maximize (SC_MAXIMIZE) commands by command ID, so the
    ''' fixed-size window can't be resized or maximized from the system menu.
    ''' </summary>
    Public Sub mangleSysMenu()
        ' when you update ctrl box style, sys menu changes...
        SetWindowLong(Me.Handle, -16, GetWindowLong(Me.Handle, -16) Or WindowStyles.WS_MINIMIZEBOX Or WindowStyles.WS_SYSMENU)

        ' window resizing
        If hSysMenu.ToInt32() <> 0 Then
            RemoveMenu(hSysMenu.ToInt32(), &HF000, 0)
            RemoveMenu(hSysMenu.ToInt32(), &HF030, 0)
        End If

    End Sub


    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Restores the saved position, topmost state and title bar choice before any process is
        ' attached.
        Me.Location = My.Settings.Location
        Me.TopMost = My.Settings.TopMost
        If My.Settings.Titlebar Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
        ' The first size is a 64-by-64 tile view; updateMap resizes the window on the first tick.
        ClientSize = New Size(My.Settings.zoom * 64, My.Settings.zoom * 64)

        Dim processes = listProcesses()
        ' Attaches on its own only when exactly one client is found; with none or several, the
        ' user picks one from the menu.
        If processes.Count = 1 Then
            If mm.TryAttachToProcess(processes(0)) Then
                Me.Text = "Penta " & processes(0).Name
                tmrTick.Enabled = True
            Else
                Me.Text = "Penta Someone"
                Me.BackgroundImage = My.Resources.pent
                tmrTick.Enabled = False
            End If
        End If
        mangleSysMenu()
    End Sub

    Private Sub frmMain_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Only a normal window position is saved, because a minimized or maximized form reports a
        ' location that shouldn't be restored at startup.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.Location = Me.Location
        End If
    End Sub


    Private Sub tmrTick_Tick(sender As Object, e As EventArgs) Handles tmrTick.Tick
        ' Once the attached client exits, the timer stops and the placeholder picture is shown
        ' until another process is picked.
        If mm.targetProcess IsNot Nothing AndAlso mm.targetProcess.HasExited Then
            Me.BackgroundImage = My.Resources.pent
            Me.Text = "Penta Someone"
            tmrTick.Enabled = False
        Else
            updateMap()
        End If

    End Sub

    Public Sub MoveForm_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            MoveForm = True
            MoveForm_MousePosition = e.Location
        End If
    End Sub

    Public Sub MoveForm_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If MoveForm Then
            ' Moves the form by how far the cursor has moved from the press point in client
            ' coordinates. For example, pressing at (10,10) and moving to (15,12) shifts the form
            ' by (5,2); the cursor then sits at (10,10) in the moved form again.
            Me.Location = Me.Location + CType(e.Location - CType(MoveForm_MousePosition, Size), Size)
        End If
    End Sub

    Public Sub MoveForm_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        If e.Button = MouseButtons.Left Then
            MoveForm = False
        End If
    End Sub


    Private Sub SettingsToolStripMenuItem_Click(sender As ToolStripMenuItem, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        ' Uses the default frmSettings instance and brings it forward even if it is already open.
        frmSettings.Show()
        frmSettings.BringToFront()
        frmSettings.Activate()
    End Sub

    Private Sub QuitToolStripMenuItem_Click(sender As ToolStripMenuItem, e As EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ClearPentsToolStripMenuItem_Click(sender As ToolStripMenuItem, e As EventArgs) Handles RedPentsToolStripMenuItem.Click, BluePentsToolStripMenuItem.Click, GreenPentsToolStripMenuItem.Click, AllPentsToolStripMenuItem.Click
        ' Tag 0 clears every pent color, while 1, 2 and 3 clear only red, green or blue. Matching
        ' pixels get the fixed replacement color, and the change shows on the next redraw.
        If sender.Tag = 0 OrElse sender.Tag = 1 Then
            ' The loops skip the outermost one-pixel border of the map.
            For x = 1 To globmap.Width - 2
                For y = 1 To globmap.Height - 2
                    If globmap.GetPixel(x, y) = Color.FromArgb(-65536) Then
                        globmap.SetPixel(x, y, Color.FromArgb(-4276546))
                    End If
                Next
            Next

        End If


        If sender.Tag = 0 OrElse sender.Tag = 2 Then
            For x = 1 To globmap.Width - 2
                For y = 1 To globmap.Height - 2
                    If globmap.GetPixel(x, y) = Color.FromArgb(-16711936) Then
                        globmap.SetPixel(x, y, Color.FromArgb(-4276546))
                    End If
                Next
            Next
        End If

        If sender.Tag = 0 OrElse sender.Tag = 3 Then
            For x = 1 To globmap.Width - 2
                For y = 1 To globmap.Height - 2
                    If globmap.GetPixel(x, y) = Color.FromArgb(-16776961) Then
                        globmap.SetPixel(x, y, Color.FromArgb(-4276546))
                    End If
                Next
            Next
        End If

    End Sub
End Class
