Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' What the tests share: one UI thread for every form, the program's private members, modal
''' dialogs answered by pressing their buttons, and folders of test fonts.
''' </summary>
Friend Module Harness

    ''' <summary>A real font, from Debian's fonts-dejavu-core.</summary>
    Friend Const DejaVu As String = "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf"

    Private pump As Control
    Private uiThread As Thread
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly said As New List(Of String)
    Private ReadOnly unexpected As New List(Of String)
    Private ReadOnly handled As New Dictionary(Of Form, Date)

    ''' <summary>
    ''' Runs action on the UI thread and throws again what it throws. A modal dialog that no
    ''' Answering call expects is closed, and the test fails with what it said.
    ''' </summary>
    Sub OnUI(ByVal action As Action)
        If uiThread Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            uiThread = New Thread(Sub()
                                      pump = New Control()
                                      pump.CreateControl()
                                      Dim watch As New System.Windows.Forms.Timer With {.Interval = 50}
                                      AddHandler watch.Tick, AddressOf AnswerDialogs
                                      watch.Start()
                                      ready.Set()
                                      Application.Run()
                                  End Sub)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        pump.Invoke(New MethodInvoker(Sub()
                                          unexpected.Clear()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
        If unexpected.Count > 0 Then Throw New Xunit.Sdk.XunitException("Unexpected dialog: " & String.Join(" | ", unexpected))
    End Sub

    ''' <summary>Presses the next expected button of each modal dialog that opens.</summary>
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso handled.ContainsKey(f) AndAlso Now > handled(f).AddSeconds(10) Then
                unexpected.Add("still open: " & DialogText(f))
                f.Close()
                Exit For
            End If
            If f.Modal AndAlso f.Visible AndAlso Not handled.ContainsKey(f) Then
                handled.Add(f, Now)
                Dim text As String = DialogText(f)
                Console.WriteLine("  dialog: " & text.Replace(vbCrLf, " ").Replace(vbLf, " "))
                If answers.Count = 0 Then
                    unexpected.Add(text)
                    f.Close()
                Else
                    said.Add(text)
                    Try
                        answers.Dequeue()(f)
                    Catch ex As Exception
                        unexpected.Add("answer failed: " & ex.ToString())
                        f.Close()
                    End Try
                End If
                Exit For
            End If
        Next
        For Each f As Form In handled.Keys.Where(Function(k) Not k.Visible).ToList()
            handled.Remove(f)
        Next
    End Sub

    ''' <summary>
    ''' Starts the program's main form as MyApplication does, with the settings cleared first
    ''' (the first-run help is marked as seen) and then the given ones saved.
    ''' </summary>
    Function StartMain(ParamArray settings As String()) As MainForm
        Dim main As MainForm = Nothing
        OnUI(Sub()
                 ' A main form that a failed test left open goes first.
                 For Each open As MainForm In Application.OpenForms.OfType(Of MainForm)().ToList()
                     open.Close()
                 Next
                 Try
                     DeleteSetting(My.Application.Info.Title)
                 Catch
                 End Try
                 SaveSetting(My.Application.Info.Title, "Settings", "Install", "0")
                 For i As Integer = 0 To settings.Length - 1 Step 2
                     SaveSetting(My.Application.Info.Title, "Settings", settings(i), settings(i + 1))
                 Next
                 main = FontRenamer.My.MyProject.Forms.MainForm
                 main.Show()
                 Application.DoEvents()
             End Sub)
        Return main
    End Function

    ''' <summary>Closes the main form as the user would, which saves the settings.</summary>
    Sub CloseMain(ByVal main As MainForm)
        OnUI(Sub()
                 main.Close()
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>Calls a private method of the program, such as an event handler.</summary>
    Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(name, Flags)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>Calls an event handler with an empty EventArgs.</summary>
    Sub Click(ByVal target As Object, ByVal handler As String)
        CallPrivate(target, handler, target, EventArgs.Empty)
    End Sub

    Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, Flags).GetValue(target)
    End Function

    Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, Flags).SetValue(target, value)
    End Sub

    ''' <summary>
    ''' Runs action (on the UI thread, inside OnUI) and answers, in turn, each modal dialog that
    ''' opens meanwhile: a String presses the button of that name or caption, an Action(Of Form)
    ''' does what it does with the dialog. Returns what each dialog said.
    ''' </summary>
    Function Answering(ByVal action As Action, ParamArray replies As Object()) As List(Of String)
        answers.Clear()
        said.Clear()
        For Each reply As Object In replies
            Dim button As String = TryCast(reply, String)
            Dim handler As [Delegate] = TryCast(reply, [Delegate])
            answers.Enqueue(Sub(f As Form)
                                If handler Is Nothing Then Press(f, button) Else handler.DynamicInvoke(f)
                            End Sub)
        Next
        Try
            action()
        Finally
            answers.Clear()
        End Try
        Return New List(Of String)(said)
    End Function

    ''' <summary>The message of a message box, or the label texts of one of the program's dialogs.</summary>
    Function DialogText(ByVal f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
        If field IsNot Nothing Then Return f.Text & ": " & CStr(field.GetValue(f))
        Dim text As String = f.Text
        For Each c As Control In f.Controls
            If TypeOf c Is Label Then text &= ": " & c.Text
        Next
        Return text
    End Function

    ''' <summary>Presses a button found by its name, or by its caption without the access key.</summary>
    Sub Press(ByVal f As Form, ByVal button As String)
        Dim found As Control() = f.Controls.Find(button, True)
        If found.Length > 0 Then
            CType(found(0), Button).PerformClick()
            Return
        End If
        Dim field As FieldInfo = f.GetType().GetField("buttons", Flags)
        Dim candidates As IEnumerable(Of Button) = If(field IsNot Nothing,
            CType(field.GetValue(f), Button()).Where(Function(b) b IsNot Nothing),
            f.Controls.OfType(Of Button)())
        For Each b As Button In candidates
            If b.Text.Replace("&", "") = button Then
                b.PerformClick()
                Return
            End If
        Next
        f.Close()
    End Sub

    ''' <summary>The names of the files in a folder, in ordinal order.</summary>
    Function FilesOf(ByVal folder As String) As String()
        Return Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>A new empty folder for one test.</summary>
    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "frtest", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' A new folder holding the hand-made fonts of shared/tools/make-test-fonts, whose path the
    ''' environment variable TEST_FONT_TOOL gives; named files are kept and the others dropped.
    ''' </summary>
    Function TestFonts(ParamArray keep As String()) As String
        Dim folder As String = NewFolder()
        Dim tool As String = Environment.GetEnvironmentVariable("TEST_FONT_TOOL")
        Using p As Process = Process.Start(New ProcessStartInfo("python3", """" & tool & """ """ & folder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        End Using
        If keep.Length > 0 Then
            For Each f As String In Directory.GetFiles(folder)
                If Not keep.Contains(Path.GetFileName(f)) Then File.Delete(f)
            Next
        End If
        Return folder
    End Function

    ''' <summary>Selects one file of the list and shows its font name information, as File > Info does.</summary>
    Function InfoOf(ByVal main As MainForm, ByVal file As String) As String
        Dim text As String = Nothing
        OnUI(Sub()
                 main.lstFiles.ClearSelected()
                 main.lstFiles.SelectedItem = file
                 Click(main, "mnuFileInfo_Click")
                 text = main.txtFontNameInfo.Text
             End Sub)
        Return text
    End Function

    ''' <summary>
    ''' Writes a PE .fon holding one RT_FONT resource a face name, made with windres and ld from
    ''' binutils-mingw-w64; each resource carries the copyright "(c) n".
    ''' </summary>
    Sub MakePeFon(ByVal file As String, ParamArray faces As String())
        Dim work As String = NewFolder()
        Dim rc As New Text.StringBuilder
        For i As Integer = 0 To faces.Length - 1
            Dim fnt(116) As Byte
            BitConverter.GetBytes(CShort(&H200)).CopyTo(fnt, 0)
            Text.Encoding.ASCII.GetBytes("(c) " & (i + 1)).CopyTo(fnt, 6)
            BitConverter.GetBytes(117).CopyTo(fnt, 105)
            IO.File.WriteAllBytes(Path.Combine(work, i & ".fnt"), fnt.Concat(Text.Encoding.ASCII.GetBytes(faces(i) & vbNullChar)).ToArray())
            rc.AppendLine((i + 1) & " FONT """ & i & ".fnt""")
        Next
        IO.File.WriteAllText(Path.Combine(work, "f.rc"), rc.ToString())
        For Each command As String() In {New String() {"x86_64-w64-mingw32-windres", "--preprocessor=cat f.rc -O coff -o f.res"},
                                         New String() {"x86_64-w64-mingw32-ld", "--dll -e 0 -s -o f.fon f.res"}}
            Using p As Process = Process.Start(New ProcessStartInfo(command(0), command(1)) With {.WorkingDirectory = work, .UseShellExecute = False})
                p.WaitForExit()
            End Using
        Next
        IO.File.Copy(Path.Combine(work, "f.fon"), file)
    End Sub

    ''' <summary>
    ''' Sends the stand-ins' reports (stubs/: shell, help viewer) to a new file for one test and
    ''' returns its path.
    ''' </summary>
    Function NewStubLog() As String
        Dim log As String = Path.Combine(NewFolder(), "stub.log")
        IO.File.WriteAllText(log, "")
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        Return log
    End Function

    ''' <summary>
    ''' Reads a file's names with GetNameInfo, as ViewFontNameInfo does for a file of the selected
    ''' folder: returns the new base name (or the message), the new extension and the information text.
    ''' </summary>
    Function NameInfo(ByVal main As MainForm, ByVal file As String) As String()
        Dim result As String() = Nothing
        OnUI(Sub()
                 SetPrivate(main, "mstrOldDir", Path.GetDirectoryName(file).Replace("/", "\") & "\")
                 SetPrivate(main, "mstrOldBase", Path.GetFileNameWithoutExtension(file))
                 SetPrivate(main, "mstrOldExt", Path.GetExtension(file))
                 CallPrivate(main, "GetNameInfo", file.Replace("/", "\"), True)
                 result = {CStr(GetPrivate(main, "mstrNewBase")), CStr(GetPrivate(main, "mstrNewExt")), CStr(GetPrivate(main, "mstrFontInfo"))}
             End Sub)
        Return result
    End Function

    ''' <summary>
    ''' Sends real pointer input to the display, a chain of xdotool commands, and waits for it to
    ''' be sent; called outside OnUI, so that the UI thread takes the input.
    ''' </summary>
    Sub XDoTool(ByVal commands As String)
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", commands) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>Whether the condition, checked on the UI thread, holds within ten seconds.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim holds As Boolean
        For i As Integer = 1 To 100
            OnUI(Sub() holds = condition())
            If holds Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>The Options settings the program reads, as OptionsForm holds them.</summary>
    Function Options() As OptionsForm
        Return FontRenamer.My.MyProject.Forms.OptionsForm
    End Function

End Module
