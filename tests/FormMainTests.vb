''' <summary>
''' Drives the real FormMain in a fresh working folder, where Mono takes "C:\rsyncd\rsyncd.conf"
''' and the other Windows paths of the program as plain file names. TMPDIR holds the stand-in for
''' the Windows host as run_service.cmd (see tests/run), which keeps its journal in
''' windows-host.log.
''' </summary>
Public Class FormMainTests
    Implements IDisposable

    ''' <summary>
    ''' Current folder at construction, restored in Dispose so later tests do not run inside a
    ''' deleted folder.
    ''' </summary>
    Private ReadOnly home As String = Directory.GetCurrentDirectory()
    ''' <summary>
    ''' A random name under the temp path, so each test class instance gets its own empty working
    ''' folder and its "C:\rsyncd\..." files never collide with another test's.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' The one FormMain open at a time; StartForm replaces it and CloseForm clears it.
    ''' </summary>
    Private form As FormMain

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' Every relative and Windows-style path used below resolves inside this folder, since the
        ' backslash names are taken literally as file names.
        Directory.SetCurrentDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed before the folder is left and deleted, so its close-time handlers
        ' still see their files.
        CloseForm()
        Directory.SetCurrentDirectory(home)
        ' Recursive delete removes the literal "C:\rsyncd" entries and anything the form created.
        Directory.Delete(folder, True)
    End Sub

    Private Function StartForm() As FormMain
        ' Closing any earlier form first keeps one FormMain alive, and a second StartForm in a
        ' test acts as a fresh session over the same files.
        CloseForm()
        form = New FormMain()
        form.Show()
        Return form
    End Function

    ''' <summary>Closing raises TextfwIP's Validating, whose message is answered here.</summary>
    Private Sub CloseForm()
        If form IsNot Nothing Then
            ' The close goes through Answer, because the validation it triggers may show a box
            ' that would otherwise block the test.
            Answer(Sub() form.Close())
            form.Dispose()
            ' Clearing the field makes a later CloseForm, from StartForm or Dispose, a no-op.
            form = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers each message box that it shows, with the next of
    ''' the given buttons (OK when none is left). Returns "caption: text" for each box.
    ''' </summary>
    Private Function Answer(action As Action, ParamArray buttons As String()) As List(Of String)
        ' Collected in the order the boxes appear; that order also picks the button for each box.
        Dim seen As New List(Of String)
        ' A clicked box can still be listed on the next tick until it closes, so this set stops it
        ' being counted or clicked twice.
        Dim answered As New HashSet(Of Form)
        ' The timer runs on the UI thread, so its ticks fire while a modal box pumps messages
        ' inside the action.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    ' Only visible forms other than FormMain, not yet answered, are taken as
                    ' boxes.
                    If TypeOf box Is FormMain OrElse Not box.Visible OrElse answered.Contains(box) Then Continue For
                    answered.Add(box)
                    ' Reads the box's private "msgbox_text" field by reflection; a box form
                    ' without that field would fail here.
                    Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or
                                                      Reflection.BindingFlags.Instance).GetValue(box)
                    seen.Add(box.Text & ": " & text)
                    ' Count is taken after the Add, so the first box gets buttons(0). With buttons
                    ' {"Yes"}, the first box gets Yes and the second gets OK.
                    Dim choice = If(seen.Count <= buttons.Length, buttons(seen.Count - 1), "OK")
                    ' First throws if the box has no button with that text, which fails the test
                    ' rather than leaving it hung.
                    box.Controls.OfType(Of Button)().First(Function(b) b.Text = choice).PerformClick()
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            ' Stopping in Finally keeps the timer from firing after the action, even when the
            ' action throws.
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Clicks the Next buttons until the tab with the given index is shown.</summary>
    Private Sub GoToTab(index As Integer)
        ' The Next buttons in the order the tabs are passed, which is not the order of their
        ' names. GoToTab(3) clicks Button1, Button2 and Button4. The walk assumes the form is on
        ' tab 0.
        Dim nextButtons = {form.Button1, form.Button2, form.Button4, form.Button3, form.Button5}
        For Each nextButton In nextButtons.Take(index)
            nextButton.PerformClick()
        Next
    End Sub

    Private Shared Function Journal() As String
        ' An empty string when the host has written nothing, so tests can assert that nothing ran.
        Return If(File.Exists("windows-host.log"), File.ReadAllText("windows-host.log"), "")
    End Function

    Private Shared Function Count(text As String, part As String) As Integer
        ' Counts non-overlapping matches by the length removed. For "abab" and "ab": (4 - 0) \ 2 =
        ' 2.
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

    <Fact>
    Public Sub StartMakesTheFolderRemovesAStalePidAndStartsTheLog()
        ' A pid file present before start must be gone after the form loads.
        File.WriteAllText("C:\rsyncd\rsyncd.pid", "42")

        StartForm()

        Assert.True(Directory.Exists("C:\rsyncd"))
        Assert.False(File.Exists("C:\rsyncd\rsyncd.pid"))
        ' Lowercase "c:" here and uppercase "C:" elsewhere are different literal names, so each
        ' test path must match the form's spelling exactly.
        Dim log = File.ReadAllLines("c:\rsyncd\vsslog.log")
        Assert.EndsWith("Create New Log File", log(0))
        Assert.EndsWith("Loading Configuration Form", log.Last())
        ' The expected size counts both lines plus one newline each, so the fresh log holds
        ' exactly two entries at load. Lines of 40 and 45 characters with a one-byte newline give
        ' 87 bytes, shown as 0.08.
        Dim startSize = log(0).Length + log(1).Length + 2 * Environment.NewLine.Length
        Assert.Equal(Math.Round(startSize / 1024, 2).ToString(), form.TextLogSize.Text)
        Assert.True(form.CheckBoxBattery.Checked)
    End Sub

    <Fact>
    Public Sub StartBeginsALogOver2048KBAgain()
        ' 2,200,000 bytes is above 2048 KB (2,097,152 bytes).
        File.WriteAllText("c:\rsyncd\vsslog.log", New String("x"c, 2200000))

        StartForm()

        ' The shown size is the old log's, 2200000 / 1024 = 2148.4375, rounded to 2148.44, even
        ' though the file is then begun again.
        Assert.Equal(Math.Round(2200000 / 1024, 2).ToString(), form.TextLogSize.Text)
        Dim log = File.ReadAllLines("c:\rsyncd\vsslog.log")
        Assert.EndsWith("Create New Log File", log(0))
        ' Proves the old contents were replaced, not appended to.
        Assert.DoesNotContain(log, Function(line) line.Contains("xxx"))
    End Sub

    <Fact>
    Public Sub LogEntriesCarryTheTimeTheyAreWritten()
        StartForm()
        ' Waiting over a second means the later entry's time is greater even if times have
        ' whole-second precision.
        Threading.Thread.Sleep(1100)
        GoToTab(1)
        AddSecret("backup", "pw1")

        Dim times = File.ReadAllLines("c:\rsyncd\vsslog.log").Select(
            Function(line) DateTime.Parse(line.Split({" -- "}, StringSplitOptions.None)(0)))
        Assert.True(times.Last() > times.First())
    End Sub

    <Fact>
    Public Sub StartWarnsWhenRsyncIsAlreadyRunning()
        ' A copy of sleep named rsyncd gives a real process with that name for the running check
        ' to find.
        Process.Start("cp", "/bin/sleep rsyncd").WaitForExit()
        Dim rsyncd = Process.Start(Path.Combine(folder, "rsyncd"), "60")
        Dim messages As List(Of String)
        Dim found As Boolean
        Try
            messages = Answer(Sub() StartForm())
            ' Wrapped in Answer in case the check shows a box of its own.
            Answer(Sub() found = form.IsProcessRunning("rsync"))
        Finally
            ' Killed in Finally so the sixty-second sleep never outlives the test.
            Process.GetProcessById(rsyncd.Id).Kill()
            rsyncd.WaitForExit()
        End Try

        Assert.Contains("It appears that rsync is already running." & vbCrLf, messages.Single())
        Assert.Contains(File.ReadAllLines("c:\rsyncd\vsslog.log"), Function(line) line.EndsWith("Looks like rsyncd is running."))
        Assert.True(found)
        ' The check asked for "rsync" found the process named rsyncd while it ran, and reports
        ' false once it is gone.
        Assert.False(form.IsProcessRunning("rsync"))
    End Sub

    <Fact>
    Public Sub NextButtonsReachEachTabInTurn()
        StartForm()
        Dim reached As New List(Of String)
        For index = 1 To 5
            GoToTab(index)
            reached.Add(form.TabControl1.SelectedTab.Text)
            ' Back to tab 0, since GoToTab counts its clicks from there.
            form.TabControl1.SelectTab(0)
        Next
        Assert.Equal({"Rsyncd.Secrets", "Rsyncd.Conf", "Manually Edit", "Tasks", "Install Services"}, reached)
    End Sub

    Private Sub AddSecret(user As String, password As String)
        form.TextPuser.Text = user
        form.TextPpass.Text = password
        form.ButtonAddSecrets.PerformClick()
    End Sub

    <Fact>
    Public Sub SecretsAddAppendsUserPasswordLinesAndSkipsABlankField()
        StartForm()
        GoToTab(1)

        Assert.Empty(Answer(Sub()
                                AddSecret("backup", "pw1")
                                AddSecret("root", "pw2")
                            End Sub))
        ' A successful add clears the user field.
        Assert.Equal("", form.TextPuser.Text)
        ' A blank user or password shows one box and adds no line to the secrets file.
        Dim blankUser = Answer(Sub() AddSecret("", "pw3"))
        Dim blankPassword = Answer(Sub() AddSecret("larry", ""))

        Assert.Equal({"backup:pw1", "root:pw2"}, File.ReadAllLines("C:\rsyncd\rsyncd.secrets"))
        Assert.Equal("Username or Password cannot be blank.", blankUser.Single().Split({": "}, 2, StringSplitOptions.None)(1))
        Assert.Single(blankPassword)
    End Sub

    <Fact>
    Public Sub GroupBox1HoverTellsWhetherTheSecretsFileExists()
        StartForm()
        GoToTab(1)
        ' OnMouseHover is protected, so it is called by reflection to raise the hover without a
        ' mouse.
        Dim hover = GetType(Control).GetMethod("OnMouseHover", Reflection.BindingFlags.NonPublic Or
                                                Reflection.BindingFlags.Instance)

        ' Before any secret is added the file does not exist; the first add creates it.
        hover.Invoke(form.GroupBox1, {EventArgs.Empty})
        Assert.Equal("No Secrets File", form.LabelSecFile.Text)
        AddSecret("backup", "pw1")
        hover.Invoke(form.GroupBox1, {EventArgs.Empty})
        Assert.Equal("Secrets File Exists", form.LabelSecFile.Text)
    End Sub

    <Fact>
    Public Sub LoadDefaultsFillsTheConfFields()
        StartForm()
        GoToTab(2)
        ' Set opposite to the defaults, so the test shows ButtonChk resets them and does not leave
        ' them as they were.
        form.CheckList.Checked = True
        form.CheckReadOnly.Checked = False

        form.ButtonChk.PerformClick()

        Assert.Equal("UserFolder", form.TextCnfName.Text)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), form.TextCnfPath.Text)
        Assert.Equal("User Folder", form.TextCnfComment.Text)
        Assert.Equal("192.168.1.100", form.TextCnfIP.Text)
        Assert.False(form.CheckStrictMode.Checked)
        Assert.True(form.CheckReadOnly.Checked)
        Assert.False(form.CheckList.Checked)
    End Sub

    Private Function AddModule(name As String, modulePath As String, doNotUseVss As Boolean) As List(Of String)
        ' Loads the defaults first, so each module differs from them only in name, path and the
        ' VSS choice.
        form.ButtonChk.PerformClick()
        form.TextCnfName.Text = name
        form.TextCnfPath.Text = modulePath
        form.Check2DoNotUse.Checked = doNotUseVss
        Return Answer(Sub() form.ButtonCnfAdd.PerformClick())
    End Function

    <Fact>
    Public Sub ConfAddWritesTheGlobalsFirstAndOnlyTheModuleInALaterSession()
        ' Two users give "auth users = backup root " with a trailing space.
        File.WriteAllText("C:\rsyncd\rsyncd.secrets", "backup:pw1" & vbLf & "root:pw2" & vbLf)
        StartForm()
        GoToTab(2)

        Assert.Empty(AddModule("UserFolder", "/srv", False))
        Assert.True(form.LabelAddSuccess.Visible)
        ' A second session sees the conf that already exists and appends only its module.
        StartForm()
        GoToTab(2)
        Assert.Empty(AddModule("Docs", "/srv", True))

        Dim conf = File.ReadAllText("C:\rsyncd\rsyncd.conf")
        ' The globals and the cDrive section are written once. The auth and hosts lines appear
        ' three times, once in each of cDrive, UserFolder and Docs.
        Assert.Equal(1, Count(conf, "use chroot = False"))
        Assert.Equal(1, Count(conf, "[cDrive]" & vbCrLf))
        Assert.Equal(3, Count(conf, "auth users = backup root " & vbCrLf))
        Assert.Equal(3, Count(conf, "hosts allow = 192.168.1.100" & vbCrLf))
        Assert.Contains("[UserFolder]" & vbCrLf, conf)
        ' Under Mono the root of /srv is "/", a drive other than C:, so even with VSS it keeps its path.
        Assert.Contains("Path = /srv" & vbCrLf, conf)
        Assert.Contains("secrets file = C:/rsyncd/rsyncd.secrets" & vbCrLf, conf)
        ' Docs comes after cDrive, and its path stays /srv because the VSS option is off.
        Assert.Matches("\[cDrive\][^\[]*\[Docs\]\r\n +path = /srv\r\n +comment = User Folder\r\n", conf)
        Assert.Contains("read only = True" & vbCrLf & "                list = False", conf)
    End Sub

    <Fact>
    Public Sub ConfAddStopsWithoutSecretsOnABlankPathAndOnADuplicateName()
        StartForm()
        GoToTab(2)

        ' With no secrets file the add stops at once.
        Dim noSecrets = AddModule("UserFolder", "/srv", False)
        File.WriteAllText("C:\rsyncd\rsyncd.secrets", "backup:pw1" & vbLf)
        Dim blankPath = AddModule("UserFolder", "", False)
        ' A conf that already holds the name makes the next add a duplicate.
        File.WriteAllText("C:\rsyncd\rsyncd.conf", "[UserFolder]")
        Dim duplicate = AddModule("UserFolder", "/srv", False)

        Assert.StartsWith("No Secret File Found: ", noSecrets.Single())
        Assert.StartsWith("Path is Blank: ", blankPath.Single())
        Assert.StartsWith("Duplicate Name Found: ", duplicate.Single())
        ' None of the three failed adds changed the conf.
        Assert.Equal("[UserFolder]", File.ReadAllText("C:\rsyncd\rsyncd.conf"))
        Assert.False(form.LabelAddSuccess.Visible)
    End Sub

    <Fact>
    Public Sub ManualEditLoadsSavesAndReloadsTheConf()
        StartForm()
        GoToTab(3)
        ' The button keeps its caption when there is no conf to load.
        Dim noConf = Answer(Sub() form.ButtonCnfEdit.PerformClick())
        Assert.StartsWith("No Conf File Found: ", noConf.Single())
        Assert.Equal("Manual Edit", form.ButtonCnfEdit.Text)
        File.WriteAllText("C:\rsyncd\rsyncd.conf", "[UserFolder]")

        ' A successful load switches the button to Save mode.
        form.ButtonCnfEdit.PerformClick()
        Assert.Equal("[UserFolder]", form.TextCnfManual.Text)
        Assert.Equal("Save", form.ButtonCnfEdit.Text)
        File.WriteAllText("C:\rsyncd\rsyncd.conf", "[Docs]")
        form.Button3Reload.PerformClick()
        Assert.Equal("[Docs]", form.TextCnfManual.Text)
        form.TextCnfManual.Text = "[Edited]"
        ' Saving writes the text with a trailing newline and returns the button to load mode.
        form.ButtonCnfEdit.PerformClick()

        Assert.Equal("[Edited]" & Environment.NewLine, File.ReadAllText("C:\rsyncd\rsyncd.conf"))
        Assert.Equal("Manual Edit", form.ButtonCnfEdit.Text)
        Assert.False(form.Button3Reload.Enabled)
    End Sub

    <Fact>
    Public Sub HostIPCheckNamesWhatIsWrong()
        StartForm()
        GoToTab(5)
        Dim captions As New List(Of String)
        For Each hostIP In {"", "10.a.1", "1.2.3.4", "1000.1.1", "10.1.2"}
            form.TextfwIP.Text = hostIP
            ' ValidateChildren raises TextfwIP's Validating. Splitting on ':' keeps the caption.
            captions.AddRange(Answer(Sub() form.ValidateChildren()).Select(Function(seen) seen.Split(":"c)(0)))
        Next
        Assert.Equal({"Field cannot be blank", "No Alpha Characters", "Too many octets", "Too many numbers in octet."}, captions)
    End Sub

    Private Function InstallServices() As List(Of String)
        Return Answer(Sub() form.ButtonInstallServices.PerformClick())
    End Function

    <Fact>
    Public Sub InstallServicesStopsOnABadHostIPOrResourceFile()
        StartForm()
        GoToTab(5)
        Dim captions As New List(Of String)
        ' A bad host IP stops the install before the resource file is checked.
        For Each hostIP In {"", "10.1.x"}
            form.TextfwIP.Text = hostIP
            captions.AddRange(InstallServices())
        Next
        form.TextfwIP.Text = "10.1.2"
        For Each resourceFile In {"", Path.Combine(folder, "missing.zip")}
            form.TextResourceFile.Text = resourceFile
            captions.AddRange(InstallServices())
        Next

        Assert.Equal({"Field cannot be blank", "Invalid Host IP", "Resource.zip file is blank", "Resource.zip file not found"},
                     captions.Select(Function(seen) seen.Split(":"c)(0)))
        ' An empty journal and no task XML show that nothing was run or written.
        Assert.Equal("", Journal())
        Assert.False(File.Exists("C:\rsyncd\VSSBackupPC.xml"))
    End Sub

    <Fact>
    Public Sub InstallServicesUnpacksInstallsOpensTheFirewallAndCreatesTheTasks()
        Dim resourceFiles = {"cygrunsrv.exe", "cygwin1.dll", "rsync.exe", "vshadow.exe", "cygiconv-2.dll",
                             "cygpopt-0.dll", "vss-backuppc.exe", "removevss.exe"}
        Directory.CreateDirectory("resource")
        For Each resourceFile In resourceFiles
            ' Each file holds its own name, so the extracted copies can be matched to their
            ' sources.
            File.WriteAllText(Path.Combine("resource", resourceFile), resourceFile)
        Next
        Compression.ZipFile.CreateFromDirectory("resource", "resource.zip")
        StartForm()
        form.TextResourceFile.Text = Path.Combine(folder, "resource.zip")
        GoToTab(4)
        ' The hour set here shows up as vsshour in VSSBackupPC.xml.
        form.VSSUpDown.Value = 9
        ' With battery use allowed, all three tasks say false for DisallowStartIfOnBatteries.
        form.CheckBoxBattery.Checked = False
        GoToTab(5)
        form.TextfwIP.Text = "10.1.2"

        Dim messages = InstallServices()

        Assert.Equal(": Finished Installing and Configuring.  Exit Application.", messages.Single().Substring(messages.Single().IndexOf(":"c)))
        For Each resourceFile In resourceFiles
            Assert.Equal(resourceFile, File.ReadAllText(Path.Combine("C:\rsyncd", resourceFile)))
        Next
        Assert.Equal("9", XDocument.Load("C:\rsyncd\VSSBackupPC.xml").Descendants("vsshour").Single().Value)
        Assert.Contains("vshadow -el=%shadow_id_1%,c:\shadow", File.ReadAllText("C:\rsyncd\vss-start.cmd"))
        Assert.Equal({"", "cd c:\rsyncd", "call setvar1.cmd", "vshadow.exe -dx=%shadow_set_id%", "rmdir c:\shadow"},
                     File.ReadAllLines("C:\rsyncd\vss-end.cmd"))
        Dim hostJournal = Journal()
        Assert.Matches("(?m)^cygrunsrv\.exe -I rsyncd .*-p c:/rsyncd/rsync\.exe -a ""--config=c:/rsyncd/rsyncd\.conf --daemon --no-detach""$", hostJournal)
        Assert.Contains("cygrunsrv.exe --start rsyncd", hostJournal)
        Assert.Equal(3, Count(hostJournal, "netsh advfirewall firewall add rule name="))
        Assert.Equal(3, Count(hostJournal, " remoteip=10.1.2.0/24" & vbLf))
        Assert.Contains("schtasks /create /tn ""Remove VSS Logon"" /XML vsslogon.xml", hostJournal)
        Assert.Contains("schtasks /create /tn ""Remove VSS Midnight"" /XML vssmidnight.xml", hostJournal)
        Assert.Contains("schtasks /create /RU SYSTEM /tn ""rsync-vss"" /XML rsyncbackuppc.xml", hostJournal)
        Assert.Equal(3, Count(hostJournal, "<DisallowStartIfOnBatteries>false</DisallowStartIfOnBatteries>"))
        Assert.Contains("<Command>C:\rsyncd\vss-backuppc.exe</Command>", hostJournal)
        Assert.Equal(2, Count(hostJournal, "<Command>c:\rsyncd\removevss.exe</Command>"))
        ' The command file given to the host is removed once it has run, as are the three task XML
        ' files.
        Assert.False(File.Exists(form.myrunservicecmd))
        For Each taskFile In {"rsyncbackuppc.xml", "vsslogon.xml", "vssmidnight.xml"}
            Assert.False(File.Exists("C:\rsyncd\" & taskFile))
        Next
    End Sub

    <Fact>
    Public Sub RemoveServicesStopsAndRemovesTheServiceFirewallRulesAndTasks()
        StartForm()
        ' Written after start, since starting removes a pid file, so removal is what deletes this
        ' one.
        File.WriteAllText("C:\rsyncd\rsyncd.pid", "42")
        GoToTab(5)

        Dim messages = Answer(Sub() form.Button4RemoveServices.PerformClick())

        Assert.EndsWith(": To completly remove all files, remove the directory: C:\rsyncd", messages.Single())
        ' The host receives these commands in exactly this order: service stop and removal, then
        ' the three firewall rules, the three tasks and vss-end.
        Assert.Equal({"c:", "cd c:\rsyncd", "cygrunsrv.exe --stop rsyncd", "cygrunsrv.exe -R rsyncd",
                      "netsh advfirewall firewall delete rule name=""Private Allow 873""",
                      "netsh advfirewall firewall delete rule name=""Private Allow rSyncd""",
                      "netsh advfirewall firewall delete rule name=""Private ICMP V4""",
                      "SchTasks /Delete /tn ""Remove VSS Logon"" /f ",
                      "echo y|SchTasks /Delete /tn ""Remove VSS Midnight"" /f",
                      "echo y|SchTasks /Delete /tn ""rsync-vss"" /f", "vss-end.cmd"},
                     File.ReadAllLines("windows-host.log"))
        Assert.False(File.Exists("C:\rsyncd\rsyncd.pid"))
        Assert.False(File.Exists(form.myrunservicecmd))
    End Sub
End Class
