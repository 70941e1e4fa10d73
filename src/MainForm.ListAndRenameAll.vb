Imports System.IO

Partial Friend NotInheritable Class MainForm
	Inherits System.Windows.Forms.Form

#Region "Make cross-reference report"

	' Make list of current and renamed file names.  Write results to FontRenamer.htm in the root of the
	' selected directory.  Formatted as an HTML file.

	' Arguments:
	' intScope = 0 ==> Make cross reference for selected files
	' intScope = 1 ==> Make cross references for all files in the selected folder
	Private Sub ListAll(ByVal intScope As Integer)
		Dim strFileToList As String
		Dim strListEntry As String
		Dim iLastIndex As Integer
		Dim iFileIndex As Integer
		Dim iDisplayPeriod As Integer
		Dim iStartIndex As Integer
		Dim iMaxIndex As Integer
		Dim iExtStartIndex As Integer
		Dim strNewName As String
		Dim strVersion As String
		Dim swResults As IO.StreamWriter
		Dim lstXrefs As List(Of String)
		Dim blnHaveWriteAccess As Boolean
		Dim strFileCount As String

		Const CROSS_REF_TITLE As String = "Make Cross-Reference List"

		swResults = Nothing
		If intScope <> SELECTED_FILES Then EnumerateFiles(tvDirs.SelectedNode)

		' If no files then nothing to do
		If lstFiles.Items.Count <= 0 Then
			Exit Sub
		End If

		' Initialize variables used to list directory
		mstrOldDir = tvDirs.SelectedNode.FullPath
		' Paths are built by plain concatenation, so the folder must end with a backslash. A drive
		' root such as "C:\" already has one.
		If mstrOldDir.EndsWith("\") = False Then mstrOldDir = mstrOldDir & "\"
		mstrXrefPath = mstrOldDir & XREF_FILE
		mstrNewDir = mstrOldDir
		blnHaveWriteAccess = False

		' Prepare the cross-reference file name and counters
		strFileToList = mstrXrefPath
		iLastIndex = lstFiles.Items.Count - 1
		iMaxIndex = Math.Max(1, iLastIndex)
		strFileCount = Format(lstFiles.Items.Count, "###,##0")

		' Construct cross reference file in preparation for listing renamed files
		Try
			LogDetails(LIST_ALL, intScope, tvDirs.SelectedNode.FullPath, OptionsForm.gstrCopyPath, lstFiles.Items.Count)
			' blnHaveWriteAccess is set only after the file opens, so Finally never flushes a
			' writer that was never created.
			swResults = File.CreateText(mstrXrefPath)
			blnHaveWriteAccess = True
			swResults.WriteLine("<HTML><HEAD><META http-equiv=""Content-Type"" content=""text/html;charset=utf-8"" ></HEAD>")
			swResults.Write("<BODY><CENTER><H3>Font Cross-Reference for Folder <BR>" & _
			   mstrOldDir.Substring(0, mstrOldDir.Length - 1))
			If mstrOldDir.Length = 3 Then swResults.Write("\")
			If intScope = SELECTED_FILES Then swResults.Write(" (Selected Files)")
			swResults.WriteLine("</H3></CENTER>")
			swResults.WriteLine( _
			   "<TABLE WIDTH=""100%"" BORDER=""1""><TR><TD WIDTH=""50%""><CENTER>New Font Name</CENTER></TD>" & _
			   "<TD WIDTH=""50%""><CENTER>Old Font Name</CENTER></TD></TR>")
		Catch excp As Exception
			DisplayErrorMsg("Renaming folder """ & tvDirs.SelectedNode.FullPath & _
			   """ terminated. Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod.Name & "(B).", excp, 4, strFileToList, "")
			Exit Sub
		End Try

		Try
			If mstrBatchCmd = "" Then
				' Make the directory listing status popup window visible
				If mblnSubFolders = False Then
					Me.Enabled = False
					StatusForm.Left = cStatusLeft
					StatusForm.Top = cStatusTop
					If mblnTexture Then StatusForm.btnStop.BackgroundImage = My.Resources.Button98x37
					StatusForm.Show(Me)
				End If

				' Initialize progress bar
				strNewName = CROSS_REF_TITLE
				If intScope = SELECTED_FILES Then strNewName &= " (Selected Files)"
				StatusForm.Text = strNewName
				StatusForm.lblStatus.Text = "Folder: " & AbbrevDir(tvDirs.SelectedNode.FullPath)
				StatusForm.Refresh()
				StatusForm.pbaStatus.Minimum = 0
				StatusForm.pbaStatus.Maximum = iMaxIndex
				StatusForm.pbaStatus.Value = 0

			End If

			' Display progress meter
			If iLastIndex >= 9 Then iDisplayPeriod = Math.Min(CInt(Math.Pow(iLastIndex, 0.4)), 50) Else iDisplayPeriod = 2
			If mstrBatchCmd <> "" Then iDisplayPeriod *= 2

			lstXrefs = New List(Of String)

			' Create output file
			For iFileIndex = 0 To iLastIndex
				If intScope = ALL_FILES OrElse lstFiles.GetSelected(iFileIndex) = True Then
					strListEntry = lstFiles.Items(iFileIndex).ToString

					' Set current and renamed file names
					iExtStartIndex = strListEntry.LastIndexOf(".")
					' Each entry must contain a period. With none, LastIndexOf gives -1 and
					' Substring throws, which ends the listing through the Catch below.
					mstrOldBase = strListEntry.Substring(0, iExtStartIndex)
					' Only the extension is lowercased, using the invariant culture. The base
					' keeps its case.
					mstrOldExt = strListEntry.Substring(iExtStartIndex, strListEntry.Length - iExtStartIndex).ToLower(System.Globalization.CultureInfo.InvariantCulture)
					strFileToList = mstrOldDir & mstrOldBase & mstrOldExt

					' Validate renamed base in order to detect (BAD) file names and also set name status
					GetNameInfo(strFileToList, False)

					' New name is based on flag bad name option and goodness of renamed base
					If OptionsForm.gchkFlagBadOpt = CheckState.Checked AndAlso (mstrNewBase = "" OrElse intNameStatus = BAD_NAME) Then
						' Files flagged bad or inverted keep their old name on both sides. The
						' prefix is added only when it is not already there, so labels never
						' stack.
						If mstrOldBase.Length >= 5 AndAlso mstrOldBase.Substring(0, 5) = "(BAD)" Then
							lstXrefs.Add(mstrOldBase & mstrOldExt & "<>" & mstrOldBase & mstrOldExt)
						Else
							lstXrefs.Add("(BAD)" & mstrOldBase & mstrOldExt & "<>" & mstrOldBase & mstrOldExt)
						End If

					' New name is based on flag inverted option and goodness of renamed base
					ElseIf OptionsForm.gchkFlagInvOpt = CheckState.Checked AndAlso intNameStatus = INVALID_FONT Then

						' Already labeled inverted? Then don't need to give label again
						If mstrOldBase.Length >= 5 AndAlso mstrOldBase.Substring(0, 5) = "(INV)" Then
							lstXrefs.Add(mstrOldBase & mstrOldExt & "<>" & mstrOldBase & mstrOldExt)
						Else
							lstXrefs.Add("(INV)" & mstrOldBase & mstrOldExt & "<>" & mstrOldBase & mstrOldExt)
						End If

					Else
						' Otherwise, just append current name to list
						lstXrefs.Add(mstrNewBase & mstrNewExt & "<>" & mstrOldBase & mstrOldExt)
					End If

				End If

				' Increment progress meter
				If ((iFileIndex Mod iDisplayPeriod = 0) OrElse (iFileIndex = iLastIndex)) Then
					If mstrBatchCmd = "" Then
						If StatusForm.gblnStop Then
							Exit For
						Else
							StatusForm.pbaStatus.Value = iFileIndex
							Application.DoEvents()
						End If
					ElseIf iFileIndex > 0 Then
						' Integer percentage: index 50 of a maximum of 200 gives 25.
						Me.Text = CStr(100 * iFileIndex \ iMaxIndex) & "% of " & strFileCount
					End If
				End If
			Next

			' Entries are "new<>old", so sorting orders the report by new name. The first "<>" is
			' always the separator because Windows file names cannot contain < or >.
			lstXrefs.Sort()
			strFileToList = mstrXrefPath

			For Each strNewName In lstXrefs
				iStartIndex = strNewName.IndexOf("<>")
				swResults.Write("<TR><TD><A HREF=""" & mstrOldDir & strNewName.Substring(iStartIndex + 2) & """>" & _
				   strNewName.Substring(0, iStartIndex) & "</A></TD>")
				swResults.WriteLine("<TD>" & strNewName.Substring(iStartIndex + 2) & "</TD></TR>")
			Next

			swResults.WriteLine("</TABLE>")
			If StatusForm.gblnStop Then swResults.WriteLine("<P>*** Interrupted by user ***<P>")

			strVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & " "
			' Splits the current culture's date/time text at its first space into date and time
			' parts.
			strNewName = CStr(Now())
			iStartIndex = strNewName.IndexOf(" ")
			swResults.WriteLine("<P>Generated " & strNewName.Substring(0, iStartIndex) & _
			   " at " & strNewName.Substring(iStartIndex + 1) & _
			   " by " & Application.ProductName & _
			   " version " & strVersion)
			swResults.WriteLine("</BODY></HTML>")

		Catch excp As Exception
			DisplayErrorMsg("Listing of folder terminated. Error in procedure " & System.Reflection.MethodBase.GetCurrentMethod.Name & ".", excp, 4, strFileToList, "")


		Finally
			If blnHaveWriteAccess Then
				If swResults IsNot Nothing Then
					swResults.Flush()
					swResults.Close()
					swResults.Dispose()
				End If
				blnHaveWriteAccess = False
			End If

			UpdateStatus()

			If mstrBatchCmd = "" Then
				' Making xref completed, so restore normally enabled state
				If mblnSubFolders = False Then
					Me.Enabled = True
					' Remember the popup position so the next run reopens it in the same place.
					cStatusLeft = StatusForm.Left
					cStatusTop = StatusForm.Top
					StatusForm.gblnStop = True
					StatusForm.Close()
				End If
			End If
			Me.Text = Application.ProductName
		End Try

	End Sub

#End Region

#Region "Rename files in current directory"

	' Normally renames all files in the directory listing.
	' In special situation when renaming from ReadMe, renames only those specified files;
	' this permits treating entire directory as a continuum that can be spread out across
	' multiple physical folders.

	' Arguments:
	' intRenameOpt = 0 ==> Rename files
	' intRenameOpt = 1 ==> Move files
	' intRenameOpt = 2 ==> Copy files
	' intScope = 0 ==> Rename only selected files, based on their entries in listbox marked as selected.
	' intScope = 1 ==> Rename all files in directory listing.
	Private Sub RenameAll(ByVal intRenameOpt As Integer, ByVal intScope As Integer)

		Dim strMsgTitle As String

		' Flags are reset per call, so a duplicate from an earlier run cannot trigger a second
		' pass.
		mblnDupFound = False				' reset variables indicating status
		mblnSecondPass = False

		Try
			If intScope <> SELECTED_FILES Then EnumerateFiles(tvDirs.SelectedNode)
			LogDetails(intRenameOpt, intScope, tvDirs.SelectedNode.FullPath, OptionsForm.gstrCopyPath, lstFiles.Items.Count)

			' Make primary pass renaming all files in directory or otherwise indicated
			RenameAllLoop(intRenameOpt, intScope)

			' If <Enter> or <Shift-Enter> and Duplicate names encountered, do second pass
			' Reason is that new file names generated when Duplicate encountered, so retain
			' list of original file names and once encountered call self.
			If mblnDupFound AndAlso intRenameOpt = RENAME_IN_PLACE AndAlso intScope <> SELECTED_FILES Then
				' Set before the second call so RenameAllLoop can tell which pass it is on.
				mblnSecondPass = True
				RenameAllLoop(intRenameOpt, intScope)
			End If

		Catch excp As Exception
			strMsgTitle = "Renaming of folder """ & tvDirs.SelectedNode.FullPath & _
			   """ terminated. Error in procedure RenameAll."
			DisplayErrorMsg(strMsgTitle, excp, 4, "", "")

		End Try

	End Sub

#End Region

End Class
