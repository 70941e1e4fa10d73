Friend Class StatusForm

    Public Sub New() 'MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set True by Stop or by the user closing the window; reset to False on each Load.
    ''' </summary>
    Friend gblnStop As Boolean

    Private Sub StatusForm_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        gblnStop = False

    End Sub

    Private Sub StatusForm_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'Detect closing of status window by user and treat like STOP
        If eventArgs.CloseReason = CloseReason.UserClosing Then
            ' The first user close only requests a stop and keeps the window open; a later close
            ' goes through.
            If Not gblnStop Then
                gblnStop = True
                btnStop.Enabled = False
                eventArgs.Cancel = True
            End If
        End If

    End Sub



    Private Sub btnStop_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnStop.Click

        gblnStop = True
        btnStop.Enabled = False

    End Sub


End Class
