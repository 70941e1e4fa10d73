Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection

Partial Friend NotInheritable Class MainForm
	Inherits System.Windows.Forms.Form

	Private Sub mnuSelCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelCopy.Click, cmnuDirSelCopy.Click
		' copy files, essentially renaming them using the extension as the base name
		RenameAll(COPY_AND_RENAME, SELECTED_FILES)
	End Sub

	Private Sub mnuSelValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelValidate.Click, cmnuDirSelValidate.Click
		' validate file names while in preview mode
		ValidateAll(SELECTED_FILES)
	End Sub

	Private Sub mnuSelList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelList.Click, cmnuDirSelList.Click
		' list new file names
		ListAll(SELECTED_FILES)
	End Sub

	Private Sub mnuToolsFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsFM.Click, tbtnToolsFM.Click
		' start the font management program
		Dim strT As String, strMsg As String

		Try
			strT = OptionsForm.gstrFMTarget
			' check that font managment program target exists
			If strT = "" OrElse Not My.Computer.FileSystem.FileExists(strT) Then
				' Error 53 is VB's "file not found" error; raising it sends a missing target to
				' the same handler as a failed launch.
				Err.Raise(53)
			End If

			' pass dir path to font management program if
			' specified in Options dialog
			If OptionsForm.gchkFMPassDirOpt = CheckState.Checked Then
				' Both paths are quoted so that paths with spaces reach the program as single
				' arguments. The folder goes with this system's separator.
				strT = """" & strT & """ """ & _
				  tvDirs.SelectedNode.FullPath.Replace("\"c, Path.DirectorySeparatorChar) & """"
			Else
				strT = """" & strT & """"
			End If
			' Shell does not wait for the program to finish, so the close option shuts this window
			' right after the launch.
			Shell(strT, AppWinStyle.NormalFocus)
			If OptionsForm.gchkCloseOpt = CheckState.Checked Then
				' close FontRenamer
				mnuFileClose_Click(mnuFileClose, New System.EventArgs())
			End If
		Catch
			strMsg = "The font management program target is missing or invalid." & vbCrLf
			strMsg &= "Press OK to select a new target in the Options dialog."
			MsgBox(strMsg, MsgBoxStyle.Exclamation, "Font Management Program Target Missing")
			ShowOptions(5)
		End Try
	End Sub

	Private Sub mnuToolsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnToolsOptions.Click, mnuToolsOptions.Click
		' show the Options dialog
		ShowOptions(-1S)
	End Sub

	Private Sub ShowOptions(ByVal tab As Short)
		' show the options dialog
		' Parameters:
		'   tab - the tab to activate, or -1, meaning don't activate any tab
		Dim dlgResult As DialogResult

		KeyPreview = False

		' activate designated tab?
		If tab <> -1 Then
			OptionsForm.tabOptions.SelectedIndex = tab
		End If

		dlgResult = OptionsForm.ShowDialog(Me)

		KeyPreview = True

		' On Cancel the method returns here, so the status, recent-folders and focus updates below
		' run only after the dialog is accepted.
		Select Case dlgResult
			Case DialogResult.Cancel
				' dialog was canceled-- bail out
				Exit Sub
			Case Else
				' update font manager names
				ResetFMNames()

				' check to see if file extension was removed from
				' filter pattern
				If mstrNewExt <> "" AndAlso _
				  OptionsForm.gstrPattern.IndexOf(mstrNewExt) = -1 Then
					ClearFontInfoTextBox()
				End If

				' update boolean filter test variables
				GetPatternBooleans()

				' refresh the folder tree and file list box
				RefreshFolderTree(tvDirs.SelectedNode.FullPath)

				' set relative path switch for copy path display
				If IsFullCopyPath(OptionsForm.gstrCopyPath) Then
					mblnRelPath = False
				Else
					mblnRelPath = True
				End If
		End Select

		UpdateStatus()
		UpdateMRU("")

		' give tree view focus, if visible
		If Me.Enabled = True Then
			tvDirs.Focus()
		End If
	End Sub

	Private Sub ResetFMNames()
		' update the font manager name(s) in the menus and toolbar
		If OptionsForm.gchkFMShowOpt = CheckState.Checked AndAlso _
		  OptionsForm.gstrFMName <> "" Then
			' The font manager entries appear only when the option is checked and a name has been
			' entered.
			mnuToolsFM.Text = OptionsForm.gstrFMName
			mnuToolsFM.Visible = True
			mnuToolsSeparator1.Visible = True
			tbtnToolsFM.Enabled = True
			tbtnToolsFM.ToolTipText = OptionsForm.gstrFMName
		Else
			mnuToolsFM.Visible = False
			mnuToolsSeparator1.Visible = False
			tbtnToolsFM.Enabled = False
			tbtnToolsFM.ToolTipText = _
			  "Start external font management program"
		End If
	End Sub

	Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
		' initial the help file
		Dim strT As String

		Try
			' The help file must be in the executable's folder; if it is missing, a message is
			' shown and no exception is raised.
			strT = My.Application.Info.DirectoryPath

			' check for help file first
			strT = MakePath(strT, "FontRenamer.chm")
			If Not My.Computer.FileSystem.FileExists(strT) Then
				MsgBox("The help file, " & strT & ", is mising." & vbCrLf & _
				  "The help file must be in the same folder as the executable file.", _
				  MsgBoxStyle.Exclamation, _
				  Application.ProductName & " Help File Error")
				Exit Sub
			End If

			' open compiled help file
			Help.ShowHelp(Me, strT)
		Catch ex As Exception
			DisplayErrorMsg("Error in procedure " & _
			  MethodInfo.GetCurrentMethod.Name & ".", ex, 1, "", "")
		End Try
	End Sub

	Private Sub mnuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpIndex.Click
		' initial the help file
		Dim strT As String

		Try
			strT = My.Application.Info.DirectoryPath

			' check for help file first
			strT = MakePath(strT, "FontRenamer.chm")
			If Not My.Computer.FileSystem.FileExists(strT) Then
				MsgBox("The help file, " & strT & ", is mising." & vbCrLf & _
				  "The help file must be in the same folder as the executable file.", _
				  MsgBoxStyle.Exclamation, _
				  Application.ProductName & " Help File Error")
				Exit Sub
			End If

			' open compiled help file at the index
			Help.ShowHelpIndex(Me, strT)
		Catch ex As Exception
			DisplayErrorMsg("Error in procedure " & _
			  MethodInfo.GetCurrentMethod.Name & ".", ex, 1, "", "")
		End Try
	End Sub

	Private Sub mnuHelpErrorLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpErrorLog.Click
		' simulate an error to test error logging procedures
		Try
			Err.Raise(ERROR_LOG_ERR)
		Catch ex As Exception
			DisplayErrorMsg("User-requested error log", ex, 32, "", "")
		End Try
	End Sub

	Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
		' display the About dialog
		KeyPreview = False

		AboutForm.ShowDialog(Me)

		KeyPreview = True
	End Sub

	Private Sub cmnuTxtRenameToSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTxtRenameToSel.Click
		' rename old file to current selection in txtFontNameInfo
		Dim intCnt As Integer, intI1 As Integer

		Dim intCharCode As Integer
		Dim strChar As String
		Dim strPathName As String = ""
		Dim strOldExt As String, strNewExt As String
		Dim strOldName As String, strNewName As String
		Dim strNewPath As String
		Dim dlgResult As DialogResult
		Dim blnT1Font As Boolean

		intCnt = 0

		Try
			' This must be tested before the loop below, because the loop overwrites mstrOldExt on
			' every pass.
			If mstrOldExt = ".pfb" Then
				blnT1Font = True
			Else
				blnT1Font = False
			End If

			' hide abort button
			RenameForm.btnAbort.Visible = False

			' get the base name from selection
			strOldExt = mstrOldExt
			strOldName = mstrOldBase
			mstrNewBase = txtFontNameInfo.SelectedText

			' trim off extension in case we're looking at, for example, AFM data
			If mstrNewBase.EndsWith(mstrOldExt) Then
				mstrNewBase = mstrNewBase.Substring(0, mstrNewBase.Length - mstrOldExt.Length)
			End If

			' replace illegal Windows filename characters in base name
			' with vertical bar
			For intI1 = 0 To mstrNewBase.Length - 1
				strChar = mstrNewBase.Substring(intI1, 1)
				intCharCode = AscW(strChar)
				' Codes 0 to 31 always fall through to the replacement below; above 31, only the
				' listed codes and 65535 are replaced, and every other character is kept. For
				' example, "Foo:Bold" becomes "Foo|Bold".
				If intCharCode < 0 OrElse intCharCode > 31 Then
					Select Case intCharCode
						Case 34, 42, 47, 58, 60, 62, 63, 92, 129, 141, 143, 144, 157
							' these are illegal filename characters
						Case 65535
							' this could happen, maybe
						Case Else
							' all other characters are OK
							Continue For
					End Select
				End If
				' The vertical bar is itself illegal in Windows file names, so marking with it
				' keeps every rejected character in one recognisable form that cannot be mistaken
				' for a legal one.
				mstrNewBase = mstrNewBase.Substring(0, intI1) & "|" & _
				  mstrNewBase.Substring(intI1 + 1, mstrNewBase.Length - intI1 - 1)
			Next intI1
			strFixUp(mstrNewBase, "|", "")

			' A selection made only of rejected characters ends up empty here, for example "???"
			' becomes "|||" and then nothing, so no rename is attempted.
			If mstrNewBase = "" Then
				MsgBox("Selection contains no valid file name characters.", _
				  MsgBoxStyle.Exclamation, "Renaming Error")
				Exit Sub
			End If

			' now try to rename related files with valid extensions
			For intI1 = 0 To UB_T1EXT
				If blnT1Font Then
					strOldExt = strT1Ext(intI1)
				End If

				mstrOldExt = strOldExt

				' check for existence of related file with next extension
				strPathName = MakePath(tvDirs.SelectedNode.FullPath, _
				  strOldName & strOldExt)
				If Not My.Computer.FileSystem.FileExists(strPathName) Then
					If intI1 > 0 Then
						' first file found will ensure new file name will be found
						Continue For
					Else
						DisplayFileMissing(strPathName)

						' update file & folder list
						RefreshFileList()

						' close dialog
						RenameForm.Close()
						Exit Sub
					End If
				End If

				' present name rename dialog
				If intI1 = 0 Then
					' this is the first file
					mstrNewExt = mstrOldExt
				Else
					mstrNewExt = strOldExt
				End If

				' here's the template for the new name
				strNewName = mstrNewBase & mstrNewExt

				' show rename dialog
				RenameForm.gstrOldName = strOldName & strOldExt
				RenameForm.gstrNewName = strNewName
				' Every modal dialog here is shown with KeyPreview off and turned back on once it
				' closes.
				KeyPreview = False
				dlgResult = RenameForm.ShowDialog(Me)
				KeyPreview = True
				strNewName = RenameForm.gstrNewName

				' process results
				Select Case dlgResult
					Case DialogResult.Yes
						' intCnt counts only renames actually carried out, and it alone decides
						' whether the file list is refreshed afterwards.
						If strNewName <> "" AndAlso _
						  strNewName <> strOldName & strOldExt Then
							' rename if we have valid name
							' that differs from original name
							' see if directory ends with backslash;
							strNewPath = tvDirs.SelectedNode.FullPath
							' A root folder path can already end with a backslash, so one is added
							' only when it is missing.
							If Not strNewPath.EndsWith("\") Then
								strNewPath &= "\"
							End If
							strNewPath &= strNewName

							Rename(strPathName, strNewPath)
							intCnt += 1
						End If
					Case DialogResult.Abort
						If intCnt > 0 Then
							' update file & folder list
							RefreshFileList()
						End If

						RenameForm.Close()
						Exit Sub
					Case Else
						' skip this name and go to the next file
				End Select

				' quit if we're not processing t1 fonts
				If Not blnT1Font Then
					Exit For
				End If
			Next intI1

			' The loop left the last tried extension in mstrOldExt; a Type 1 font was a .pfb.
			If blnT1Font Then mstrOldExt = strT1Ext(0)

			If intCnt > 0 Then
				' update file & folder list
				RefreshFileList()
			End If
		Catch exIO As FileNotFoundException
			' handle missing file
			strNewName = "Unable to rename file """ & strPathName & """."
			' FileNotFoundException derives from IOException, so this handler has to stay ahead of
			' the IOException handler below or it would never run.
			strNewExt = "Check to see if file was deleted in another process or " & _
			  "is in use by another program."
			DisplayWarningMsg(strNewName, strNewExt)

			' refresh file list
			RefreshFileList()
		Catch exIO As System.IO.IOException
			' handle other i/o errors-- most likely files are in use
			strNewName = "I/O exception while renaming """ & strPathName & """."
			DisplayWarningMsg(strNewName, "")

			' refresh file list
			RefreshFileList()
		Catch ex As Exception
			' log error and break out of loop
			strNewName = "Exception while renaming. " & _
			  "Please write error log and post to a.b.f."
			DisplayErrorMsg(strNewName, ex, 2, "", "")

			' refresh file list
			RefreshFileList()
		End Try
	End Sub

	Private Sub cmnuFilSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFilSelectAll.Click
		' selects all files in file list box
		Dim intI As Integer

		' Repainting is suspended so that selecting many items redraws the list only once.
		lstFiles.BeginUpdate()
		For intI = 0 To lstFiles.Items.Count - 1
			lstFiles.SetSelected(intI, True)
		Next intI
		lstFiles.EndUpdate()
	End Sub

	Private Sub cmnuTxtCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTxtCopy.Click
		' copies the selection in the font information text to the clipboard
		If txtFontNameInfo.SelectionLength > 0 Then
			' Clipboard.SetText rejects an empty string, which the SelectionLength test above
			' rules out.
			Clipboard.Clear()
			Clipboard.SetText(txtFontNameInfo.SelectedText)
		End If
	End Sub

	Private Sub cmnuTxtSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTxtSelectAll.Click
		' selects all text in font information text box
		txtFontNameInfo.SelectAll()
	End Sub

	''' <summary>
	''' The item for the extension now shown is disabled and all the others are enabled, so only a
	''' different related file can be chosen.
	''' </summary>
	Private Sub cmnuTxtAFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTxtAFM.Click
		' display the font name information from the related .afm file
		cmnuTxtAFM.Enabled = False
		cmnuTxtINF.Enabled = True
		cmnuTxtPFA.Enabled = True
		cmnuTxtPFB.Enabled = True
		cmnuTxtPFM.Enabled = True

		ViewFontNameInfo(".afm")
	End Sub

	Private Sub cmnuTxtINF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTxtINF.Click
		' display the font name information from the related .inf file
		cmnuTxtAFM.Enabled = True
		cmnuTxtINF.Enabled = False
		cmnuTxtPFA.Enabled = True
		cmnuTxtPFB.Enabled = True
		cmnuTxtPFM.Enabled = True

		ViewFontNameInfo(".inf")
	End Sub

	Private Sub cmnuTxtPFA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTxtPFA.Click
		' display the font name information from the related .pfa file
		cmnuTxtAFM.Enabled = True
		cmnuTxtINF.Enabled = True
		cmnuTxtPFA.Enabled = False
		cmnuTxtPFB.Enabled = True
		cmnuTxtPFM.Enabled = True

		ViewFontNameInfo(".pfa")
	End Sub

	Private Sub cmnuTxtPFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTxtPFM.Click
		' display the font name information from the related .pfm file
		cmnuTxtAFM.Enabled = True
		cmnuTxtINF.Enabled = True
		cmnuTxtPFA.Enabled = True
		cmnuTxtPFB.Enabled = True
		cmnuTxtPFM.Enabled = False

		ViewFontNameInfo(".pfm")
	End Sub

	Private Sub cmnuDirExpandSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDirExpandSelect.Click
		If cmnuDirExpandSelect.Checked Then
			' automatically select and expand subfolders of selected directories
			tvDirs.HotTracking = True

			tvDirs.SelectedNode.Expand()
			cmnuDirExpandSelect.Image = My.Resources.ExpandSelectAlt
		Else
			tvDirs.HotTracking = False
			cmnuDirExpandSelect.Image = My.Resources.ExpandSelect
		End If
	End Sub

	Private Sub cmnuDirCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDirCollapseAll.Click
		' collapses all subfolders in tree control
		RefreshFolderTree("")
		' This depends on the refreshed tree having at least one root node.
		tvDirs.SelectedNode = tvDirs.Nodes(0)
		tvDirs.Nodes(0).Collapse()
	End Sub

	Private Sub mnuViewHiddenOrSystem_Click(ByVal sender As System.Object, _
	  ByVal e As System.EventArgs) Handles mnuViewHiddenFolders.Click, _
	   mnuViewSystemFolders.Click, mnuViewHiddenFiles.Click, mnuViewSystemFiles.Click
		' show or hide hidden and system files and folders
		RefreshAll()
	End Sub

	Private Sub ShowBeforeYouBegin()
		' if the help file is present, open to explain what Font Renamer does 
		Dim strT As String

		Try
			strT = My.Application.Info.DirectoryPath

			strT = MakePath(strT, "FontRenamer.chm")

			' check for help file first
			If Not My.Computer.FileSystem.FileExists(strT) Then
				Exit Sub
			End If

			' The Install flag is reset only after help opens; if the help file is missing or any
			' error occurs, it stays set and the error is ignored.
			Help.ShowHelp(Me, strT, HelpNavigator.KeywordIndex, "BeforeYouBegin")

			' reset the Install flag
			SaveSetting(My.Application.Info.Title, "Settings", "Install", "0")
		Catch
			' stifle errors
		End Try
	End Sub

	Private Sub ViewFontNameInfo(ByVal strRelatedExt As String)
		' view font names from files with extension specified
		Dim intI As Integer, intJ As Integer

		Dim strSelectedPath As String = ""
		Dim strInfoPath As String
		Dim strMsg As String

		Try
			' check selection count to see if we display info for more than one file
			If lstFiles.SelectedItems.Count >= 2 Then
				MsgBox("Processing first selected file.", MsgBoxStyle.Exclamation, _
				  Application.ProductName & " View Font Name")
			End If

			For intI = 0 To lstFiles.Items.Count - 1
				If lstFiles.GetSelected(intI) Then
					' show file list if collapsed
					If splV.Panel2Collapsed Then
						' show file list
						ToggleCollapsedState(False)

						' resize controls
						ResizeControls()

						' select next file and de-select the desired one to correct
						' some bugginess in the list box control
						If intI < lstFiles.Items.Count - 1 Then
							lstFiles.SelectedIndex = intI + 1
							lstFiles.ClearSelected()
							lstFiles.SelectedIndex = intI
						Else
							' special case for last file
							splV.SplitterDistance -= 10   ' hack
							lstFiles.ClearSelected()
							lstFiles.SelectedIndex = intI
							splV.SplitterDistance += 10   ' hack
						End If
					End If

					' first, check to see if window is in a non-fixed state
					CheckWindowPlacement()

					' get path
					mstrNewDir = tvDirs.SelectedNode.FullPath
					If Not mstrNewDir.EndsWith("\") Then
						mstrNewDir &= "\"
					End If
					strInfoPath = MakePath(mstrNewDir, lstFiles.Items(intI).ToString)
					strSelectedPath = strInfoPath

					' check to see if we're looking at multiple files with related extensions
					If strRelatedExt <> "" Then
						' replace file extension with passed extension
						intJ = strInfoPath.LastIndexOf(".")
						If intJ >= 0 Then
							strInfoPath = strInfoPath.Substring(0, intJ) & strRelatedExt
						End If
					End If

					mstrOldDir = mstrNewDir

					' split the selected file name into base name and extension
					intJ = lstFiles.Items(intI).ToString.LastIndexOf(".")
					mstrOldBase = lstFiles.Items(intI).ToString.Substring(0, intJ)
					mstrOldExt = lstFiles.Items(intI).ToString.Substring(intJ)

					' get name info
					GetNameInfo(strInfoPath, True)

					' redo err condition if necessary
					If intNameStatus = ERROR_NAME Then
						intNameStatus = BAD_NAME
					End If

					' The selection is cleared first: Mono's TextBox fails when text that is all
					' selected is replaced.
					txtFontNameInfo.SelectionLength = 0
					' show font info if name found and no error occurred
					If mstrNewBase <> "" AndAlso intNameStatus <> BAD_NAME Then
						txtFontNameInfo.Text = mstrFontInfo
					Else
						strMsg = "Unable to process " & strInfoPath & "." & vbCrLf
						If intNameStatus = BAD_NAME Then
							strMsg &= mstrNewBase
						Else
							strMsg &= "Unknown or invalid file format."
						End If
						txtFontNameInfo.Text = strMsg
					End If
					Exit For
				End If
			Next intI

			' clear font names option
			If strRelatedExt = "" Then
				If mstrNewExt = ".pfb" Then
					cmnuTxtSeparator3.Visible = False
					cmnuTxtPFB.Visible = False

					cmnuTxtAFM.Enabled = True
					cmnuTxtINF.Enabled = True
					cmnuTxtPFA.Enabled = True
					cmnuTxtPFM.Enabled = True

					' show related menu items if available
					intJ = strSelectedPath.LastIndexOf(".")
					If intJ >= 0 Then
						strSelectedPath = strSelectedPath.Substring(0, intJ)
					End If

					If My.Computer.FileSystem.FileExists(strSelectedPath & ".afm") Then
						cmnuTxtAFM.Visible = True
						cmnuTxtPFB.Visible = True
						cmnuTxtSeparator3.Visible = True
					Else
						cmnuTxtAFM.Visible = False
					End If

					If My.Computer.FileSystem.FileExists(strSelectedPath & ".inf") Then
						cmnuTxtINF.Visible = True
						cmnuTxtPFB.Visible = True
						cmnuTxtSeparator3.Visible = True
					Else
						cmnuTxtINF.Visible = False
					End If

					If My.Computer.FileSystem.FileExists(strSelectedPath & ".pfa") Then
						cmnuTxtPFA.Visible = True
						cmnuTxtPFB.Visible = True
						cmnuTxtSeparator3.Visible = True
					Else
						cmnuTxtPFA.Visible = False
					End If

					If My.Computer.FileSystem.FileExists(strSelectedPath & ".pfm") Then
						cmnuTxtPFM.Visible = True
						cmnuTxtPFB.Visible = True
						cmnuTxtSeparator3.Visible = True
					Else
						cmnuTxtPFM.Visible = False
					End If

				Else
					cmnuTxtSeparator3.Visible = False
					cmnuTxtAFM.Visible = False
					cmnuTxtINF.Visible = False
					cmnuTxtPFA.Visible = False
					cmnuTxtPFB.Visible = False
					cmnuTxtPFM.Visible = False
				End If
			End If

			' update status
			UpdateStatus()

			' update Recent menu and registry
			UpdateMRU(tvDirs.SelectedNode.FullPath)
		Catch ex As Exception
			DisplayErrorMsg("Error in procedure " & _
			  MethodInfo.GetCurrentMethod.Name & ".", ex, 1, "", "")
		End Try
	End Sub

	Private Sub ClearFontInfoTextBox()
		' clear the font info text box and hide context menu items
		txtFontNameInfo.Text = ""

		cmnuTxtSeparator3.Visible = False
		cmnuTxtAFM.Visible = False
		cmnuTxtINF.Visible = False
		cmnuTxtPFA.Visible = False
		cmnuTxtPFB.Visible = False
		cmnuTxtPFM.Visible = False
	End Sub

	Private Sub ResizeControls()
		' Layout is skipped while the window is minimized.
		If Me.WindowState = FormWindowState.Minimized Then Return
		Try
			' left justify all controls
			lblFolders.Left = 0
			tvDirs.Left = 0
			lblFiles.Left = 0
			lstFiles.Left = 0
			lblFontNameInfo.Left = 0
			txtFontNameInfo.Left = 0

			' set corresponding heights and widths
			lblFolders.Width = splH.Panel1.Width
			tvDirs.Width = lblFolders.Width
			lblFiles.Width = splH.Panel2.Width
			lstFiles.Width = lblFiles.Width
			lblFontNameInfo.Width = splV.Width
			txtFontNameInfo.Width = lblFontNameInfo.Width

			lblFolders.Height = 21
			lblFiles.Height = 21
			lblFontNameInfo.Height = 21
			' With the info panel collapsed, both lists span the whole container height.
			If splV.Panel2Collapsed Then
				tvDirs.Height = splV.Height - lblFolders.Height
				lstFiles.Height = splV.Height - lblFiles.Height
			Else
				tvDirs.Height = splV.Panel1.Height - lblFolders.Height
				lstFiles.Height = splV.Panel1.Height - lblFiles.Height
			End If
			txtFontNameInfo.Height = splV.Panel2.Height - lblFontNameInfo.Height

			' set top so that margin is 0
			lblFolders.Top = 0
			lblFiles.Top = 0
			lblFontNameInfo.Top = 0
			tvDirs.Top = lblFolders.Height
			lstFiles.Top = lblFiles.Height
			txtFontNameInfo.Top = lblFontNameInfo.Height

			' status bar labels, divide status bar and size accordingly
			stsSub.Width = CInt((splV.Width - splV.SplitterWidth) / 2 + 0.5)
			' The files label gets whatever width remains after stsSub and a margin equal to
			' stsSub's height: 900 - 399 - 22 = 479.
			stsFiles.Width = stsStatus.Width - stsSub.Width - _
			  stsSub.Height

			' Below the default width the "Subfolder:" or "Path:" prefix is dropped so the path
			' still fits.
			If Me.Width < DEFAULT_WIDTH Then
				stsSub.Text = OptionsForm.gstrCopyPath
			Else
				If mblnRelPath Then
					' relative subfolder path
					stsSub.Text = "Subfolder: " & OptionsForm.gstrCopyPath
				Else
					' absolute path
					stsSub.Text = "Path: " & OptionsForm.gstrCopyPath
				End If
			End If

			' deal with Alt controls
			tvDirsAlt.Top = tvDirs.Top
			tvDirsAlt.Left = tvDirs.Left
			tvDirsAlt.Height = tvDirs.Height
			tvDirsAlt.Width = tvDirs.Width

			lstFilesAlt.Top = lstFiles.Top
			lstFilesAlt.Left = lstFiles.Left
			lstFilesAlt.Height = lstFiles.Height
			lstFilesAlt.Width = lstFiles.Width
		Catch ex As Exception
			DisplayErrorMsg("Error in procedure " & _
			  MethodInfo.GetCurrentMethod.Name & ".", ex, 1, "", "")
		End Try
	End Sub

End Class
