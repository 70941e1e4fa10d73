<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend NotInheritable Class DeleteForm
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
    Public WithEvents btnAbort As Button
    Public WithEvents btnNo As Button
    Public WithEvents btnYes As Button
    Public WithEvents lblMsg As Label
    Friend WithEvents tipDelete As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tipDelete = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnAbort
        '
        Me.btnAbort.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbort.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnAbort.Location = New System.Drawing.Point(502, 98)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(112, 37)
        Me.btnAbort.TabIndex = 3
        Me.btnAbort.Text = "Cancel &All"
        Me.tipDelete.SetToolTip(Me.btnAbort, "Do not delete this or any more files")
        Me.btnAbort.UseVisualStyleBackColor = False
        '
        'btnNo
        '
        Me.btnNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNo.Location = New System.Drawing.Point(502, 53)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(112, 37)
        Me.btnNo.TabIndex = 2
        Me.btnNo.Text = "&No"
        Me.tipDelete.SetToolTip(Me.btnNo, "Do not delete file")
        Me.btnNo.UseVisualStyleBackColor = False
        '
        'btnYes
        '
        Me.btnYes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnYes.Location = New System.Drawing.Point(502, 8)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(112, 37)
        Me.btnYes.TabIndex = 1
        Me.btnYes.Text = "&Delete"
        Me.tipDelete.SetToolTip(Me.btnYes, "Delete file")
        Me.btnYes.UseVisualStyleBackColor = False
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(13, 11)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(448, 120)
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.Text = "Do you want to delete"
        Me.tipDelete.SetToolTip(Me.lblMsg, "Name of file to be deleted")
        '
        'DeleteForm
        '
        Me.AcceptButton = Me.btnYes
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnNo
        Me.ClientSize = New System.Drawing.Size(627, 141)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.lblMsg)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeleteForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Delete File"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
