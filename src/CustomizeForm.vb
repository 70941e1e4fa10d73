''' <summary>
''' Lets the user choose which toolbar buttons are shown and in what order, editing the tbaActual
''' array of ToolStripItem entries in place. Two owner-drawn list boxes mirror that array: lstInv
''' holds the hidden buttons and lstVis holds the shown ones in toolbar order. Each button is
''' labelled by its Text or, when Text is empty, by its Name. Add, Remove, Up, Down and the draw
''' handlers find a button by matching that label against Text or Name across tbaActual, so the
''' first match wins. Reset rebuilds the array and both lists from tbaDefault, and OK or Cancel only
''' sets DialogResult before closing.
''' </summary>
Friend NotInheritable Class CustomizeForm

    Private Sub frmCustomize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'load the two listbox items
        Dim item As String
        Dim i As Integer

        lstInv.Items.Clear()
        lstVis.Items.Clear()

        For i = 0 To tbaActual.GetUpperBound(0)
            item = tbaActual(i).Text
            ' A button with empty Text is listed by its Name, and every later lookup repeats this
            ' Text-then-Name match.
            If item = "" Then item = tbaActual(i).Name
            ' Available is the item's own setting; Visible reads False for every item while the
            ' toolbar itself is hidden.
            If tbaActual(i).Available = False Then
                lstInv.Items.Add(item)
            Else
                lstVis.Items.Add(item)
            End If
        Next i

        ' Buttons start disabled. Selecting in a list enables the matching ones, and any edit
        ' enables OK.
        btnUp.Enabled = False
        btnDown.Enabled = False
        btnAdd.Enabled = False
        btnRemove.Enabled = False
        btnOK.Enabled = False

    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ''adds hidden button to the visible list box and the visible toolbar

        Dim itemInv As Integer
        Dim itemVis As Integer
        Dim item As String
        Dim i As Integer
        Dim j As Integer
        Dim sti As ToolStripItem

        itemInv = lstInv.SelectedIndex
        If itemInv = -1 Then
            MsgBox("You must make a selection in the available list box", MsgBoxStyle.Information)
            Exit Sub
        End If

        itemVis = lstVis.SelectedIndex
        ' With nothing selected in lstVis, the new button goes to the top of the list, index 0.
        If itemVis = -1 Then itemVis = 0

        'set selected button as visible
        item = lstInv.Items(itemInv).ToString
        ' After the loop, i holds the index of the button being shown, and the reordering below
        ' relies on it.
        For i = 0 To tbaActual.GetUpperBound(0)
            If tbaActual(i).Text = item Then
                tbaActual(i).Visible = True
                Exit For
            ElseIf tbaActual(i).Name = item Then
                tbaActual(i).Visible = True
                Exit For
            End If
        Next i

        ' With an empty visible list there is no anchor, so the button keeps its place in
        ' tbaActual.
        If lstVis.Items.Count > 0 Then
            'move to position above selected current item
            item = lstVis.Items(itemVis).ToString
            ' j becomes the index in tbaActual of the button now at itemVis, which is the anchor
            ' the new button is placed before.
            For j = 0 To tbaActual.GetUpperBound(0)
                If tbaActual(j).Text = item Then
                    Exit For
                ElseIf tbaActual(j).Name = item Then
                    Exit For
                End If
            Next j

            ' The button moves by adjacent swaps so that it ends directly before the anchor.
            ' Forward case, i=1 and j=4: swaps (1,2) and (2,3) leave it at 3, with the anchor
            ' still at 4.
            If i < j - 1 Then

                ' The bound j - 2 is evaluated once, before j is reused as the loop counter.
                For j = i To j - 2
                    sti = tbaActual(j)
                    tbaActual(j) = tbaActual(j + 1)
                    tbaActual(j + 1) = sti
                Next j

            ElseIf i > j - 1 Then

                ' Backward case, i=5 and j=2: swaps (5,4), (4,3) and (3,2) leave the button at 2
                ' and push the anchor to 3. The bound j + 1 is fixed when the loop starts.
                For j = i To j + 1 Step -1
                    sti = tbaActual(j)
                    tbaActual(j) = tbaActual(j - 1)
                    tbaActual(j - 1) = sti
                Next j
            End If
        End If

        'move to visible list box
        lstVis.Items.Insert(itemVis, lstInv.Items(itemInv))

        'remove from hidden list box
        lstInv.Items.RemoveAt(itemInv)

        btnAdd.Enabled = False
        btnOK.Enabled = True

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ''removes visible button from the visible list box, the visible toolbar
        ''and moves the hidden item to the top of the list

        Dim itemVis As Integer
        Dim item As String
        Dim i As Integer

        itemVis = lstVis.SelectedIndex
        If itemVis = -1 Then
            MsgBox("You must make a selection in the current list box", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' The button keeps its slot in tbaActual and only Visible changes; a later Add moves it
        ' next to its new anchor.
        item = lstVis.Items(itemVis).ToString
        For i = 0 To tbaActual.GetUpperBound(0)
            If tbaActual(i).Text = item Then
                tbaActual(i).Visible = False
                Exit For
            ElseIf tbaActual(i).Name = item Then
                tbaActual(i).Visible = False
                Exit For
            End If
        Next i

        'add to hidden list box
        lstInv.Items.Add(lstVis.Items(itemVis))

        'remove selected item
        lstVis.Items.RemoveAt(itemVis)

        ' Move and remove stay off until the user selects again in lstVis.
        btnUp.Enabled = False
        btnDown.Enabled = False
        btnRemove.Enabled = False
        btnOK.Enabled = True

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        ''moves visible item up one place in the current toolbar

        Dim itemVis As Integer
        Dim item As String
        Dim j As Integer
        Dim k As Integer
        Dim sti As ToolStripItem

        itemVis = lstVis.SelectedIndex
        ' The top item cannot move up, so index 0 returns silently before the -1 check.
        If itemVis = 0 Then Exit Sub
        If itemVis = -1 Then
            MsgBox("You must make a selection in the current list box", MsgBoxStyle.Information)
            Exit Sub
        End If

        item = lstVis.Items(itemVis).ToString
        ' The button swaps places with the one that the current list shows next to it, which
        ' may lie past hidden buttons in tbaActual.
        k = Array.FindIndex(tbaActual, Function(b) b.Text = lstVis.Items(itemVis - 1).ToString OrElse b.Name = lstVis.Items(itemVis - 1).ToString)
        ' Example: tbaActual holds A, H, B with H hidden, and the list shows A, B. Moving B up
        ' gives k=0 and j=2, and the swap yields B, H, A, leaving H where it was.
        For j = 0 To tbaActual.GetUpperBound(0)
            If tbaActual(j).Text = item Then
                sti = tbaActual(j)
                tbaActual(j) = tbaActual(k)
                tbaActual(k) = sti
                Exit For
            ElseIf tbaActual(j).Name = item Then
                sti = tbaActual(j)
                tbaActual(j) = tbaActual(k)
                tbaActual(k) = sti
                Exit For
            End If
        Next j

        'swap items in listbox
        lstVis.Items(itemVis) = lstVis.Items(itemVis - 1)
        ' The entry is written back as the label string, and the draw handlers use only ToString,
        ' so it shows the same label.
        lstVis.Items(itemVis - 1) = item

        ' The selection follows the moved item, so repeated clicks keep moving the same button.
        lstVis.SelectedIndex = itemVis - 1
        btnOK.Enabled = True
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        ''moves visible item down one place in the current toolbar

        Dim itemVis As Integer
        Dim item As String
        Dim j As Integer
        Dim k As Integer
        Dim sti As ToolStripItem

        itemVis = lstVis.SelectedIndex
        ' The last item cannot move down. With an empty list Count - 1 is -1, so a missing
        ' selection also exits here without the message.
        If itemVis = lstVis.Items.Count - 1 Then Exit Sub
        If itemVis = -1 Then
            MsgBox("You must make a selection in the current list box", MsgBoxStyle.Information)
            Exit Sub
        End If

        item = lstVis.Items(itemVis).ToString
        ' The button swaps places with the one that the current list shows next to it, which
        ' may lie past hidden buttons in tbaActual.
        k = Array.FindIndex(tbaActual, Function(b) b.Text = lstVis.Items(itemVis + 1).ToString OrElse b.Name = lstVis.Items(itemVis + 1).ToString)
        ' Mirror of Up: k is the button shown just below the selected one.
        For j = 0 To tbaActual.GetUpperBound(0)
            If tbaActual(j).Text = item Then
                sti = tbaActual(j)
                tbaActual(j) = tbaActual(k)
                tbaActual(k) = sti
                Exit For
            ElseIf tbaActual(j).Name = item Then
                sti = tbaActual(j)
                tbaActual(j) = tbaActual(k)
                tbaActual(k) = sti
                Exit For
            End If
        Next j

        'swap items in listbox
        lstVis.Items(itemVis) = lstVis.Items(itemVis + 1)
        lstVis.Items(itemVis + 1) = item

        lstVis.SelectedIndex = itemVis + 1
        btnOK.Enabled = True
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ''resets toolbar to it's default state and updates the list boxes

        Dim item As String
        Dim i As Integer

        lstInv.Items.Clear()
        lstVis.Items.Clear()

        ' Entries are assigned by reference, so tbaActual(i) and tbaDefault(i) become the same
        ' ToolStripItem and the Visible settings below act on both arrays. Only indices within
        ' tbaDefault's bounds are overwritten.
        For i = 0 To tbaDefault.GetUpperBound(0)
            tbaActual(i) = tbaDefault(i)
            item = tbaDefault(i).Text
            If item = "" Then item = tbaDefault(i).Name
            ' Every default button except the last is shown. With five defaults, 0 to 3 go to
            ' lstVis and 4 goes to lstInv.
            If i < tbaDefault.GetUpperBound(0) Then
                lstVis.Items.Add(item)
                tbaActual(i).Visible = True
            Else
                lstInv.Items.Add(item)
                tbaActual(i).Visible = False
            End If
        Next i

        btnOK.Enabled = True

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Cancel restores nothing: changes the other handlers made to tbaActual and to the
        ' buttons' Visible stay in place.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim strHelpFile As String
        ' The help file is looked for in the executable's folder. When it is found, it opens at
        ' the keyword index entry for this dialog.
        strHelpFile = MakePath(My.Application.Info.DirectoryPath, "FontRenamer.chm")
        If Not My.Computer.FileSystem.FileExists(strHelpFile) Then
            MsgBox("The help file, " & strHelpFile & ", is mising." & vbCrLf & _
                "The help file must be in the same folder as the executable file.", MsgBoxStyle.Information)
        Else
            Help.ShowHelp(Me, strHelpFile, HelpNavigator.KeywordIndex, "Customize Toolbar")
        End If
    End Sub

    Private Sub lstinv_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstInv.SelectedValueChanged
        btnAdd.Enabled = True
    End Sub

    Private Sub lstVis_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVis.SelectedValueChanged
        ' Up and Down are enabled for any selection, including the first and last items; their
        ' handlers ignore a move past the top or bottom.
        btnUp.Enabled = True
        btnDown.Enabled = True
        btnRemove.Enabled = True
    End Sub

    Private Sub lstInv_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstInv.DrawItem
        'draw image in the list box item as well as the text

        If e.Index = -1 Then Exit Sub

        ' Index -1 arrives when the list is empty, and the check above skips painting then.
        e.DrawBackground()

        Dim textBrush As Brush

        ' Selected rows get white text to contrast with the selection background that
        ' DrawBackground painted.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            textBrush = Brushes.White
        Else
            textBrush = Brushes.Black
        End If

        Dim i As Integer

        ' A Text match leaves i on that button, so its Image is drawn. A Name match means the
        ' label came from an empty Text, and i = -1 switches to drawing a short vertical line
        ' instead.
        For i = 0 To tbaActual.GetUpperBound(0)
            If tbaActual(i).Text = lstInv.Items(e.Index).ToString Then
                Exit For
            ElseIf tbaActual(i).Name = lstInv.Items(e.Index).ToString Then
                i = -1
                Exit For
            End If
        Next i

        If i <> -1 Then
            e.Graphics.DrawImage(tbaActual(i).Image, New PointF(e.Bounds.X, e.Bounds.Y))
        Else
            ' The marker is 8 pixels in and runs from 1 to 13 pixels down, inside the 20-pixel gap
            ' left for the image.
            e.Graphics.DrawLine(Pens.Black, New Point(e.Bounds.X + 8, e.Bounds.Y + 1), _
                                New Point(e.Bounds.X + 8, e.Bounds.Y + 13))
        End If
        ' Text starts 20 pixels right of the row's left edge, past the image or marker.
        e.Graphics.DrawString(lstInv.Items(e.Index).ToString, e.Font, textBrush, _
                             New RectangleF(e.Bounds.X + 20, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        e.DrawFocusRectangle()
    End Sub

    Private Sub lstVis_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstVis.DrawItem
        'draw image in the list box item as well as the text

        If e.Index = -1 Then Exit Sub

        e.DrawBackground()

        Dim textBrush As Brush

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            textBrush = Brushes.White
        Else
            textBrush = Brushes.Black
        End If

        Dim i As Integer

        ' Same lookup and drawing as lstInv_DrawItem, reading the label from lstVis.
        For i = 0 To tbaActual.GetUpperBound(0)
            If tbaActual(i).Text = lstVis.Items(e.Index).ToString Then
                Exit For
            ElseIf tbaActual(i).Name = lstVis.Items(e.Index).ToString Then
                i = -1
                Exit For
            End If
        Next i

        If i <> -1 Then
            e.Graphics.DrawImage(tbaActual(i).Image, New PointF(e.Bounds.X, e.Bounds.Y))
        Else
            e.Graphics.DrawLine(Pens.Black, New Point(e.Bounds.X + 8, e.Bounds.Y + 1), _
                                New Point(e.Bounds.X + 8, e.Bounds.Y + 13))
        End If
        e.Graphics.DrawString(lstVis.Items(e.Index).ToString, e.Font, textBrush, _
                             New RectangleF(e.Bounds.X + 20, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        e.DrawFocusRectangle()
    End Sub

End Class
