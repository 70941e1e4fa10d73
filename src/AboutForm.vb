''' <summary>
''' Shows an about box built from the application's version and product name plus a fixed
''' disclaimer, and hides a bouncing-icon animation behind a Ctrl-click on the icon. Each activation
''' resets the icon's position and speed and takes the client height as the floor. Each timer tick
''' then adds gravity and, at the floor, reverses and damps the speed. When the speed reaches zero
''' the timer stops and the disclaimer is replaced by a thank-you message. Closing the form stops
''' the timer.
''' </summary>
Friend NotInheritable Class AboutForm
	Inherits System.Windows.Forms.Form

	Private intFloor As Integer 'Bounding surface
	Private intSpeed As Integer 'Current speed of icon
	Private Const intGrav As Integer = 1 'Gravity for first bounce

	'Just a dampening factor (to keep the intSpeed under control)
	Private Const intDecay As Single = 0.9!

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tempStr As String
        tempStr = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        If My.Application.Info.Version.MinorRevision > 0 Then
            tempStr = tempStr & "." & CStr(My.Application.Info.Version.MinorRevision)
        End If
        lblVersion.Text = tempStr
        lblTitle.Text = System.Windows.Forms.Application.ProductName
        lblDescription.Text = "© 2002-2015 by Jane Q. Example. All rights reserved."
        tempStr = "This software is provided as is without warranty of any kind. The entire risk as to the results and performance of this software is assumed by the user. The author disclaims all warranties, either express or implied, including but not limited to the implied warranties of merchantability, fitness for a particular purpose, title and non-infringement, with respect to this software. "
        tempStr = tempStr & vbCrLf & vbCrLf & "Post a message to alt.binaries.fonts for support or to obtain the latest version."
        ' Set explicitly because the tick handler switches this label to MiddleCenter for the
        ' hidden message.
        lblDisclaimer.TextAlign = System.Drawing.ContentAlignment.TopLeft
        lblDisclaimer.Text = tempStr
        tipAbout.SetToolTip(lblDisclaimer, Application.ProductName & " disclaimer")
	End Sub

    Private Sub frmAbout_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Reset on every activation so a bounce starts from the top with zero speed. The floor is
        ' read now, so resizing afterwards does not move it.
        picIcon.Left = 55
        picIcon.Top = 22
        intSpeed = 0
        intFloor = Me.ClientSize.Height
    End Sub

    Private Sub frmAbout_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops pending ticks from moving the icon after the form closes.
        tmrBounce.Stop()
    End Sub

    Private Sub picIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picIcon.Click
        ' Only Ctrl alone matches, so Ctrl+Shift does not start the bounce.
        If Control.ModifierKeys = Keys.Control Then

            tmrBounce.Start()
        End If
    End Sub

    Private Sub tmrBounce_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBounce.Tick

        intSpeed = intSpeed + intGrav
        picIcon.Top = picIcon.Top + intSpeed

        If picIcon.Height + picIcon.Top >= intFloor Then
            ' CInt rounds to the nearest whole number, with ties to even. A speed of 10 becomes
            ' -9, 5 becomes -4, and 1 becomes -1. A following tick then brings the speed to 0
            ' while the icon still rests on the floor.
            intSpeed = CInt(intSpeed * -0.9)
            ' Clamps the icon onto the floor so an overshoot never leaves it below the floor.
            picIcon.Top = intFloor - picIcon.Height
            If intSpeed = 0 Then
                tmrBounce.Stop()
                lblDisclaimer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                lblDisclaimer.Text = "Many thanks to beta testers" & vbCrLf & "tester_one," & vbCrLf & "tester_two," & vbCrLf & "tester_three" & vbCrLf & "and tester_four!" & vbCrLf & vbCrLf & "This program is a gift to the a.b.f. community."
                tipAbout.SetToolTip(lblDisclaimer, "You found the Easter Egg!")
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
