''' <summary>
''' Prompts for a new name and hands it back to the caller. The caller sets gstrOldName and a
''' suggested gstrNewName before showing the form, then reads DialogResult and gstrNewName after it
''' closes. Yes returns the typed text, while Cancel and Abort both clear gstrNewName and differ
''' only in DialogResult. Keystrokes for characters not allowed in file names are dropped as they
''' are typed.
''' </summary>
Friend Class RenameForm

    Public Sub New() 'MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend gstrOldName As String
    ''' <summary>
    ''' Carries the suggested name in and the chosen name out, and is left empty after Cancel or
    ''' Abort.
    ''' </summary>
    Friend gstrNewName As String


    Private Sub frmRename_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        lblMsg.Text = "Enter the new name for" & vbCrLf & vbCrLf & "'" & gstrOldName & "'"
        txtFileName.Text = gstrNewName

        txtFileName.Focus()
        ' Selecting the whole suggested name lets the first keystroke replace it.
        txtFileName.SelectionStart = 0
        txtFileName.SelectionLength = txtFileName.Text.Length


    End Sub

    Private Sub btnYes_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnYes.Click
        gstrNewName = txtFileName.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnNo.Click
        gstrNewName = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAbort_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnAbort.Click
        gstrNewName = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub txtFileName_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFileName.KeyPress

        Dim strInvalidCharacters As String = "\/:*?<>|" & Chr(34)

        ' IndexOf returns -1 for any key not in the list, so only the listed characters are
        ' blocked.
        If strInvalidCharacters.IndexOf(eventArgs.KeyChar) >= 0 Then
            ' Setting Handled stops the character from reaching the text box.
            eventArgs.Handled = True
        Else
            'Make sure the accept button is the YES button so the key is always processed.
            AcceptButton = btnYes
        End If

    End Sub

End Class
