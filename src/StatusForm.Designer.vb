<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend NotInheritable Class StatusForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblStatus As Label
    Friend WithEvents pbaStatus As ProgressBar
    Friend WithEvents btnStop As Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pbaStatus = New System.Windows.Forms.ProgressBar()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.tipStatus = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(10, 10)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(461, 21)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Folder:"
        Me.tipStatus.SetToolTip(Me.lblStatus, "Folder being processed")
        '
        'pbaStatus
        '
        Me.pbaStatus.Location = New System.Drawing.Point(10, 43)
        Me.pbaStatus.Name = "pbaStatus"
        Me.pbaStatus.Size = New System.Drawing.Size(461, 21)
        Me.pbaStatus.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbaStatus.TabIndex = 1
        Me.tipStatus.SetToolTip(Me.pbaStatus, "Progress on action currently underway")
        '
        'btnStop
        '
        Me.btnStop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStop.Location = New System.Drawing.Point(190, 79)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(98, 37)
        Me.btnStop.TabIndex = 2
        Me.btnStop.Text = "Stop"
        Me.tipStatus.SetToolTip(Me.btnStop, "Stop processing (with possible slight delay)")
        '
        'StatusForm
        '
        Me.AcceptButton = Me.btnStop
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(479, 124)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.pbaStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StatusForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Status"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tipStatus As System.Windows.Forms.ToolTip
#End Region
End Class
