<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomizeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomizeForm))
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.lblCurrent = New System.Windows.Forms.Label()
        Me.lstInv = New System.Windows.Forms.ListBox()
        Me.lstVis = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.tipCustomize = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.Location = New System.Drawing.Point(6, 9)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(168, 17)
        Me.lblAvailable.TabIndex = 2
        Me.lblAvailable.Text = "A&vailable toolbar buttons:"
        Me.tipCustomize.SetToolTip(Me.lblAvailable, "Buttons not currently on toolbar")
        '
        'lblCurrent
        '
        Me.lblCurrent.AutoSize = True
        Me.lblCurrent.Location = New System.Drawing.Point(354, 9)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(158, 17)
        Me.lblCurrent.TabIndex = 3
        Me.lblCurrent.Text = "Curren&t toolbar buttons:"
        Me.tipCustomize.SetToolTip(Me.lblCurrent, "Buttons currently on toolbar in the order they appear")
        '
        'lstInv
        '
        Me.lstInv.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstInv.FormattingEnabled = True
        Me.lstInv.ItemHeight = 20
        Me.lstInv.Location = New System.Drawing.Point(6, 28)
        Me.lstInv.Name = "lstInv"
        Me.lstInv.Size = New System.Drawing.Size(216, 304)
        Me.lstInv.Sorted = True
        Me.lstInv.TabIndex = 4
        '
        'lstVis
        '
        Me.lstVis.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstVis.FormattingEnabled = True
        Me.lstVis.ItemHeight = 20
        Me.lstVis.Location = New System.Drawing.Point(354, 28)
        Me.lstVis.Name = "lstVis"
        Me.lstVis.Size = New System.Drawing.Size(216, 304)
        Me.lstVis.TabIndex = 5
        '
        'btnAdd
        '
        Me.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdd.Location = New System.Drawing.Point(238, 138)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(98, 37)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "&Add ->"
        Me.tipCustomize.SetToolTip(Me.btnAdd, "Add to current buttons above selected item or at top if no selection")
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.Location = New System.Drawing.Point(238, 188)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(98, 37)
        Me.btnRemove.TabIndex = 7
        Me.btnRemove.Text = "<- &Remove"
        Me.tipCustomize.SetToolTip(Me.btnRemove, "Remove from current buttons")
        '
        'btnOK
        '
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.Location = New System.Drawing.Point(585, 28)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(98, 37)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.tipCustomize.SetToolTip(Me.btnOK, "Accept current button layout and close dialog")
        '
        'btnReset
        '
        Me.btnReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReset.Location = New System.Drawing.Point(585, 78)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(98, 37)
        Me.btnReset.TabIndex = 9
        Me.btnReset.Text = "R&eset"
        Me.tipCustomize.SetToolTip(Me.btnReset, "Reset current layout to the default")
        '
        'btnUp
        '
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUp.Location = New System.Drawing.Point(585, 249)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(98, 37)
        Me.btnUp.TabIndex = 10
        Me.btnUp.Text = "Move &Up"
        Me.tipCustomize.SetToolTip(Me.btnUp, "Move selected current button up one position")
        '
        'btnDown
        '
        Me.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDown.Location = New System.Drawing.Point(585, 299)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(98, 37)
        Me.btnDown.TabIndex = 11
        Me.btnDown.Text = "Move &Down"
        Me.tipCustomize.SetToolTip(Me.btnDown, "Move selected current button down one position")
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(585, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(98, 37)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.tipCustomize.SetToolTip(Me.btnCancel, "Close dialog without making any changes")
        '
        'btnHelp
        '
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.Location = New System.Drawing.Point(585, 178)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(98, 37)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "&Help"
        Me.tipCustomize.SetToolTip(Me.btnHelp, "Show help for customizing the toolbar")
        '
        'CustomizeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 346)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstVis)
        Me.Controls.Add(Me.lstInv)
        Me.Controls.Add(Me.lblCurrent)
        Me.Controls.Add(Me.lblAvailable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomizeForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customize Toolbar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents lstInv As System.Windows.Forms.ListBox
    Friend WithEvents lstVis As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents tipCustomize As System.Windows.Forms.ToolTip
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
