Friend Class DeleteForm

    Public Sub New() 'MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set by the caller before the form is shown; the name of the file to be deleted.
    ''' </summary>
    Friend gstrOldName As String

    Private Sub frmDelete_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        lblMsg.Text = "Do you want to delete" & vbCrLf & vbCrLf & "'" & gstrOldName & "'?"

    End Sub

    Private Sub btnYes_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnYes.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnNo.Click
        ' Skips this file only.
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub btnAbort_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnAbort.Click
        ' Stops deleting this and any more files.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

End Class
