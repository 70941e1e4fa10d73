Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Security.Permissions
Imports System.String
Imports System.Exception
Imports System.Reflection.MethodBase
Imports System.Globalization


Partial Friend Class MainForm
	Inherits System.Windows.Forms.Form


#Region "File Renaming/Moving/Copying Procedures"

    Private Sub RenameIt(ByVal intRenameOpt As Integer, ByVal OldExt As String, _
        ByVal NewExt As String, ByVal logopen As Boolean, ByRef swLog As StreamWriter)

        'Purpose is to rename the original files into the new names
        'The optional code varies the result that wiill be coded by means of a case block:
        '0 = rename in place (old directory and new directory are the same)
        '1 = Move files to a different directory but keep their existing names
        '2 = Copy files to a different directory but keep their existing names
        '----------------------------------------------------------------------------------
        Dim strErr As String
        Dim strOldFullName As String
        Dim strNewFullName As String
        Dim strNewFullNameDup As String
        ' This starts at 0, so the mintDupes counters grow only on passes made after a suffix was
        ' applied.
        Dim intDupesSeq As Integer
        Dim fattr As FileAttributes

        strOldFullName = mstrOldDir & mstrOldBase & OldExt
        strNewFullName = mstrNewDir & mstrNewBase & NewExt

        Try

            'Per user request, the read only attribute of output files can be reset here.
            ' A missing file is left to the checks below. The flag is cleared on the source file
            ' itself, even for a copy.
            If OptionsForm.gchkReadOnlyOpt = CheckState.Checked AndAlso File.Exists(strOldFullName) Then
                fattr = My.Computer.FileSystem.GetFileInfo(strOldFullName).attributes
                If (fattr And FileAttributes.ReadOnly) <> 0 Then
                    fattr = fattr And Not FileAttributes.ReadOnly
                    File.SetAttributes(strOldFullName, fattr)
                End If
            End If

            ' The inner Do runs only once: a successful pass ends with Exit Sub, and Exit Do is
            ' taken only when the target name is taken, which leads to the numbered-suffix search
            ' below.
            Do
                Do
                    'Set up overall case-block for the different options
                    Select Case intRenameOpt
                        Case RENAME_IN_PLACE   'This option will actually rename a file within the same directory.

                            'Trivial rename - 
                            If strOldFullName = strNewFullName Then
                                If logopen Then
                                    If mblnSecondPass Then
                                        swLog.WriteLine("Confirming        " & strOldFullName)
                                    Else
                                        swLog.WriteLine("No need to rename " & strOldFullName)
                                    End If
                                End If
                                mintStats(1) += 1
                                If intDupesSeq > 0 Then mintDupes(1) += 1
                                Exit Sub
                            End If

                            'Chk for explicit file overwrites, done on case sensitive basis
                            '(.NET framework will already enforce case insensitive exceptions)
                            If strOldFullName.ToLower(CultureInfo.InvariantCulture) <> _
                                strNewFullName.ToLower(CultureInfo.InvariantCulture) Then
                                ' When the two names differ only in case, the existing file is the
                                ' source itself, so it is not treated as an overwrite.
                                If My.Computer.FileSystem.FileExists(strNewFullName) Then
                                    Exit Do
                                End If
                            End If
                            'Chk that old file still exists.
                            If Not My.Computer.FileSystem.FileExists(strOldFullName) Then
                                If logopen Then
                                    swLog.WriteLine("Unable to process " & strOldFullName)
                                End If
                                mintStats(0) += 1
                                Exit Sub
                            End If

                            ' A failed rename is tried once more; a second failure goes to the
                            ' outer Catch and ends processing of this file.
                            Try
                                Rename(strOldFullName, strNewFullName)
                            Catch ex As Exception
                                Rename(strOldFullName, strNewFullName)
                            End Try

                            If logopen Then
                                If mblnSecondPass Then
                                    swLog.WriteLine("Correcting        " & strOldFullName & " to " & strNewFullName)
                                Else
                                    swLog.WriteLine("Renaming in place " & strOldFullName & " to " & strNewFullName)
                                End If
                                mintStats(2) += 1
                                If intDupesSeq > 0 Then mintDupes(2) += 1
                            End If

                        Case MOVE_AND_RENAME

                            If Not My.Computer.FileSystem.FileExists(strOldFullName) Then
                                If logopen Then
                                    swLog.WriteLine("Unable to process " & strOldFullName)
                                End If
                                mintStats(0) += 1
                                Exit Sub
                            End If

                            'Chk for explicit file overwrites
                            If My.Computer.FileSystem.FileExists(strNewFullName) Then
                                Exit Do
                            End If

                            ' A failed move is tried once more; a second failure goes to the outer
                            ' Catch.
                            Try
                                My.Computer.FileSystem.MoveFile(strOldFullName, strNewFullName)
                            Catch ex As Exception
                                My.Computer.FileSystem.MoveFile(strOldFullName, strNewFullName)
                            End Try

                            If logopen Then
                                If mstrOldBase = mstrNewBase And OldExt = NewExt Then
                                    swLog.WriteLine("Moving same name  " & strOldFullName & " as " & strNewFullName)
                                    mintStats(3) += 1
                                    If intDupesSeq > 0 Then mintDupes(3) += 1
                                Else
                                    swLog.WriteLine("Moving/renaming   " & strOldFullName & " as " & strNewFullName)
                                    mintStats(4) += 1
                                    If intDupesSeq > 0 Then mintDupes(4) += 1
                                End If
                            End If

                        Case COPY_AND_RENAME

                            If Not My.Computer.FileSystem.FileExists(strOldFullName) Then
                                If logopen Then
                                    swLog.WriteLine("Unable to process " & strOldFullName)
                                End If
                                mintStats(0) += 1
                                Exit Sub
                            End If

                            'Chk for explicit file overwrites
                            If My.Computer.FileSystem.FileExists(strNewFullName) Then
                                Exit Do
                            End If

                            ' Unlike rename and move, the copy is not retried; a failure goes
                            ' straight to the outer Catch.
                            FileCopy(strOldFullName, strNewFullName)

                            If logopen Then
                                If mstrOldBase = mstrNewBase And OldExt = NewExt Then
                                    swLog.WriteLine("Copying same name " & strOldFullName & " as " & strNewFullName)
                                    mintStats(5) += 1
                                    If intDupesSeq > 0 Then mintDupes(5) += 1
                                Else
                                    swLog.WriteLine("Copying/renaming  " & strOldFullName & " as " & strNewFullName)
                                    mintStats(6) += 1
                                    If intDupesSeq > 0 Then mintDupes(6) += 1
                                End If
                            End If

                    End Select

                    Exit Sub
                Loop

                'To avoid file overwrites, if the file exists a duplicate sequence will be appended
                For intDupesSeq = 1 To MAX_DUP_FILES
                    ' The suffix is always built from mstrNewBase, so suffixes never pile up; for
                    ' example "C:\F\" & "Arial" & "(3)" & ".ttf" gives "C:\F\Arial(3).ttf".
                    strNewFullNameDup = mstrNewDir & mstrNewBase & "(" & intDupesSeq & ")" & NewExt
                    ' A suffixed name that matches the source apart from letter case is accepted,
                    ' since the only file holding that name is the one being processed.
                    If My.Computer.FileSystem.FileExists(strNewFullNameDup) = False _
                        OrElse strOldFullName.ToLower(CultureInfo.InvariantCulture) = _
                        strNewFullNameDup.ToLower(CultureInfo.InvariantCulture) Then
                        strNewFullName = mstrNewDir & mstrNewBase & "(" & intDupesSeq & ")" & NewExt
                        Select Case NewExt
                            ' mblnDupFound is set only when the suffixed file has one of these
                            ' font extensions.
                            Case ".ttf", ".pfb", ".otf", ".fon"
                                mblnDupFound = True
                        End Select
                        Exit For
                    End If
                Next
            Loop While intDupesSeq <> MAX_DUP_FILES + 1    'Loop if file exists and overwrites have not already been chked

            'The FontRenamer program may be inordinately slowed down if this overwrite limit is allowed to expand.
            'Redundant font files within a Windows Fonts directory have been known to cause WIN32 exceptions.
            'this condition only exists when not renaming in place, wich will not cause a file overwritte.
            strErr = "Non-recoverable error. File " & mstrNewBase & NewExt & " has too many duplicates."
            DisplayErrorMsg(strErr, New IndexOutOfRangeException("Duplicate count greater than " & _
                MAX_DUP_FILES & "."), 8, strOldFullName, "")
            ' The flag is set before the form is closed so that closing can tell an abnormal end
            ' from a normal one.
            mblnABEND = True
            Me.Close()

        Catch exc As Exception

            strErr = "Renaming of file " & Chr(34) & _
                mstrOldBase & OldExt & Chr(34)
            strErr = strErr & " to " & Chr(34) & _
                mstrNewBase & NewExt & Chr(34) & " terminated." & ControlChars.NewLine
            strErr = strErr & "Error in procedure " & GetCurrentMethod.Name & "."
            DisplayErrorMsg(strErr, exc, 2, strOldFullName, "")

        End Try

    End Sub

#End Region


End Class
