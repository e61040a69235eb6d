' Sets up an rsync daemon on this Windows machine so a remote backup server can pull folders, with
' C: optionally read through a Volume Shadow Copy. The user works through the tabs in order. First
' they pick a resource zip and add "user:password" lines to rsyncd.secrets. Then they add modules
' to rsyncd.conf, whose auth users come from the secrets file, so the secrets file must exist
' first. The install handler extracts the zip, then writes a temporary cmd file and runs it twice,
' first to register and start the service and then to add firewall rules and scheduled tasks.
' Every step is logged by appending a time-stamped line to vsslog.log.
Imports System.IO
Imports System.ComponentModel
Imports System.IO.Compression

Public Class FormMain

    Public newpub As String
    Public deskpath = My.Computer.FileSystem.SpecialDirectories.Desktop
    Public myprogrampath = "C:\Windows"
    Public apppath = Application.StartupPath
    Public temppath = My.Computer.FileSystem.SpecialDirectories.Temp
    ''' <summary>
    ''' Base folder for the generated files. Many paths below repeat "C:\rsyncd" or "c:/rsyncd"
    ''' literally, including the cmd scripts, the task XML and the conf template, so changing this
    ''' field alone does not move them.
    ''' </summary>
    Public rsyncdpath As String = "C:\rsyncd"
    ''' <summary>
    ''' Append-only log that every writelog call opens and closes again. CheckingLog resets it at
    ''' form load.
    ''' </summary>
    Public logfile = "c:\rsyncd\vsslog.log"
    ''' <summary>
    ''' Read at each use, so every log entry carries the time it is written.
    ''' </summary>
    Public ReadOnly Property mydatetime As String
        Get
            Return Now & " -- "
        End Get
    End Property
    ''' <summary>
    ''' Countdown for hiding LabelAddSuccess. The add-section handler sets it, and each
    ''' TimerLabelAdd_Tick decrements it.
    ''' </summary>
    Public timeleft As Integer
    ''' <summary>
    ''' The add-section handler rewrites this field in place to use forward slashes. Later existence
    ''' checks and secret appends then use that form of the same path.
    ''' </summary>
    Public mycnfsecretsfile As String = rsyncdpath & "\rsyncd.secrets"
    Public mycnfconffile As String = rsyncdpath & "\rsyncd.conf"
    ''' <summary>
    ''' Filled by Createxmlrsyncvss and saved to mytskxmlrsyncvssfile during install. The same
    ''' pattern holds for the logon and midnight documents below.
    ''' </summary>
    Public mytskxmlrsyncvss As XDocument
    Public bcnfedit As ToolTip
    ''' <summary>
    ''' Scratch batch file that the install and removal handlers overwrite for each batch of
    ''' commands, run, and delete afterwards.
    ''' </summary>
    Public myrunservicecmd As String = temppath & "\run_service.cmd"
    ''' <summary>
    ''' The install batch runs "cd c:\rsyncd" and then names these XML files without a folder. The
    ''' file names here must therefore match the schtasks lines, and the files must sit in that
    ''' folder.
    ''' </summary>
    Private mytskxmlrsyncvssfile = rsyncdpath & "\rsyncbackuppc.xml"
    Public mytskxmllogon As XDocument
    Public mytskxmlmidnight As XDocument
    Private mytskxmllogonfile = rsyncdpath & "\vsslogon.xml"
    Private mytskxmlmidnightfile = rsyncdpath & "\vssmidnight.xml"

    ''' <summary>
    ''' Startup order matters. The folder is created first because CheckingLog and writelog write
    ''' the log inside it.
    ''' </summary>
    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If My.Computer.FileSystem.DirectoryExists("C:\rsyncd") = False Then
            My.Computer.FileSystem.CreateDirectory("C:\rsyncd")
        End If
        ' Removes a leftover daemon pid file at the same path the generated conf gives as "pid
        ' file".
        If My.Computer.FileSystem.FileExists("C:\rsyncd\rsyncd.pid") Then
            My.Computer.FileSystem.DeleteFile("C:\rsyncd\rsyncd.pid")
        End If
        CheckingLog()
        writelog("Checking if rsyncd is running...")
        ' The Boolean result is ignored here. The call only logs the result and warns the user
        ' when a matching process is found.
        IsProcessRunning("rsync")
        writelog("Loading Configuration Form")
        ' Default for the battery option. All three task XML builders embed this value as
        ' DisallowStartIfOnBatteries.
        CheckBoxBattery.Checked = True
    End Sub
    ''' <summary>
    ''' Creates or truncates sFile and writes sData followed by a newline. The Using block closes
    ''' the file before returning, so a later write to the same path can open it.
    ''' </summary>
    Public Sub callstreamNew(sFile, sData)
        Using oWrite As New StreamWriter(sFile, False)
            oWrite.WriteLine(sData)
        End Using
    End Sub
    ''' <summary>
    ''' Same as callstreamNew but appends, and creates the file if it does not exist.
    ''' </summary>
    Public Sub callstreamAppend(sFile, sData)
        Using oWrite As New StreamWriter(sFile, True)
            oWrite.WriteLine(sData)
        End Using
    End Sub

    ''' <summary>
    ''' Prefixes the current time and " -- " to each entry.
    ''' </summary>
    Private Sub writelog(loginfo As String)
        callstreamAppend(logfile, mydatetime & loginfo)
    End Sub
    ''' <summary>
    ''' Ensures the log exists and shows its size in KB. If it is larger than 2048 KB (2 MB), the
    ''' log is deleted and started over. Example: 2,200,000 bytes is 2148.44 KB, which is over 2048,
    ''' so the log is reset. The check only runs at load, so the log can grow past the limit during
    ''' a session.
    ''' </summary>
    Private Sub CheckingLog()
        If My.Computer.FileSystem.FileExists(logfile) = False Then
            callstreamNew(logfile, mydatetime & "Create New Log File")
            writelog("Logfile will be removed and created again when it reaches 2MB")
        End If
        ' Get file size
        Dim bytes As Long = FileLen(logfile)

        ' Convert to kilobytes
        Dim kb As Double = bytes / 1024

        ' The rounded Double is converted implicitly to text for display.
        TextLogSize.Text = Math.Round(kb, 2)

        If kb > 2048 Then
            My.Computer.FileSystem.DeleteFile(logfile)
            callstreamNew(logfile, mydatetime & "Create New Log File")
            writelog("Logfile will be removed and created again when it reaches 2MB")
        End If
    End Sub
    ''' <summary>
    ''' Logs, then ends the process at once with the End statement.
    ''' </summary>
    Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
        callstreamAppend(logfile, mydatetime & "Exited Form")
        End
    End Sub

    Private Sub ButtonCnfSelect_Click(sender As Object, e As EventArgs) Handles ButtonCnfSelect.Click
        selectbackupfolder()
    End Sub
    ''' <summary>
    ''' Fills TextCnfPath only when the dialog returns OK. Cancelling leaves the previous path in
    ''' place.
    ''' </summary>
    Private Sub selectbackupfolder()
        FolderBrowserDialog1.Description = "Select the directory you want to backup." &
            "  Normally, the user folder is selected."
        DialogResult = FolderBrowserDialog1.ShowDialog()
        If (DialogResult = DialogResult.OK) Then
            TextCnfPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    Private Sub ButtonChk_Click(sender As Object, e As EventArgs) Handles ButtonChk.Click
        loadrsyncddefaults()
    End Sub
    ''' <summary>
    ''' Resets the module fields to a starting set. The path is the current user's profile folder,
    ''' and only read-only is ticked.
    ''' </summary>
    Private Sub loadrsyncddefaults()
        TextCnfName.Text = "UserFolder"
        TextCnfPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        TextCnfComment.Text = "User Folder"
        TextCnfIP.Text = "192.168.1.100"
        CheckStrictMode.Checked = False
        CheckReadOnly.Checked = True
        CheckList.Checked = False
    End Sub

    ''' <summary>
    ''' Builds one module section from the form and either appends it to rsyncd.conf or creates the
    ''' file from a full template. The steps run in this order: require the secrets file, collect
    ''' auth users from it, require a path, optionally confirm turning off VSS on C:, map the path,
    ''' reject a duplicate module name, and write. Every early exit leaves rsyncd.conf unchanged.
    ''' Note that mycnfsecretsfile is already converted to forward slashes before the duplicate
    ''' check.
    ''' </summary>
    Private Sub ButtonCnfAdd_Click(sender As Object, e As EventArgs) Handles ButtonCnfAdd.Click
        Dim mycnfsec As String
        Dim mynewcnffile As String
        Dim cnfsecname As String = TextCnfName.Text
        Dim cnfsecpath As String = TextCnfPath.Text
        Dim cnfseccomment As String = TextCnfComment.Text
        Dim cnfsecauthusers As String = ""
        Dim cnfsecstrictmode As Boolean = CheckStrictMode.Checked
        Dim cnfsecreadonly As Boolean = CheckReadOnly.Checked
        Dim cnfseclist As Boolean = CheckList.Checked
        Dim cnfsechostsallow As String = TextCnfIP.Text
        Dim myContents As String
        Dim mycnfsecrootfolder As String

        ' The secrets file is required because "auth users" is built from its user names.
        If My.Computer.FileSystem.FileExists(mycnfsecretsfile) = False Then
            MsgBox("Add the secrets file before configuring the rsyncd.conf file.",
                   MsgBoxStyle.OkOnly, "No Secret File Found")
            writelog("No secrets file found while adding conf file")

            Exit Sub
        End If

        myContents = My.Computer.FileSystem.ReadAllText(mycnfsecretsfile)
        Dim atline As String
        Dim mysecretsreader As System.IO.StringReader
        mysecretsreader = New System.IO.StringReader(myContents)
        writelog("Reading rsyncd.secrets file while Adding .conf file")
        ' Reads the secrets file line by line until ReadLine returns Nothing.
        Do
            atline = mysecretsreader.ReadLine()
            If atline Is Nothing Then
                Exit Do
            End If
            Dim securelinefields As String()
            ' Only field 0, the text before the first colon, is kept. Each name gets a trailing
            ' space. Example: lines "backup:x" and "root:y" give "backup root ". An empty line
            ' adds just a space.
            securelinefields = atline.Split(":")
            For AA = 0 To securelinefields.GetUpperBound(0)
                If AA = 0 Then
                    cnfsecauthusers = cnfsecauthusers & securelinefields(0) & " "
                End If
            Next
        Loop
        ' This check comes after the secrets file is read, so a blank path still logs the read but
        ' writes nothing.
        If cnfsecpath = "" Then
            MsgBox("Path cannot be blank.",
                   MsgBoxStyle.OkOnly, "Path is Blank")
            Exit Sub
        End If
        ' The root of the chosen folder. Example: C:\Users\bob gives "C:\". A path on another
        ' drive gives that drive's root and skips both C: branches below.
        mycnfsecrootfolder = My.Computer.FileSystem.GetDirectoryInfo(cnfsecpath).Root.ToString
        ' When Check2DoNotUse is ticked, VSS is off. On C:, the user must confirm that choice, and
        ' Cancel aborts without writing anything.
        If mycnfsecrootfolder = "C:\" And Check2DoNotUse.Checked = True Then
            If MsgBox("You have chosen to disable VSS on the C:\ drive." &
                   "  This is not recommended, but continue if you know what you are doing.",
                   MsgBoxStyle.OkCancel, "VSS checked on C:\") = vbCancel Then
                Exit Sub
            End If
            writelog("Choosing to disable VSS on C:\")
        End If
        writelog("Checking if VSS is checked or not")
        ' The shadow copy is made only of C: and exposed at c:\shadow (see Createvssfiles), so
        ' VSS paths swap the drive root for "\shadow\". Example: C:\Users\bob becomes
        ' /shadow/Users/bob with VSS and /Users/bob without it. Those paths start at C:\, so
        ' other drives keep their DOS style path: D:\Data becomes D:/Data.
        If Check2DoNotUse.Checked = False And mycnfsecrootfolder = "C:\" Then
            cnfsecpath = cnfsecpath.Replace(mycnfsecrootfolder, "\shadow\")
        ElseIf mycnfsecrootfolder = "C:\" Then
            cnfsecpath = cnfsecpath.Replace(mycnfsecrootfolder, "\")
        End If
        writelog("Changing path \ to /")
        ' Every remaining backslash becomes a forward slash, turning the result into the path
        ' written after "path =".
        cnfsecpath = cnfsecpath.Replace("\", "/")

        If mycnfsecretsfile = "" Then
            MsgBox("Secrets Path cannot be blank.",
                   MsgBoxStyle.OkOnly, "Path is Blank")
            Exit Sub
        End If
        ' This permanently changes the field for the rest of the session. The "secrets file" line
        ' therefore reads C:/rsyncd/rsyncd.secrets.
        mycnfsecretsfile = mycnfsecretsfile.Replace("\", "/")
        writelog("Secrets path changed while Adding .conf file")
        ' The duplicate test is a plain, case-sensitive substring search for "[name]" over the
        ' whole file. It matches bracketed text anywhere, including the template's [cDrive]
        ' section, so that name is rejected once the file exists. "[userfolder]" and
        ' "[UserFolder]" count as different names.
        If My.Computer.FileSystem.FileExists(mycnfconffile) = True Then
            Dim strConfSearch As String
            strConfSearch = "[" & cnfsecname & "]"
            Dim strConfsection As String
            strConfsection = My.Computer.FileSystem.ReadAllText(mycnfconffile)

            Dim i As Integer = strConfsection.IndexOf(strConfSearch)
            If i >= 0 Then
                MsgBox("Duplicate Name Found, Please choose a different one.",
                   MsgBoxStyle.OkOnly, "Duplicate Name Found")
                writelog("Duplicate name found in .conf file")
                Exit Sub
            End If
        End If
        writelog("Creating rsyncd.conf file.")
        ' If the file exists, only the module block is appended. Otherwise the file is created
        ' with global settings, this module, and a fixed [cDrive] module.
        If My.Computer.FileSystem.FileExists(mycnfconffile) = True Then

            ' Concatenating the three Booleans writes them as "True" or "False".
            mycnfsec = vbCrLf &
        "            [" & cnfsecname & "]" & vbCrLf &
        "                path = " & cnfsecpath & vbCrLf &
        "                comment = " & cnfseccomment & vbCrLf &
        "                auth users = " & cnfsecauthusers & vbCrLf &
        "                secrets file = " & mycnfsecretsfile & vbCrLf &
        "                hosts allow = " & cnfsechostsallow & vbCrLf &
        "                strict modes = " & cnfsecstrictmode & vbCrLf &
        "                read only = " & cnfsecreadonly & vbCrLf &
        "                list = " & cnfseclist & vbCrLf &
        vbCrLf

            callstreamAppend(mycnfconffile, mycnfsec)
        Else
            ' The new file holds use chroot, max connections, pid file and lock file settings
            ' ahead of the first module. The [cDrive] module at the end copies this module's auth
            ' users, secrets file and hosts allow values.
            mynewcnffile = vbCrLf &
        "            #" & vbCrLf &
        "            # A sample rsyncd.conf file usable With BackupPC. This file does Not" & vbCrLf &
        "            # completely document all Of the settings For rsyncd.conf - see the" & vbCrLf &
        "            # man page that comes With the rsync ditribution For a comprehensive" & vbCrLf &
        "            # overview off all available settings." & vbCrLf &
        "            #" & vbCrLf &
        vbCrLf &
        "            #" & vbCrLf &
        "            # Allow rsync To change the root directory To the Module location" & vbCrLf &
        "            # upon connection Of a client. This Is disabled For Win32 As we Do" & vbCrLf &
        "            # Not provide a full Cygwin environment." & vbCrLf &
        "            #" & vbCrLf &
        "            # Warning: With a setting Of false, absolute symlinks will be" & vbCrLf &
        "            # stripped Of their leading  / .  See -use chroot- In the rsyncd.conf" & vbCrLf &
        "            # man page.  This Is relevant For machines that support symlinks" & vbCrLf &
        "            # (WinXX machines Do Not)." & vbCrLf &
        "            #" & vbCrLf &
        "                use chroot = False" & vbCrLf &
        vbCrLf &
        "            #" & vbCrLf &
        "            # Limit the simultaneous rsync connections To 4. Changing" & vbCrLf &
        "            # this To '1' should be sufficient for BackupPC." & vbCrLf &
        "            #" & vbCrLf &
        "                max connections = 1" & vbCrLf &
        vbCrLf &
        "            #" & vbCrLf &
        "            # Only uncomment temporary to debug rsync. Commenting this line " & vbCrLf &
        "            # is essential for the VSS to work properly" & vbCrLf &
        "            #" & vbCrLf &
        "                #log file = c:/rsyncd/rsyncd.log" & vbCrLf &
        vbCrLf &
        "            #" & vbCrLf &
        "            # Do not change the location of the rsync process ID file" & vbCrLf &
        "            #" & vbCrLf &
        "                pid file = c:/rsyncd/rsyncd.pid" & vbCrLf &
        vbCrLf &
        "            #" & vbCrLf &
        "            # Do not change the locations of the rsync lock file" & vbCrLf &
        "            #" & vbCrLf &
        "                Lock file = c:/rsyncd/rsyncd.lock" & vbCrLf &
        vbCrLf &
        "            #" & vbCrLf &
        "            # This Is where we define the rsyncd modules. Add As many directories Or" & vbCrLf &
        "            # files are you wish.  To backup this Module Using BackupPC, Set" & vbCrLf &
        "            # $Conf{RsyncShareName} To docs In this client's config.pl." & vbCrLf &
        "            #" & vbCrLf &
        "            # Important: Case matters  [userfolder] is not the same as [UserFolder]" & vbCrLf &
        vbCrLf &
        "                [" & cnfsecname & "]" & vbCrLf &
        "            #" & vbCrLf &
        "            # Exact DOS style path To the file Or directory To be rsync accessible" & vbCrLf &
        "            #" & vbCrLf &
        "                Path = " & cnfsecpath & vbCrLf &
        "            #" & vbCrLf &
        "            # A Short description Of the Module. This Is what Is printed When" & vbCrLf &
        "            # Using rsync To browse the server For what modules are available." & vbCrLf &
        "            #" & vbCrLf &
        "                comment = " & cnfseccomment & vbCrLf &
        "            #" & vbCrLf &
        "            # Does rsyncd ensure that the secrets file Is read only by the" & vbCrLf &
        "            # user running the process? If this Is False Then no check Is" & vbCrLf &
        "            # performed (useful For Win32 systems). However, you can change" & vbCrLf &
        "            # this To true And make the secrets file READ ONLY by the user" & vbCrLf &
        "            # running the rysncd process. If running from the command line" & vbCrLf &
        "            # Or upon login, this should be the user who Is logged In. If" & vbCrLf &
        "            # running As a Win32 service, Then the SYSTEM account should be" & vbCrLf &
        "            # the only account that can read the secrets file." & vbCrLf &
        "            #" & vbCrLf &
        "                strict modes = " & cnfsecstrictmode & vbCrLf &
        "            #" & vbCrLf &
        "            # What user(s) have access To this Module. The user(s) must be" & vbCrLf &
        "            # defined In the secrets file. A comma Or space separated list." & vbCrLf &
        "            #" & vbCrLf &
        "            # Example:" & vbCrLf &
        "            #   auth users = backup, root, larry" & vbCrLf &
        "            #   auth users = backup root larry" & vbCrLf &
        "            #   auth users = UUU" & vbCrLf &
        "                auth users = " & cnfsecauthusers & vbCrLf &
        "            #" & vbCrLf &
        "            # The location Of the secrets file. Permissions must be READ ONLY" & vbCrLf &
        "            # For the account running the rsyncd process unless" & vbCrLf &
        "            # strict modes = False Is Set above." & vbCrLf &
        "            #" & vbCrLf &
        "                secrets file = " & mycnfsecretsfile & vbCrLf &
        "            #" & vbCrLf &
        "            # What hosts are allowed access To this Module? By Default, all" & vbCrLf &
        "            # hosts are allowed access. If you wish To further strengthen" & vbCrLf &
        "            # the security Of your setup, uncomment And replace With the IP" & vbCrLf &
        "            # address your BackupPC server. This Is a flexible setting And" & vbCrLf &
        "            # can be one Of:" & vbCrLf &
        "            #" & vbCrLf &
        "            #   a dotted Decimal IP address: 172.16.0.17" & vbCrLf &
        "            #   a address/mask In the form  a.b.c.d/n: 172.16.0.0/24" & vbCrLf &
        "            #   an address/mask In the form ipaddr/maskaddr: 172.16.0.0/255.255.255.0" & vbCrLf &
        "            #   a hostname: backupserver" & vbCrLf &
        "            #   a hostname pattern Using wildcards: backup*" & vbCrLf &
        "            #" & vbCrLf &
        "                hosts allow = " & cnfsechostsallow & vbCrLf &
        "            #" & vbCrLf &
        "            # Only allow clients To READ from the server. This prevents uploads" & vbCrLf &
        "            # from remote machines. If you wish To allow uploads, change this too" & vbCrLf &
        "            # true." & vbCrLf &
        "            # " & vbCrLf &
        "            # WARNING: Setting this To True means that BackupPC restores via" & vbCrLf &
        "            # rsyncd will fail. You most likely want To Set this To false." & vbCrLf &
        "            #" & vbCrLf &
        "                read only = " & cnfsecreadonly & vbCrLf &
        "            #" & vbCrLf &
        "            # Don't list this module if a client asks (provides another modest" & vbCrLf &
        "            # layer Of security since an attacker also has To guess the Module" & vbCrLf &
        "            # name - you could make it obscure If you want - but remember the" & vbCrLf &
        "            # Module name Is sent In plain text so it can be sniffed)." & vbCrLf &
        "            #" & vbCrLf &
        "                List = " & cnfseclist & vbCrLf &
        "            #" & vbCrLf &
        "            # Do not delete the below section [cDrive]. It is essential" & vbCrLf &
        "            # for the VSS to work properly" & vbCrLf &
        vbCrLf &
        "                [cDrive]" & vbCrLf &
        "                Path = /Users/Public" & vbCrLf &
        "                comment = DO NOT DELETE-Used in creating the VSS" & vbCrLf &
        "                auth users = " & cnfsecauthusers & vbCrLf &
        "                secrets File = " & mycnfsecretsfile & vbCrLf &
        "                hosts allow = " & cnfsechostsallow & vbCrLf &
        "                strict modes = False" & vbCrLf &
        "                read only = True" & vbCrLf &
        "                List = False" & vbCrLf &
        vbCrLf

            ' Creates rsyncd.conf. This branch runs only when the file did not exist.
            callstreamNew(mycnfconffile, mynewcnffile)

        End If
        writelog("Added .conf section successfully")
        ' Shows the success label for about five seconds. The direct call below counts 5 down to 4
        ' and starts the one-second timer. Each tick then counts down, and the tick that finds 0
        ' stops the timer and hides the label.
        LabelAddSuccess.Visible = True
        timeleft = 5
        TimerLabelAdd_Tick()
    End Sub

    Private Sub ButtonCnfEdit_Click(sender As Object, e As EventArgs) Handles ButtonCnfEdit.Click
        Dim strConfsection As String
        ' The button text is the only edit state: "Manual Edit" loads the file and "Save"
        ' writes it back. Loading needs rsyncd.conf to exist.
        If ButtonCnfEdit.Text = "Manual Edit" Then
            If My.Computer.FileSystem.FileExists(mycnfconffile) = False Then
                MsgBox("Add a section on the Rsyncd.Conf tab before editing the rsyncd.conf file.",
                       MsgBoxStyle.OkOnly, "No Conf File Found")
                Exit Sub
            End If
            ' Copies the file into the text box for editing. Until Save is clicked, the file on
            ' disk is unchanged.
            strConfsection = My.Computer.FileSystem.ReadAllText(mycnfconffile)
            TextCnfManual.Text = strConfsection
            ButtonCnfEdit.Text = "Save"
            ' Reload is enabled only while an edit is in progress.
            Button3Reload.Enabled = True
            writelog("Editing rsyncd manually")
        Else
            ' Overwrites the whole conf with the text box contents. No check is made on the text.
            ' WriteLine adds a newline after it.
            callstreamNew(mycnfconffile, TextCnfManual.Text)
            writelog("User manually editied the .conf file")
            ButtonCnfEdit.Text = "Manual Edit"
            TextCnfManual.Text = ""
            Button3Reload.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Re-reads the file into the text box, discarding unsaved edits. This button is enabled only
    ''' between Manual Edit and Save.
    ''' </summary>
    Private Sub Button3Reload_Click(sender As Object, e As EventArgs) Handles Button3Reload.Click
        Dim strConfsection As String
        strConfsection = My.Computer.FileSystem.ReadAllText(mycnfconffile)
        TextCnfManual.Text = strConfsection
    End Sub
    ''' <summary>
    ''' Called both directly by the add-section handler and by the timer. Each call sets a
    ''' one-second interval, makes sure the timer runs, and counts timeleft down. The call that
    ''' finds timeleft at 0 stops the timer and hides the label.
    ''' </summary>
    Private Sub TimerLabelAdd_Tick() Handles TimerLabelAdd.Tick
        TimerLabelAdd.Interval = 1000
        TimerLabelAdd.Start()
        If timeleft > 0 Then
            timeleft -= 1
        Else
            TimerLabelAdd.Stop()
            LabelAddSuccess.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the "rsync-vss" scheduled task as an XML literal. An event trigger fires on
    ''' Application log entries from provider rsyncd with EventID 0, and the task runs
    ''' vss-backuppc.exe as SYSTEM (S-1-5-18). New instances are ignored while one runs, and the run
    ''' limit is PT8H, eight hours. The embedded checkbox Boolean becomes lowercase "true" or
    ''' "false" in the XML.
    ''' </summary>
    Private Sub Createxmlrsyncvss()
        Dim xmlDoc As XDocument =
<?xml version="1.0" encoding="UTF-16"?>
    <Task version="1.2" xmlns="http://schemas.microsoft.com/windows/2004/02/mit/task">
        <RegistrationInfo>
            <Date>2017-12-06T07:30:08.8128784</Date>
            <Author>vssbackuppc\admin</Author>
        </RegistrationInfo>
        <Triggers>
            <EventTrigger>
                <Enabled>true</Enabled>
                <Subscription>&lt;QueryList&gt;&lt;Query Id="0" Path="Application"&gt;&lt;Select Path="Application"&gt;*[System[Provider[@Name='rsyncd'] and EventID=0]]&lt;/Select&gt;&lt;/Query&gt;&lt;/QueryList&gt;</Subscription>
            </EventTrigger>
        </Triggers>
        <Principals>
            <Principal id="Author">
                <UserId>S-1-5-18</UserId>
                <RunLevel>LeastPrivilege</RunLevel>
            </Principal>
        </Principals>
        <Settings>
            <MultipleInstancesPolicy>IgnoreNew</MultipleInstancesPolicy>
            <DisallowStartIfOnBatteries><%= CheckBoxBattery.Checked %></DisallowStartIfOnBatteries>
            <StopIfGoingOnBatteries>true</StopIfGoingOnBatteries>
            <AllowHardTerminate>true</AllowHardTerminate>
            <StartWhenAvailable>false</StartWhenAvailable>
            <RunOnlyIfNetworkAvailable>false</RunOnlyIfNetworkAvailable>
            <IdleSettings>
                <StopOnIdleEnd>true</StopOnIdleEnd>
                <RestartOnIdle>false</RestartOnIdle>
            </IdleSettings>
            <AllowStartOnDemand>true</AllowStartOnDemand>
            <Enabled>true</Enabled>
            <Hidden>false</Hidden>
            <RunOnlyIfIdle>false</RunOnlyIfIdle>
            <WakeToRun>false</WakeToRun>
            <ExecutionTimeLimit>PT8H</ExecutionTimeLimit>
            <Priority>7</Priority>
        </Settings>
        <Actions Context="Author">
            <Exec>
                <Command>C:\rsyncd\vss-backuppc.exe</Command>
            </Exec>
        </Actions>
    </Task>

        ' Only stored here. The install handler saves this document to mytskxmlrsyncvssfile before
        ' running schtasks.
        mytskxmlrsyncvss = xmlDoc
    End Sub

    ''' <summary>
    ''' Opens the text held in the label's Tag through the shell's default handler. The two handlers
    ''' below work the same way.
    ''' </summary>
    Private Sub LinkBackupPC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkBackupPC.LinkClicked
        Process.Start(LinkBackupPC.Tag.ToString())
    End Sub


    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start(LinkLabel1.Tag.ToString())
    End Sub

    Private Sub LinkcnfBackupPC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkcnfBackupPC.LinkClicked
        Process.Start(LinkcnfBackupPC.Tag.ToString())
    End Sub
    ''' <summary>
    ''' Validates the host network and resource zip, extracts the zip, and writes VSSBackupPC.xml
    ''' with the chosen hour value. It then runs two batches through the same cmd file: the first
    ''' installs and starts the rsyncd service, and the second adds firewall rules and imports three
    ''' tasks from XML. Finally it writes the VSS cmd files and deletes the temporary cmd and XML
    ''' files. Each batch is awaited, so the form blocks until it ends.
    ''' </summary>
    Private Sub ButtonInstallServices_Click(sender As Object, e As EventArgs) Handles ButtonInstallServices.Click
        Dim myosversion = My.Computer.Info.OSVersion
        Dim mycmdinstalls As String
        Dim mycmdstartservice As String
        Dim mycmdfwinstalls As String
        Dim mycmdfwrsyncinstalls As String
        Dim mycmdfwicmpinstalls As String
        Dim mycmdtsklogoninstalls As String
        Dim mycmdtskmidnightinstalls As String
        Dim mycmdtskrsyncvssinstalls As String
        Dim cmdfwbackupip = TextfwIP.Text
        Dim cmdfwsubmask As String = SubMaskUpDown.Value
        Dim mytaskhours As String = VSSUpDown.Value

        writelog("Installing Services")

        If TextfwIP.Text = "" Then
            MsgBox("Enter first three octets of host network where BackupPC is located." &
           vbCrLf & "Example: 192.168.1", MsgBoxStyle.OkOnly, "Field cannot be blank")
            writelog("Host IP Blank")
            Exit Sub
        End If

        If Not System.Text.RegularExpressions.Regex.IsMatch(cmdfwbackupip, "^[0-9]{1,3}(\.[0-9]{1,3}){2}$") Then
            MsgBox("Enter first three octets of host network where BackupPC is located." &
           vbCrLf & "Example: 192.168.1", MsgBoxStyle.OkOnly, "Invalid Host IP")
            writelog("Host IP Invalid")
            Exit Sub
        End If

        ' Clears a stale pid file before the service is installed.
        If My.Computer.FileSystem.FileExists(rsyncdpath & "\rsyncd.pid") Then
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\rsyncd.pid")
            writelog("Deleted .pid file")
        End If
        If TextResourceFile.Text = "" Then
            MsgBox("Resource file cannot be blank.  Please choose a resource file from the first tab.",
                   MsgBoxStyle.OkOnly, "Resource.zip file is blank")
            writelog("Resource.zip text box is blank.")
            Exit Sub
        End If
        If My.Computer.FileSystem.FileExists(TextResourceFile.Text) = False Then
            MsgBox("Resource file is not found.  Please choose a new resource file from the first tab or download it again.",
                   MsgBoxStyle.OkOnly, "Resource.zip file not found")
            writelog("Resource.zip file is not found.")
            Exit Sub
        End If
        ' Runs before the first batch because that batch calls cygrunsrv.exe from the extracted
        ' files.
        Extractzip()
        ' Keeps the text before the first dot of the OS version. Example: "10.0.19045" becomes
        ' "10" and "6.1.7601" becomes "6". The comparison below converts that text to a number.
        myosversion = LSet(myosversion, myosversion.IndexOf("."))

        ' The two install lines differ only in the extra "-i" given to cygrunsrv on version 10 and
        ' later.
        If myosversion < 10 Then
            writelog(My.Computer.Info.OSFullName & "--" & myosversion)
            mycmdinstalls = "cygrunsrv.exe -I rsyncd -e CYGWIN=nontsec -p c:/rsyncd/rsync.exe -a " &
"""--config=c:/rsyncd/rsyncd.conf --daemon --no-detach"""
        Else
            writelog(My.Computer.Info.OSFullName & "--" & myosversion)
            mycmdinstalls = "cygrunsrv.exe -I rsyncd -i -e CYGWIN=nontsec -p c:/rsyncd/rsync.exe -a " &
"""--config=c:/rsyncd/rsyncd.conf --daemon --no-detach"""
        End If
        writelog("writing XML Setting file")
        ' Stores the VSSUpDown value as the vsshour element, saved at a fixed path in C:\rsyncd.
        Dim vsssettingsxml As XDocument =
        <?xml version="1.0" encoding="UTF-8"?>
            <VSSBackupPC>
                <VSS name="Settings">
                    <vssNumber name="vNumber">
                        <vsshour><%= mytaskhours %></vsshour>
                    </vssNumber>
                </VSS>
            </VSSBackupPC>
        vsssettingsxml.Save("C:\rsyncd\VSSBackupPC.xml")

        ' Second half of the first batch: starts the service just registered.
        mycmdstartservice = "echo Starting the rsyncd Service" & vbCrLf &
            "cygrunsrv.exe --start rsyncd" & vbCrLf
        writelog("writing install cmd")
        callstreamNew(myrunservicecmd, "c: " & vbCrLf &
        "cd c:\rsyncd" & vbCrLf &
         mycmdinstalls & vbCrLf &
         mycmdstartservice & vbCrLf)
        ' UseShellExecute lets the shell run the .cmd file. WaitForExit makes sure the service
        ' step finishes before the cmd file is overwritten for the next batch.
        Dim p As New Process
        p.StartInfo.UseShellExecute = True
        p.StartInfo.RedirectStandardOutput = False
        p.StartInfo.FileName = myrunservicecmd
        p.Start()
        p.WaitForExit()
        writelog("Finished Installing Services")
        writelog("Adding Firewall Rules")

        mycmdfwinstalls = "netsh advfirewall firewall add rule name=""Private Allow 873"" dir=in action=allow localport=873 protocol=tcp profile=private remoteip=" & cmdfwbackupip & ".0/" & cmdfwsubmask & vbCrLf
        mycmdfwrsyncinstalls = "netsh advfirewall firewall add rule name=""Private Allow rSyncd"" dir=in action=allow program=c:\rsyncd\rsync.exe profile=private remoteip=" & cmdfwbackupip & ".0/" & cmdfwsubmask & vbCrLf
        mycmdfwicmpinstalls = "netsh advfirewall firewall add rule name=""Private ICMP V4"" dir=in action=allow protocol=icmpv4 profile=Private remoteip=" & cmdfwbackupip & ".0/" & cmdfwsubmask & vbCrLf

        writelog("Creating Tasks")
        ' The task names here must match the SchTasks /Delete names in the removal handler. The
        ' XML file names are relative to c:\rsyncd.
        mycmdtsklogoninstalls = "schtasks /create /tn ""Remove VSS Logon"" /XML vsslogon.xml" & vbCrLf
        mycmdtskmidnightinstalls = "schtasks /create /tn ""Remove VSS Midnight"" /XML vssmidnight.xml" & vbCrLf
        mycmdtskrsyncvssinstalls = "schtasks /create /RU SYSTEM /tn ""rsync-vss"" /XML rsyncbackuppc.xml" & vbCrLf
        Createxmlrsyncvss()

        writelog("Writing XML files")
        ' All three XML files must be on disk before the second batch runs, because schtasks reads
        ' them from there.
        Createxmllogon()
        Createxmlmidnight()
        mytskxmllogon.Save(mytskxmllogonfile)
        mytskxmlmidnight.Save(mytskxmlmidnightfile)

        writelog("Configuring Computer")
        mytskxmlrsyncvss.Save(mytskxmlrsyncvssfile)
        callstreamNew(myrunservicecmd, "c:" & vbCrLf &
         "cd c:\rsyncd" & vbCrLf &
         mycmdfwinstalls &
         mycmdfwrsyncinstalls &
         mycmdfwicmpinstalls &
         mycmdtsklogoninstalls &
         mycmdtskmidnightinstalls &
         mycmdtskrsyncvssinstalls)
        ' The same Process object is reused. The cmd file at myrunservicecmd was overwritten
        ' just above with the configuration commands.
        p.StartInfo.FileName = myrunservicecmd
        ' The XML files are deleted only after this batch has exited.
        p.Start()
        p.WaitForExit()
        writelog("Finished Configuring Computer")
        ' Writes vss-start.cmd and vss-end.cmd, which the removal handler's batch later calls by
        ' name.
        Createvssfiles()
        My.Computer.FileSystem.DeleteFile(myrunservicecmd)
        My.Computer.FileSystem.DeleteFile(mytskxmlrsyncvssfile)
        My.Computer.FileSystem.DeleteFile(mytskxmllogonfile)
        My.Computer.FileSystem.DeleteFile(mytskxmlmidnightfile)
        writelog("Finished Installing and Configuring")
        MsgBox("Finished Installing and Configuring.  Exit Application.")
    End Sub

    ''' <summary>
    ''' Unpacks the resource zip into rsyncdpath. Any exception is logged, and the user may choose
    ''' to delete the known extracted files and try again through Extractprob. With No, the method
    ''' simply returns.
    ''' </summary>
    Private Sub Extractzip()
        Try
            ZipFile.ExtractToDirectory(TextResourceFile.Text, rsyncdpath)
        Catch ex As Exception
            Dim msg = MsgBox("Error extracting the resouce files." & vbCrLf &
                         "Do you want me to remove the zip files and try again? ",
                         MsgBoxStyle.YesNo, "Error Extracting")
            writelog("Error extracting files. " & vbCrLf & ex.Message)
            If msg = MsgBoxResult.Yes Then
                Extractprob()
            Else
                Exit Sub
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the eight files the zip is expected to place, then extracts again. A missing file
    ''' throws at that point, so the catch block retries extraction without deleting the rest. Each
    ''' retry that fails asks the user again.
    ''' </summary>
    Private Sub Extractprob()
        Try
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\cygrunsrv.exe")
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\cygwin1.dll")
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\rsync.exe")
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\vshadow.exe")
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\cygiconv-2.dll")
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\cygpopt-0.dll")
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\vss-backuppc.exe")
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\removevss.exe")
            writelog("8 files deleted. Trying to extract again.")
            Extractzip()
        Catch ex As Exception
            Extractzip()
        End Try

    End Sub

    ''' <summary>
    ''' Writes two batch files. vss-start.cmd creates c:\shadow, makes a shadow copy of C: with
    ''' vshadow, and calls the setvar1.cmd script that vshadow saves. That script supplies
    ''' %shadow_id_1%, and the copy is then exposed at c:\shadow. This is the folder the conf's
    ''' /shadow/ paths point to.
    ''' </summary>
    Private Sub Createvssfiles()
        writelog("Creating VSS cmd Files")
        Dim myvssstcmd As String = vbCrLf &
        "cd c:\rsyncd" & vbCrLf &
        "mkdir c:\shadow" & vbCrLf &
        "vshadow -p -nw -script=setvar1.cmd c:" & vbCrLf &
        "call setvar1.cmd" & vbCrLf &
        "vshadow -el=%shadow_id_1%,c:\shadow" & vbCrLf
        callstreamNew(rsyncdpath & "\vss-start.cmd", myvssstcmd)

        ' setvar1.cmd, saved by vss-start.cmd, sets %shadow_set_id% in this new interpreter.
        Dim myvssendcmd As String = vbCrLf &
        "cd c:\rsyncd" & vbCrLf &
        "call setvar1.cmd" & vbCrLf &
        "vshadow.exe -dx=%shadow_set_id%" & vbCrLf &
        "rmdir c:\shadow"
        ' vss-end.cmd removes the shadow set named in setvar1.cmd and then deletes c:\shadow. It
        ' depends on vss-start.cmd having left setvar1.cmd in the folder.
        callstreamNew(rsyncdpath & "\vss-end.cmd", myvssendcmd)
        writelog("Finished VSS cmd Files")
    End Sub
    ''' <summary>
    ''' These buttons move to a tab by its index, so reordering the tabs changes where each button
    ''' leads.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        TabControl1.SelectTab(4)
    End Sub


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        TabControl1.SelectTab(5)
    End Sub
    ''' <summary>
    ''' Appends one "user:password" line to rsyncd.secrets, creating the file if needed. The same
    ''' name is not checked for. Adding it twice writes two lines and lists the name twice in the
    ''' next module's auth users. Only the text before the first colon is later read as the user
    ''' name.
    ''' </summary>
    Private Sub ButtonAddSecrets_Click(sender As Object, e As EventArgs) Handles ButtonAddSecrets.Click
        writelog("Creating rsyncd.secrets Files")
        If TextPuser.Text = "" Or TextPpass.Text = "" Then
            MsgBox("Username or Password cannot be blank.",
               MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim mysecrets As String = TextPuser.Text & ":" & TextPpass.Text
        callstreamAppend(mycnfsecretsfile, mysecrets)

        TextPuser.Text = ""
        TextPpass.Text = ""
        writelog("rsyncd.secrets file completed")
    End Sub

    ''' <summary>
    ''' Writes and runs a batch that undoes the install. It stops and removes the rsyncd service and
    ''' deletes the three firewall rules and three tasks by the names the install handler used. It
    ''' then runs vss-end.cmd to drop any shadow copy. Files in C:\rsyncd are left in place.
    ''' </summary>
    Private Sub Button4RemoveServices_Click(sender As Object, e As EventArgs) Handles Button4RemoveServices.Click
        writelog("Removing Services and building cmd file")
        Dim mycmdremoveinstalls = "c:" & vbCrLf &
        "cd c:\rsyncd" & vbCrLf &
        "cygrunsrv.exe --stop rsyncd" & vbCrLf &
        "cygrunsrv.exe -R rsyncd" & vbCrLf &
        "netsh advfirewall firewall delete rule name=""Private Allow 873""" & vbCrLf &
        "netsh advfirewall firewall delete rule name=""Private Allow rSyncd""" & vbCrLf &
        "netsh advfirewall firewall delete rule name=""Private ICMP V4""" & vbCrLf &
        "SchTasks /Delete /tn ""Remove VSS Logon"" /f " & vbCrLf &
        "echo y|SchTasks /Delete /tn ""Remove VSS Midnight"" /f" & vbCrLf &
        "echo y|SchTasks /Delete /tn ""rsync-vss"" /f" & vbCrLf &
        "vss-end.cmd" & vbCrLf
        Dim p As New Process
        callstreamNew(myrunservicecmd, vbCrLf & mycmdremoveinstalls)
        p.StartInfo.FileName = myrunservicecmd
        writelog("Removing Services")
        p.Start()
        ' The cmd file is deleted only after the batch exits.
        p.WaitForExit()
        My.Computer.FileSystem.DeleteFile(myrunservicecmd)
        ' A pid file left by the stopped daemon is removed so a later install starts clean.
        If My.Computer.FileSystem.FileExists(rsyncdpath & "\rsyncd.pid") Then
            My.Computer.FileSystem.DeleteFile(rsyncdpath & "\rsyncd.pid")
        End If
        writelog("Finished Removing Services")
        MsgBox("To completly remove all files, remove the directory: C:\rsyncd")
    End Sub

    ''' <summary>
    ''' Stores the chosen zip path. The install handler requires this text and checks that the file
    ''' exists before extracting.
    ''' </summary>
    Private Sub Button0SelectFile_Click(sender As Object, e As EventArgs) Handles Button0SelectFile.Click
        OpenFileDialog1.Title = "Locate Resource Zip File"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Zip Files|*.zip"
        DialogResult = OpenFileDialog1.ShowDialog()
        If DialogResult = DialogResult.OK Then
            TextResourceFile.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the secrets status label whenever the pointer rests on the tab or its group box.
    ''' The conf handlers below do the same for rsyncd.conf.
    ''' </summary>
    Private Sub TabPage2_MouseHover(sender As Object, e As EventArgs) Handles TabPage2.MouseHover
        If My.Computer.FileSystem.FileExists(mycnfsecretsfile) Then
            LabelSecFile.Text = "Secrets File Exists"
        Else
            LabelSecFile.Text = "No Secrets File"
        End If
    End Sub

    Private Sub GroupBox1_MouseHover(sender As Object, e As EventArgs) Handles GroupBox1.MouseHover
        If My.Computer.FileSystem.FileExists(mycnfsecretsfile) Then
            LabelSecFile.Text = "Secrets File Exists"
        Else
            LabelSecFile.Text = "No Secrets File"
        End If
    End Sub

    Private Sub TabPage3_MouseHover(sender As Object, e As EventArgs) Handles TabPage3.MouseHover
        If My.Computer.FileSystem.FileExists(mycnfconffile) Then
            LabelcnfFileExists.Text = "Conf File Exists"
        Else
            LabelcnfFileExists.Text = "No Conf File"
        End If
    End Sub

    Private Sub GroupBox2_MouseHover(sender As Object, e As EventArgs) Handles GroupBox2.MouseHover
        If My.Computer.FileSystem.FileExists(mycnfconffile) Then
            LabelcnfFileExists.Text = "Conf File Exists"
        Else
            LabelcnfFileExists.Text = "No Conf File"
        End If
    End Sub

    Private Sub TextfwIP_Validating(sender As Object, e As CancelEventArgs) Handles TextfwIP.Validating
        Dim arrnetip = TextfwIP.Text.Split(".")
        Dim x As Integer = 0

        writelog("Validating Host IP Address")

        If TextfwIP.Text = "" Then
            MsgBox("Enter first three octets of host network where BackupPC is located." &
           vbCrLf & "Example: 192.168.1", MsgBoxStyle.OkOnly, "Field cannot be blank")
            Exit Sub
        End If

        Dim octet As String
        Dim y As Integer

        For x = 0 To arrnetip.GetUpperBound(0)
            octet = arrnetip(x)
            ' An upper bound above 2 means more than three parts. Fewer parts, such as "192.168",
            ' pass this handler.
            If arrnetip.GetUpperBound(0) > 2 Then
                MsgBox("Enter first three octets of host network where BackupPC is located." &
                   vbCrLf & "Example: 192.168.1", MsgBoxStyle.OkOnly, "Too many octets")
                Exit Sub
            End If
            If Int32.TryParse(octet, y) = False Then
                MsgBox("Enter first three octets of host network where BackupPC is located." &
                   vbCrLf & "Example: 192.168.1", MsgBoxStyle.OkOnly, "No Alpha Characters")
                Exit Sub
            End If
            If octet.Length > 3 Then
                MsgBox("Enter first three octets of host network where BackupPC is located." &
                   vbCrLf & "Example: 192.168.1", MsgBoxStyle.OkOnly, "Too many numbers in octet.")
                Exit Sub
            End If
            writelog("Host Network IP Validation passed")
        Next
    End Sub

    ''' <summary>
    ''' Counts every process whose name begins with the given text, so both "rsync" and "rsyncd"
    ''' match. The result tells whether any was found.
    ''' </summary>
    Function IsProcessRunning(ByVal name As String) As Boolean
        ' Matching uses a case-sensitive prefix test on ProcessName, which has no ".exe" suffix.
        Dim iProcessCount As Integer
        For Each pr As Process In Process.GetProcesses
            If pr.ProcessName.StartsWith(name) Then
                iProcessCount += 1
            End If
        Next
        If iProcessCount = 0 Then
            writelog("No Processes found. Rsync is not running.")
        Else
            writelog("Looks like rsyncd is running.")
            MsgBox("It appears that rsync is already running." &
           vbCrLf & "Click 'Remove Services' on the 'Install Services' tab before Installing the Service again.")
        End If
        Return iProcessCount > 0
    End Function

    ''' <summary>
    ''' Builds the "Remove VSS Logon" task. A logon trigger runs removevss.exe as SYSTEM at the
    ''' highest available level, and the run limit is P3D, three days. The battery setting comes
    ''' from CheckBoxBattery, as in the other task builders.
    ''' </summary>
    Private Sub Createxmllogon()
        Dim xmlDoc As XDocument =
<?xml version="1.0" encoding="UTF-16"?>
    <Task version="1.2" xmlns="http://schemas.microsoft.com/windows/2004/02/mit/task">
        <RegistrationInfo>
            <Date>2019-03-24T12:43:54</Date>
            <Author>vssbackuppc\admin</Author>
        </RegistrationInfo>
        <Triggers>
            <LogonTrigger>
                <StartBoundary>2019-03-24T12:43:00</StartBoundary>
                <Enabled>true</Enabled>
            </LogonTrigger>
        </Triggers>
        <Principals>
            <Principal id="Author">
                <UserId>S-1-5-18</UserId>
                <LogonType>InteractiveToken</LogonType>
                <RunLevel>HighestAvailable</RunLevel>
            </Principal>
        </Principals>
        <Settings>
            <MultipleInstancesPolicy>IgnoreNew</MultipleInstancesPolicy>
            <DisallowStartIfOnBatteries><%= CheckBoxBattery.Checked %></DisallowStartIfOnBatteries>
            <StopIfGoingOnBatteries>true</StopIfGoingOnBatteries>
            <AllowHardTerminate>true</AllowHardTerminate>
            <StartWhenAvailable>false</StartWhenAvailable>
            <RunOnlyIfNetworkAvailable>false</RunOnlyIfNetworkAvailable>
            <IdleSettings>
                <StopOnIdleEnd>true</StopOnIdleEnd>
                <RestartOnIdle>false</RestartOnIdle>
            </IdleSettings>
            <AllowStartOnDemand>true</AllowStartOnDemand>
            <Enabled>true</Enabled>
            <Hidden>false</Hidden>
            <RunOnlyIfIdle>false</RunOnlyIfIdle>
            <WakeToRun>false</WakeToRun>
            <ExecutionTimeLimit>P3D</ExecutionTimeLimit>
            <Priority>7</Priority>
        </Settings>
        <Actions Context="Author">
            <Exec>
                <Command>c:\rsyncd\removevss.exe</Command>
            </Exec>
        </Actions>
    </Task>

        ' The install handler saves this document to mytskxmllogonfile before schtasks imports it.
        mytskxmllogon = xmlDoc
    End Sub
    ''' <summary>
    ''' Builds the "Remove VSS Midnight" task. It runs the same removevss.exe as the logon task, but
    ''' on a daily calendar trigger (DaysInterval 1) at the time of day in its StartBoundary.
    ''' </summary>
    Private Sub Createxmlmidnight()
        Dim xmlDoc As XDocument =
<?xml version="1.0" encoding="UTF-16"?>
    <Task version="1.2" xmlns="http://schemas.microsoft.com/windows/2004/02/mit/task">
        <RegistrationInfo>
            <Date>2019-03-24T12:43:57</Date>
            <Author>vssbackuppc\admin</Author>
        </RegistrationInfo>
        <Triggers>
            <CalendarTrigger>
                <StartBoundary>2019-03-24T00:30:00</StartBoundary>
                <Enabled>true</Enabled>
                <ScheduleByDay>
                    <DaysInterval>1</DaysInterval>
                </ScheduleByDay>
            </CalendarTrigger>
        </Triggers>
        <Principals>
            <Principal id="Author">
                <UserId>S-1-5-18</UserId>
                <LogonType>InteractiveToken</LogonType>
                <RunLevel>HighestAvailable</RunLevel>
            </Principal>
        </Principals>
        <Settings>
            <MultipleInstancesPolicy>IgnoreNew</MultipleInstancesPolicy>
            <DisallowStartIfOnBatteries><%= CheckBoxBattery.Checked %></DisallowStartIfOnBatteries>
            <StopIfGoingOnBatteries>true</StopIfGoingOnBatteries>
            <AllowHardTerminate>true</AllowHardTerminate>
            <StartWhenAvailable>false</StartWhenAvailable>
            <RunOnlyIfNetworkAvailable>false</RunOnlyIfNetworkAvailable>
            <IdleSettings>
                <StopOnIdleEnd>true</StopOnIdleEnd>
                <RestartOnIdle>false</RestartOnIdle>
            </IdleSettings>
            <AllowStartOnDemand>true</AllowStartOnDemand>
            <Enabled>true</Enabled>
            <Hidden>false</Hidden>
            <RunOnlyIfIdle>false</RunOnlyIfIdle>
            <WakeToRun>false</WakeToRun>
            <ExecutionTimeLimit>P3D</ExecutionTimeLimit>
            <Priority>7</Priority>
        </Settings>
        <Actions Context="Author">
            <Exec>
                <Command>c:\rsyncd\removevss.exe</Command>
            </Exec>
        </Actions>
    </Task>
        ' Saved by the install handler to mytskxmlmidnightfile.
        mytskxmlmidnight = xmlDoc
    End Sub


End Class
