Imports System.IO
Imports System.Threading

''' <summary>
''' Every class in the "ui" collection drives the same default Form1 and the same temp log file, and
''' xUnit runs the tests of one collection one after another, so no two tests touch these at once.
''' </summary>
<Collection("ui")>
Public Class AddInTests
    ''' <summary>
    ''' Add-in files are written in this encoding, and the first test compares the bytes the form
    ''' saves against it.
    ''' </summary>
    Private Shared ReadOnly sjis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")
    ''' <summary>
    ''' Each generated add-in appends its steps to this file; TimerTests uses the same path, which
    ''' is one more reason both classes sit in the same collection.
    ''' </summary>
    Private Shared ReadOnly logFile As String = Path.Combine(Path.GetTempPath(), "cytology2s_addin_log.txt")

    ''' <summary>An add-in that notes each step in the log file; body is its AddIn_Start.</summary>
    Private Shared Function addIn(ByVal body As String) As String
        Return "Imports System.Windows.Forms" & vbCrLf &
               "Public Class AddIn" & vbCrLf &
               "    Dim tb As New TabBrowser" & vbCrLf &
               "    Dim sf As New StdFunc" & vbCrLf &
               "    Dim completed As Boolean" & vbCrLf &
               "    Sub Note(ByVal s As String)" & vbCrLf &
               "        sf.FileAppend(""" & logFile & """, s & Microsoft.VisualBasic.vbLf, ""utf8"")" & vbCrLf &
               "    End Sub" & vbCrLf &
               "    Public Sub AddIn_Load()" & vbCrLf &
               "        Note(""load "" & Std.Platform)" & vbCrLf &
               "    End Sub" & vbCrLf &
               "    Public Sub AddIn_Start()" & vbCrLf & body & vbCrLf &
               "    End Sub" & vbCrLf &
               "    Public Sub AddIn_Stop()" & vbCrLf &
               "        Note(""stop"")" & vbCrLf &
               "    End Sub" & vbCrLf &
               "    Sub Done(ByVal sender As Object, ByVal e As System.EventArgs)" & vbCrLf &
               "        completed = True" & vbCrLf &
               "    End Sub" & vbCrLf &
               "End Class" & vbCrLf
    End Function

    ''' <summary>Saves the add-in and chooses it in the アドイン menu; returns the messages shown.</summary>
    Private Shared Function choose(ByVal f As cytology2s.Form1, ByVal name As String, ByVal code As String) As List(Of String)
        ' The name may hold a subfolder, as in "sub/deep"; that folder must already exist, or
        ' WriteAllText throws.
        File.WriteAllText(Path.Combine(App.Documents, "addin", name & ".txt"), code, sjis)
        ' The log is cleared before the add-in is chosen, so log() afterwards shows only this
        ' add-in's entries, starting with its load line.
        File.Delete(logFile)
        ' The menu is refilled from the addin folder after the file is written; without this the
        ' Single below would find no item for the new file.
        CallPrivate(f, "addInToToolMenu")
        ' The item text is the bare file name, so "sub/deep" is looked up as "deep.txt"; Single
        ' throws if there is no such item or more than one.
        Dim item As ToolStripItem = f.ToolStripMenuItemAddInSelect.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = Path.GetFileName(name) & ".txt")
        ' Any message box raised by the choice is answered OK and its text collected, so an empty
        ' list means the add-in was accepted without complaint.
        Return Ui.Answering(DialogResult.OK, Sub() item.PerformClick())
    End Function

    ''' <summary>
    ''' Returns an empty string until some add-in has written to the log.
    ''' </summary>
    Private Shared Function log() As String
        Return If(File.Exists(logFile), File.ReadAllText(logFile), "")
    End Function

    ''' <summary>Clicks the strip's button with this text once the condition holds, while the action runs.</summary>
    Private Shared Sub clickWhen(ByVal condition As Func(Of Boolean), ByVal button As Func(Of ToolStripItem), ByVal action As Action)
        ' The button is a function rather than an item, so it is looked up only once the condition
        ' holds; for example, Items(1) of ToolStrip2 exists only while an add-in runs.
        Ui.Once(condition, Sub() button().PerformClick(), action)
    End Sub

    ''' <summary>A thread that, after the delay, holds Shift+Ctrl+Alt over two of the watcher's ticks.</summary>
    Private Shared Function holdingShiftCtrlAlt(ByVal delay As Integer) As Thread
        ' The caller must Start the thread. The keys go down after the delay, stay down for 2600
        ' ms and are released before the thread ends, so Join waits for the release.
        Return New Thread(Sub()
                              Thread.Sleep(delay)
                              Process.Start("xdotool", "keydown shift ctrl alt").WaitForExit()
                              Thread.Sleep(2600)
                              Process.Start("xdotool", "keyup shift ctrl alt").WaitForExit()
                          End Sub)
    End Function

    <Fact>
    Public Sub Add_in_files_are_made_saved_in_Shift_JIS_listed_and_deleted()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' The same default FormAddIn instance is opened twice below: once to make the
                   ' file and once to delete it.
                   Dim a As cytology2s.FormAddIn = cytology2s.My.MyProject.Forms.FormAddIn
                   Dim file As String = Path.Combine(App.Documents, "addin", "made.txt")
                   ' The last argument opens the dialog through the menu, and the middle one works
                   ' in it while it is shown.
                   Ui.WithDialog(a, Sub()
                                        a.TextName.Text = "made"
                                        a.ButtonNew.PerformClick()
                                        a.TextCode.Text = "' 日本語"
                                        a.ButtonSave.PerformClick()
                                        a.ButtonClose.PerformClick()
                                    End Sub, Sub() f.ToolStripMenuItemAddIn.PerformClick())
                   ' Comparing raw bytes, not text read back, shows that the Japanese comment was
                   ' stored as Shift JIS and not as UTF-8.
                   Assert.Equal(sjis.GetBytes("' 日本語"), IO.File.ReadAllBytes(file))
                   ' Saving in the dialog must also refill the アドイン menu, since the test never
                   ' refills it itself.
                   Assert.Contains("made.txt", f.ToolStripMenuItemAddInSelect.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                   Ui.WithDialog(a, Sub()
                                        a.ListBoxFile.SelectedItem = "made.txt"
                                        ' Deleting asks for confirmation; OK lets the delete go
                                        ' ahead.
                                        Ui.Answering(DialogResult.OK, Sub() a.ButtonDelete.PerformClick())
                                        a.ButtonClose.PerformClick()
                                    End Sub, Sub() f.ToolStripMenuItemAddIn.PerformClick())
                   Assert.False(IO.File.Exists(file))
                   Assert.DoesNotContain("made.txt", f.ToolStripMenuItemAddInSelect.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub A_syntax_error_is_shown_with_its_line_and_column()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim messages As List(Of String) = choose(f, "broken", "Public Class AddIn" & vbCrLf & vbTab & "Dim x As Integer = (1" & vbCrLf & "End Class" & vbCrLf)
                   ' Splitting on CRLF and dropping empty parts means line breaks around the
                   ' message don't matter; Single also requires exactly one message box.
                   Assert.Equal({"Line:2 Column:23 :BC30198:')' expected."}, messages.Single().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
                   ' An add-in that fails to compile must not get a strip of its own.
                   Assert.Null(f.ToolStrip3)
               End Sub)
    End Sub

    <Fact>
    Public Sub An_add_in_without_class_AddIn_is_refused_and_offers_no_run()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' This class has an AddIn_Start method but is not named AddIn, and that is
                   ' reason enough to refuse it.
                   Dim messages As List(Of String) = choose(f, "other", "Public Class Other" & vbCrLf & "    Public Sub AddIn_Start()" & vbCrLf & "    End Sub" & vbCrLf & "End Class" & vbCrLf)
                   Assert.Equal({"プログラムコードはAddInクラスで作成します"}, messages)
                   ' After the refusal there is no run strip to start it from.
                   Assert.Null(f.ToolStrip2)
               End Sub)
    End Sub

    <Fact>
    Public Sub Add_in_strips_stand_beside_the_timer_strip_and_a_subfolder_add_in_loads()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' The timer toolbar is made before the add-in is chosen, so its strip is
                   ' already in the top panel when the add-in strips are added.
                   Dim timer As New cytology2s.C_timerTB(f.ToolStripContainer1)
                   ' The timer strip is picked out as the one strip with three items whose third
                   ' reads "×".
                   Dim timerStrip As ToolStrip = f.ToolStripContainer1.TopToolStripPanel.Controls.OfType(Of ToolStrip).Single(Function(s) s.Items.Count = 3 AndAlso s.Items(2).Text = "×")
                   ' The subfolder must exist before choose writes sub/deep.txt into it.
                   Directory.CreateDirectory(Path.Combine(App.Documents, "addin", "sub"))
                   Assert.Empty(choose(f, "sub/deep", addIn("")))
                   ' Choosing an add-in only loads it: there is a load line but no start yet.
                   ' CYTOLOGY is the Std.Platform value that the add-in writes.
                   Assert.Equal("load CYTOLOGY" & vbLf, log())
                   Dim strips As Control() = f.ToolStripContainer1.TopToolStripPanel.Controls.Cast(Of Control).ToArray()
                   ' The add-in strips come first in the panel's Controls, and the timer strip
                   ' made earlier ends up last.
                   Assert.Equal(Of Control)({f.ToolStrip1, f.ToolStrip2, f.ToolStrip3, timerStrip}, strips)
                   ' Starting from index 1 compares each strip with the one before it; a strict
                   ' greater-than means neighbouring strips must not even touch.
                   For i As Integer = 1 To strips.Length - 1
                       Assert.True(strips(i).Left > strips(i - 1).Right, strips(i).Left & " <= " & strips(i - 1).Right)
                   Next
                   ' Closing the timer strip, with Yes to its question, keeps a second strip with
                   ' three items and "×" from breaking the Single lookups in later tests.
                   Ui.Answering(DialogResult.Yes, Sub() timerStrip.Items(2).PerformClick())
               End Sub)
    End Sub

    <Fact>
    Public Sub A_chosen_add_in_loads_runs_through_the_program_and_stops()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim sjisFile As String = Path.Combine(Path.GetTempPath(), "cytology2s_addin_sjis.txt")
                   ' The body loads a page and polls every 50 ms until the page completes or a
                   ' stop is asked for. It then draws a blue label at (600, 500) and reads the
                   ' pixel at (605, 505), inside it. It writes and reads back a Shift JIS file,
                   ' adds the same menu button twice, and finally waits 30 seconds, a wait that
                   ' only a stop can cut short in time.
                   Assert.Empty(choose(f, "runner", addIn(
                       "        tb.DocumentCompletedEventAdd(AddressOf Done)" & vbCrLf &
                       "        tb.Navigate(""" & Pages.Url("foxtrot") & """)" & vbCrLf &
                       "        Do Until completed Or Std.StopFlag" & vbCrLf &
                       "            sf.WaitMilliSec(50)" & vbCrLf &
                       "        Loop" & vbCrLf &
                       "        tb.DocumentCompletedEventRemove(AddressOf Done)" & vbCrLf &
                       "        Note(""title "" & tb.WebBrowser.DocumentTitle)" & vbCrLf &
                       "        Dim label As New TextLabel(Std.Owner)" & vbCrLf &
                       "        label.Show(600, 500, ""label"", System.Drawing.Color.Blue, System.Drawing.Color.Blue)" & vbCrLf &
                       "        sf.WaitMilliSec(500)" & vbCrLf &
                       "        Note(""color "" & New ScreenHwnd().GetColor(605, 505))" & vbCrLf &
                       "        label.Dispose()" & vbCrLf &
                       "        sf.FileWrite(""" & sjisFile & """, ""日本語"", ""sjis"")" & vbCrLf &
                       "        Note(""sjis "" & sf.FileRead(""" & sjisFile & """, ""shift_jis"") & "" "" & New System.IO.FileInfo(""" & sjisFile & """).Length)" & vbCrLf &
                       "        Std.AddInMenuAddOnce(New ToolStripButton(""added""))" & vbCrLf &
                       "        Std.AddInMenuAddOnce(New ToolStripButton(""added""))" & vbCrLf &
                       "        sf.WaitSec(30)" & vbCrLf &
                       "        Note(""waited "" & Std.StopFlag)")))
                   ' The log holds only the load line, because nothing has run yet.
                   Assert.Equal("load CYTOLOGY" & vbLf, log())
                   ' The run button's text is the add-in name followed by a colon and 実行(&E).
                   Assert.Equal("runner:実行(&E)", f.ToolStrip2.Items(0).Text)
                   Dim sw As Stopwatch = Stopwatch.StartNew()
                   Dim during As String() = Nothing
                   ' The stop is clicked once the add-in has noted its sjis line, which is where
                   ' the run is well inside its steps. The 30-second wait that follows keeps it
                   ' running long enough to be stopped.
                   clickWhen(Function() log().Contains("sjis"),
                             Function()
                                 ' The texts are captured at the moment of the click. The run
                                 ' button then reads just "runner", the second item is the stop
                                 ' button, and ToolStrip3 holds a single "added" even though
                                 ' AddInMenuAddOnce was called twice.
                                 during = f.ToolStrip2.Items.Cast(Of ToolStripItem).Concat(f.ToolStrip3.Items.Cast(Of ToolStripItem)).Select(Function(i) i.Text).ToArray()
                                 Return f.ToolStrip2.Items(1)
                             End Function,
                             Sub() f.ToolStrip2.Items(0).PerformClick())
                   ' The run would have taken over 30 seconds without the click, so finishing
                   ' under 20 seconds shows that the stop cut WaitSec short.
                   Assert.True(sw.Elapsed.TotalSeconds < 20)
                   Assert.Equal({"runner", "停止(&X)", "added"}, during)
                   ' 16711680 is 255 × 65536, so the blue of the label sits in the top byte of the
                   ' value GetColor returns. "日本語" takes 2 bytes per character in Shift JIS,
                   ' giving a file of 6 bytes. "stop" comes before "waited True": AddIn_Stop runs
                   ' while the body is still in WaitSec, and the body sees StopFlag set once the
                   ' wait returns early.
                   Assert.Equal("load CYTOLOGY" & vbLf & "title foxtrot page" & vbLf & "color 16711680" & vbLf & "sjis 日本語 6" & vbLf & "stop" & vbLf & "waited True" & vbLf, log())
                   ' The stop flag stays set after the run has ended.
                   Assert.True(cytology2s.Std.e___StopFlag)
                   ' Once the run ends, the first item reads as the run button again.
                   Assert.Equal("runner:実行(&E)", f.ToolStrip2.Items(0).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Shift_Ctrl_Alt_held_over_two_ticks_stops_a_running_add_in()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Assert.Empty(choose(f, "waiter", addIn("        sf.WaitSec(30)" & vbCrLf & "        Note(""waited "" & Std.StopFlag)")))
                   ' The keys go down half a second after the start and stay down for 2.6 s, long
                   ' enough to cover two of the watcher's ticks.
                   Dim keys As Thread = holdingShiftCtrlAlt(500)
                   keys.Start()
                   Dim sw As Stopwatch = Stopwatch.StartNew()
                   ' Nothing clicks stop in this test, so the click plus the Join finishing within
                   ' 10 seconds, against a 30-second wait, can only come from the held keys.
                   f.ToolStrip2.Items(0).PerformClick()
                   keys.Join()
                   Assert.True(sw.Elapsed.TotalSeconds < 10)
                   ' No "waited" entry appears before "stop", because the wait was broken off by
                   ' the stop.
                   Assert.Equal("load CYTOLOGY" & vbLf & "stop" & vbLf & "waited True" & vbLf, log())
               End Sub)
    End Sub

    <Fact>
    Public Sub The_watcher_of_a_stopped_run_leaves_a_later_run_alone()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' The emergency setting is turned on only for the second run and turned off
                   ' again in Finally, so other tests in the collection see it unchecked.
                   Dim setting As CheckBox = cytology2s.My.MyProject.Forms.FormSetting.CheckEmergency
                   Assert.Empty(choose(f, "waiter", addIn("        sf.WaitSec(30)")))
                   ' The first run is stopped as soon as its stop button appears, which leaves its
                   ' watcher behind from a run that is already over.
                   clickWhen(Function() f.ToolStrip2.Items.Count > 1, Function() f.ToolStrip2.Items(1), Sub() f.ToolStrip2.Items(0).PerformClick())
                   setting.Checked = True
                   Try
                       ' With no delay, the keys go down as soon as the thread starts, which the
                       ' action below does just before the second run starts.
                       Dim keys As Thread = holdingShiftCtrlAlt(0)
                       Dim during As String = Nothing
                       ' The log is read only after the key thread has ended, so the keys have
                       ' already been held and released while the second run was going.
                       clickWhen(Function() f.ToolStrip2.Items.Count > 1 AndAlso Not keys.IsAlive,
                                 Function()
                                     during = log()
                                     Return f.ToolStrip2.Items(1)
                                 End Function,
                                 Sub()
                                     keys.Start()
                                     f.ToolStrip2.Items(0).PerformClick()
                                 End Sub)
                       ' Only the first run's "stop" may appear, so the held keys did not stop the
                       ' second run; the click on Items(1) that follows the snapshot ends it. The
                       ' log has no second load line because choose cleared the log only once.
                       Assert.Equal("load CYTOLOGY" & vbLf & "stop" & vbLf, during)
                   Finally
                       setting.Checked = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub The_add_in_sends_mail_and_moves_files_over_FTP()
        ' The "N" format gives 32 hex digits with no hyphens, so each run of the test gets its own
        ' FTP root folder.
        Dim ftpRoot As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cytology2s_ftp" & Guid.NewGuid().ToString("N"))).FullName
        Directory.CreateDirectory(Path.Combine(ftpRoot, "up"))
        ' aiosmtpd's default handler prints each message it receives to standard output. The
        ' output is redirected so the test can read what arrived.
        Dim smtp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:25") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The -w flag lets the FTP user write. The -u and -P values must match the add-in's
        ' Username and Password.
        Dim ftp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 2121 -w -u user -P /secret -d " & ftpRoot) With {.UseShellExecute = False, .RedirectStandardError = True})
        Try
            ' The two servers get time to bind their ports before the add-in connects to them.
            Thread.Sleep(2000)
            Ui.Run(Sub()
                       Dim f As cytology2s.Form1 = App.Main()
                       ' The log is expected to show four results: the send without a login
                       ' returns True, the send with one returns False, the upload returns 8 (the
                       ' length of "ftp text"), and the download returns the same text.
                       ' Std.ExitAddIn ends the run from inside, so no stop click is needed.
                       Assert.Empty(choose(f, "mailer", addIn(
                           "        Dim mail As New WebMail(""127.0.0.1"", """", """")" & vbCrLf &
                           "        mail.MailMessage(""addin@example.com"", ""user@example.com"", ""AddIn subject"", ""mail body"")" & vbCrLf &
                           "        Note(""mail "" & mail.Send())" & vbCrLf &
                           "        Dim login As New WebMail(""127.0.0.1"", ""user"", ""secret"")" & vbCrLf &
                           "        login.MailMessage(""addin@example.com"", ""user@example.com"", ""Login subject"", ""mail body"")" & vbCrLf &
                           "        Note(""login "" & login.Send())" & vbCrLf &
                           "        Dim ftp As New WebFtp" & vbCrLf &
                           "        ftp.Host = ""127.0.0.1:2121""" & vbCrLf &
                           "        ftp.Username = ""user""" & vbCrLf &
                           "        ftp.Password = ""/secret""" & vbCrLf &
                           "        ftp.Directory = ""up""" & vbCrLf &
                           "        ftp.RemoteFilename = ""file.txt""" & vbCrLf &
                           "        ftp.Pasv = True" & vbCrLf &
                           "        Note(""up "" & ftp.UploadStrings(""ftp text""))" & vbCrLf &
                           "        Note(""down "" & ftp.DownloadStrings())" & vbCrLf &
                           "        Std.ExitAddIn()")))
                       ' This click returns only after the add-in has ended itself through
                       ' ExitAddIn.
                       f.ToolStrip2.Items(0).PerformClick()
                   End Sub)
            Assert.Equal("load CYTOLOGY" & vbLf & "mail True" & vbLf & "login False" & vbLf & "up 8" & vbLf & "down ftp text" & vbLf & "stop" & vbLf, log())
            ' The file on disk must sit under up, which shows that Directory was applied to the
            ' upload path.
            Assert.Equal("ftp text", File.ReadAllText(Path.Combine(ftpRoot, "up", "file.txt")))
            ' The server is killed before its output is read; ReadToEnd would otherwise wait as
            ' long as the server keeps its output open.
            smtp.Kill()
            Dim received As String = smtp.StandardOutput.ReadToEnd()
            Assert.Contains("Subject: AddIn subject", received)
            ' The message sent with the login must not have reached the server.
            Assert.DoesNotContain("Login subject", received)
        Finally
            ' On success the SMTP server has already been killed above, so it is killed here only
            ' if it is still running.
            If Not smtp.HasExited Then smtp.Kill()
            ftp.Kill()
        End Try
    End Sub
End Class

<Collection("ui")>
Public Class TimerTests
    ''' <summary>
    ''' This is the same path AddInTests logs to.
    ''' </summary>
    Private Shared ReadOnly logFile As String = Path.Combine(Path.GetTempPath(), "cytology2s_addin_log.txt")

    ''' <summary>A ready add-in whose start and stop are noted in the log.</summary>
    Private Shared Function ready() As cytology2s.Form1
        Dim f As cytology2s.Form1 = App.Main()
        File.WriteAllText(Path.Combine(App.Documents, "addin", "timed.txt"),
                          "Public Class AddIn" & vbCrLf &
                          "    Public Sub AddIn_Start()" & vbCrLf &
                          "        System.IO.File.AppendAllText(""" & logFile & """, ""start "")" & vbCrLf &
                          "    End Sub" & vbCrLf &
                          "    Public Sub AddIn_Stop()" & vbCrLf &
                          "        System.IO.File.AppendAllText(""" & logFile & """, ""stop "")" & vbCrLf &
                          "    End Sub" & vbCrLf &
                          "End Class" & vbCrLf)
        File.Delete(logFile)
        CallPrivate(f, "addInToToolMenu")
        f.ToolStripMenuItemAddInSelect.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "timed.txt").PerformClick()
        Return f
    End Function

    Private Shared Function log() As String
        Return If(File.Exists(logFile), File.ReadAllText(logFile), "")
    End Function

    <Fact>
    Public Sub The_timer_toolbar_runs_and_stops_the_ready_add_in_when_due()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = ready()
                   Dim tb As New cytology2s.C_timerTB(f.ToolStripContainer1)
                   ' This lookup finds the strip only if no other timer strip is still in the
                   ' panel, which is why the tests close theirs.
                   Dim strip As ToolStrip = f.ToolStripContainer1.TopToolStripPanel.Controls.OfType(Of ToolStrip).Single(Function(s) s.Items.Count = 3 AndAlso s.Items(2).Text = "×")
                   ' hosted(0) returns the controls of the start drop-down and hosted(1) those of
                   ' the stop drop-down. Index 0 of each is the check box that arms that timer.
                   Dim hosted As Func(Of Integer, Control()) = Function(i) CType(strip.Items(i), ToolStripDropDownButton).DropDownItems.OfType(Of ToolStripControlHost).Select(Function(h) h.Control).ToArray()
                   Dim start As Control() = hosted(0)
                   Dim stops As Control() = hosted(1)
                   ' The date pickers and time pickers of both timers all get the same moment, two
                   ' seconds from now.
                   For Each picker As DateTimePicker In start.OfType(Of DateTimePicker).Concat(stops.OfType(Of DateTimePicker))
                       picker.Value = DateTime.Now.AddSeconds(2)
                   Next
                   ' Once the start has fired, its check box must be cleared again, so each arming
                   ' fires only once.
                   CType(start(0), CheckBox).Checked = True
                   Assert.True(WaitFor(Function() log() = "start ", 10))
                   Assert.False(CType(start(0), CheckBox).Checked)
                   ' The stop time set above has already passed by the time the start fires, so
                   ' this checks that a stop armed after its time still fires.
                   CType(stops(0), CheckBox).Checked = True
                   Assert.True(WaitFor(Function() log() = "start stop ", 10))
                   Assert.False(CType(stops(0), CheckBox).Checked)
                   ' Answering Yes to the question from × disposes of the strip.
                   Ui.Answering(DialogResult.Yes, Sub() strip.Items(2).PerformClick())
                   Assert.True(strip.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub The_timer_window_runs_and_stops_the_ready_add_in_when_due()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = ready()
                   Dim t As cytology2s.FormTimer = cytology2s.My.MyProject.Forms.FormTimer
                   t.Show()
                   Try
                       ' Date and time are separate pickers and both must be set. The start is due
                       ' in about 2 seconds and the stop in about 4.
                       t.DateTimePickerStartDate.Value = DateTime.Now.AddSeconds(2)
                       t.DateTimePickerStartTime.Value = DateTime.Now.AddSeconds(2)
                       t.DateTimePickerStopDate.Value = DateTime.Now.AddSeconds(4)
                       t.DateTimePickerStopTime.Value = DateTime.Now.AddSeconds(4)
                       t.CheckExec.Checked = True
                       t.CheckStop.Checked = True
                       Assert.True(WaitFor(Function() log() = "start ", 10))
                       Assert.False(t.CheckExec.Checked)
                       Assert.True(WaitFor(Function() log() = "start stop ", 10))
                       Assert.False(t.CheckStop.Checked)
                       ' After the stop time has passed, the label shows a negative count of
                       ' seconds, in the form "-N秒後".
                       Assert.StartsWith("-", t.LabelStop.Text)
                       Assert.EndsWith("秒後", t.LabelStop.Text)
                   Finally
                       ' The timer window is closed even when an assert fails, so it is not left
                       ' open for later tests.
                       t.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub The_screen_read_benchmark_shows_a_count()
        Ui.Run(Sub()
                   App.Main()
                   Dim s As cytology2s.FormSetting = cytology2s.My.MyProject.Forms.FormSetting
                   s.Show()
                   s.ButtonDwmBench.PerformClick()
                   ' The result must be a number with no leading zero, optionally with thousands
                   ' separators, such as "結果：1,234/sec"; a count of 0 fails.
                   Assert.Matches("^結果：[1-9][\d,]*/sec$", s.LabelDwmBench.Text)
                   s.Close()
               End Sub)
    End Sub
End Class
