<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMapX = New System.Windows.Forms.TextBox()
        Me.txtiSprite = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOffsetX = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtOffsetY = New System.Windows.Forms.TextBox()
        Me.chkTopMost = New System.Windows.Forms.CheckBox()
        Me.chkTitlebar = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkExtHellAll = New System.Windows.Forms.CheckBox()
        Me.chkSwapXY = New System.Windows.Forms.CheckBox()
        Me.ttSettings = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkRot = New System.Windows.Forms.CheckBox()
        Me.txtFlags = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbOpacity = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Key"
        '
        'txtMapX
        '
        Me.txtMapX.Location = New System.Drawing.Point(68, 6)
        Me.txtMapX.Name = "txtMapX"
        Me.txtMapX.Size = New System.Drawing.Size(100, 20)
        Me.txtMapX.TabIndex = 0
        '
        'txtiSprite
        '
        Me.txtiSprite.Location = New System.Drawing.Point(68, 27)
        Me.txtiSprite.Name = "txtiSprite"
        Me.txtiSprite.Size = New System.Drawing.Size(100, 20)
        Me.txtiSprite.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "iSprite"
        '
        'txtOffsetX
        '
        Me.txtOffsetX.Location = New System.Drawing.Point(68, 69)
        Me.txtOffsetX.Name = "txtOffsetX"
        Me.txtOffsetX.Size = New System.Drawing.Size(50, 20)
        Me.txtOffsetX.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "offsetXY"
        '
        'txtOffsetY
        '
        Me.txtOffsetY.Location = New System.Drawing.Point(119, 69)
        Me.txtOffsetY.Name = "txtOffsetY"
        Me.txtOffsetY.Size = New System.Drawing.Size(49, 20)
        Me.txtOffsetY.TabIndex = 4
        '
        'chkTopMost
        '
        Me.chkTopMost.AutoSize = True
        Me.chkTopMost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTopMost.Location = New System.Drawing.Point(94, 95)
        Me.chkTopMost.Name = "chkTopMost"
        Me.chkTopMost.Size = New System.Drawing.Size(68, 17)
        Me.chkTopMost.TabIndex = 6
        Me.chkTopMost.Text = "TopMost"
        Me.chkTopMost.UseVisualStyleBackColor = True
        '
        'chkTitlebar
        '
        Me.chkTitlebar.AutoSize = True
        Me.chkTitlebar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTitlebar.Location = New System.Drawing.Point(94, 117)
        Me.chkTitlebar.Name = "chkTitlebar"
        Me.chkTitlebar.Size = New System.Drawing.Size(61, 17)
        Me.chkTitlebar.TabIndex = 8
        Me.chkTitlebar.Text = "Titlebar"
        Me.chkTitlebar.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(12, 162)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(93, 162)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkExtHellAll
        '
        Me.chkExtHellAll.AutoSize = True
        Me.chkExtHellAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExtHellAll.Location = New System.Drawing.Point(12, 95)
        Me.chkExtHellAll.Name = "chkExtHellAll"
        Me.chkExtHellAll.Size = New System.Drawing.Size(76, 17)
        Me.chkExtHellAll.TabIndex = 5
        Me.chkExtHellAll.Text = "Ext.Hell All"
        Me.ttSettings.SetToolTip(Me.chkExtHellAll, "Show All Areas In Extended Hell")
        Me.chkExtHellAll.UseVisualStyleBackColor = True
        '
        'chkSwapXY
        '
        Me.chkSwapXY.AutoSize = True
        Me.chkSwapXY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSwapXY.Location = New System.Drawing.Point(12, 117)
        Me.chkSwapXY.Name = "chkSwapXY"
        Me.chkSwapXY.Size = New System.Drawing.Size(67, 17)
        Me.chkSwapXY.TabIndex = 7
        Me.chkSwapXY.Text = "SwapXY"
        Me.ttSettings.SetToolTip(Me.chkSwapXY, "Ugaris compatibility mode")
        Me.chkSwapXY.UseVisualStyleBackColor = True
        '
        'chkRot
        '
        Me.chkRot.AutoSize = True
        Me.chkRot.Location = New System.Drawing.Point(12, 140)
        Me.chkRot.Name = "chkRot"
        Me.chkRot.Size = New System.Drawing.Size(59, 17)
        Me.chkRot.TabIndex = 9
        Me.chkRot.Text = "Rot90°"
        Me.ttSettings.SetToolTip(Me.chkRot, "Rotate Map By 90°")
        Me.chkRot.UseVisualStyleBackColor = True
        '
        'txtFlags
        '
        Me.txtFlags.Location = New System.Drawing.Point(68, 48)
        Me.txtFlags.Name = "txtFlags"
        Me.txtFlags.Size = New System.Drawing.Size(100, 20)
        Me.txtFlags.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "flagsOff"
        '
        'cmbOpacity
        '
        Me.cmbOpacity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOpacity.FormattingEnabled = True
        Me.cmbOpacity.Location = New System.Drawing.Point(114, 138)
        Me.cmbOpacity.Name = "cmbOpacity"
        Me.cmbOpacity.Size = New System.Drawing.Size(52, 21)
        Me.cmbOpacity.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(71, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Opacity"
        '
        'frmSettings
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(185, 263)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkRot)
        Me.Controls.Add(Me.cmbOpacity)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtFlags)
        Me.Controls.Add(Me.chkSwapXY)
        Me.Controls.Add(Me.chkExtHellAll)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chkTitlebar)
        Me.Controls.Add(Me.chkTopMost)
        Me.Controls.Add(Me.txtOffsetY)
        Me.Controls.Add(Me.txtOffsetX)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtiSprite)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMapX)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSettings"
        Me.Text = "Penta Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMapX As TextBox
    Friend WithEvents txtiSprite As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtOffsetX As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtOffsetY As TextBox
    Friend WithEvents chkTopMost As CheckBox
    Friend WithEvents chkTitlebar As CheckBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents chkExtHellAll As CheckBox
    Friend WithEvents chkSwapXY As CheckBox
    Friend WithEvents ttSettings As ToolTip
    Friend WithEvents txtFlags As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbOpacity As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkRot As CheckBox
End Class
