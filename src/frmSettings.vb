Public Class frmSettings

    ''' <summary>
    ''' Opacity choices as fractions; the combo box items are built in this order, so a combo index
    ''' and an index into this array always mean the same value, e.g. 0.85 is shown as "85%".
    ''' </summary>
    Private ReadOnly opa() = New Object() {1.0, 0.95, 0.9, 0.85, 0.8, 0.75}

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = frmMain.Location

        txtiSprite.Text = My.Settings.memIsprite
        txtMapX.Text = My.Settings.memX
        txtFlags.Text = My.Settings.memFlagsOffset
        txtOffsetX.Text = My.Settings.memMapXoffset
        txtOffsetY.Text = My.Settings.memMapYoffset
        chkTopMost.Checked = My.Settings.TopMost
        chkTitlebar.Checked = My.Settings.Titlebar
        chkExtHellAll.Checked = My.Settings.ExtHellAll
        chkRot.Checked = My.Settings.rotate90
        chkSwapXY.Checked = My.Settings.SwapXY

        cmbOpacity.Items.Clear()
        For Each o In opa
            cmbOpacity.Items.Add((o * 100) & "%")
        Next
        ' Array.IndexOf matches the stored opacity against the boxed values; a stored value not in
        ' the list gives -1, which leaves no item selected.
        cmbOpacity.SelectedIndex = Array.IndexOf(opa, My.Settings.opacity)
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim mapX As Integer
        Dim iSprite As Integer
        Dim flagsOff As Integer
        Dim offX As Integer
        Dim offY As Integer
        Dim titlebarChanged As Boolean = False

        ' Any empty, non-numeric or out-of-range entry aborts here, before any setting is written,
        ' so the settings stay as they were and the dialog stays open.
        Try
            mapX = Integer.Parse(txtMapX.Text)
            iSprite = Integer.Parse(txtiSprite.Text)
            flagsOff = Integer.Parse(txtFlags.Text)
            offX = Integer.Parse(txtOffsetX.Text)
            offY = Integer.Parse(txtOffsetY.Text)
        Catch ex As Exception
            MessageBox.Show("Error in input")
            Return
        End Try

        My.Settings.memX = mapX
        My.Settings.memIsprite = iSprite
        My.Settings.memFlagsOffset = flagsOff
        My.Settings.memMapXoffset = offX
        My.Settings.memMapYoffset = offY
        My.Settings.TopMost = chkTopMost.Checked
        ' Compared before the overwrite below, so the main window's border is only rebuilt when
        ' the title bar option actually flips.
        If (My.Settings.Titlebar <> chkTitlebar.Checked) Then titlebarChanged = True
        My.Settings.Titlebar = chkTitlebar.Checked
        My.Settings.ExtHellAll = chkExtHellAll.Checked
        My.Settings.rotate90 = chkRot.Checked
        My.Settings.SwapXY = chkSwapXY.Checked
        If cmbOpacity.SelectedIndex >= 0 Then My.Settings.opacity = opa(cmbOpacity.SelectedIndex)
        ' Mono's bindings don't follow the settings' PropertyChanged, so the bound values are set here too.
        frmMain.Opacity = My.Settings.opacity
        frmMain.TopMost = My.Settings.TopMost

        If titlebarChanged Then
            frmMain.SuspendLayout()
            If (My.Settings.Titlebar) Then
                Dim curr = frmMain.Location
                frmMain.FormBorderStyle = FormBorderStyle.FixedSingle
                ' Adding a border moves the client area down and right; this shifts the window
                ' back so the client area lands where the borderless window was, e.g. curr
                ' (100,100) with the client now at (108,131) gives (92,69).
                frmMain.Location = frmMain.Location - CType(frmMain.PointToScreen(frmMain.ClientRectangle.Location), Size) + CType(curr, Size)
            Else
                ' Taken before the border is removed, so the content keeps its screen position.
                Dim curr = frmMain.PointToScreen(frmMain.ClientRectangle.Location)
                frmMain.FormBorderStyle = FormBorderStyle.None
                frmMain.Location = curr
                frmMain.mangleSysMenu()
            End If
            frmMain.ResumeLayout()
        End If

        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtInput_KeyPress(sender As TextBox, e As KeyPressEventArgs) Handles txtMapX.KeyPress, txtiSprite.KeyPress, txtFlags.KeyPress, txtOffsetX.KeyPress, txtOffsetY.KeyPress
        ' Only digits, control keys such as Backspace, and the minus sign get through.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" Then e.Handled = True
        If e.KeyChar = "-" Then
            Try
                ' A minus is kept only if the text with it inserted at the caret still parses,
                ' e.g. "12" becomes "-12", but "1-2" is blocked.
                Integer.Parse(sender.Text.Insert(sender.SelectionStart, "-"))
            Catch
                ' An empty box cannot parse a lone "-", yet it is allowed so that a negative
                ' number can be typed starting with its sign.
                If sender.Text <> "" Then e.Handled = True
            End Try
        End If
    End Sub
End Class
