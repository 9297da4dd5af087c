Imports System.IO
Imports DorneZo.Tools.VSS_Repairer

''' <summary>VSSRepairer.exe: configure, analyze and repair, view the log, unattended run, trial check.</summary>
Public Class VSSRepairerTests

    ''' <summary>
    ''' Folder for this instance's event log. MONO_EVENTLOG_TYPE "local:" makes Mono's EventLog
    ''' write under it, so the test can look for the "Application/VSS Repairer" source folder.
    ''' </summary>
    Private ReadOnly events As String = NewFolder()

    Public Sub New()
        Setup()
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & events)
        ' The form reads and writes its settings through this shared library object, and the
        ' configure test reads them back through it.
        cmwlib = New DorneZo.General.dalnonoLibrary
    End Sub

    ''' <summary>A data folder holding a stand-in SourceSafe database, sound or not.</summary>
    Private Shared Function DataFolder(ByVal sound As Boolean) As String
        Dim folder As String = NewFolder()
        Dim lines As String = "user" & vbTab & "admin" & vbTab & "secret" & vbLf &
            "version" & vbTab & "$/Apollo/a.txt" & vbTab & "1" & vbTab & "admin" & vbTab & "2024-01-02 10:00:00" & vbTab & vbTab & "first" & vbLf
        If Not sound Then lines &= "version" & vbTab & "$/Apollo/c.txt" & vbTab & "x" & vbTab & "admin" & vbTab & "2024-01-02 10:00:00" & vbTab & vbTab & "broken" & vbLf &
            "checkout" & vbTab & "$/Apollo/b.txt" & vbTab & "admin" & vbTab & "2024-01-03 10:00:00" & vbTab & "1" & vbTab & "work" & vbLf
        File.WriteAllText(Path.Combine(folder, "database.txt"), lines)
        Directory.CreateDirectory(Path.Combine(folder, "backup"))
        Return folder
    End Function

    ''' <summary>
    ''' The folder field and the folder box get the same path, so either may be read. analyzecommand
    ''' points at analyze.exe under stubs/bin.
    ''' </summary>
    Private Shared Function Repairer(ByVal folder As String) As frmMain
        Dim form As New frmMain
        form.datafolder = folder
        form.txtDataFolder.Text = folder
        form.txtEmail.Text = "admin@example.com"
        form.txtSMTP.Text = "localhost"
        analyzecommand = Path.Combine(RootFolder, "stubs", "bin", "analyze.exe")
        Return form
    End Function

    <Fact>
    Public Sub ConfigureStoresTheDataFolderMailAndServer()
        Dim form As New frmMain
        Dim folder As String = NewFolder()
        Dim browse As Action(Of Form) = Sub(dialog)
                                            ' Sets the folder on the FolderBrowserDialog behind
                                            ' the shown form and returns OK, as if the user had
                                            ' picked it.
                                            DirectCast(Member(dialog, "owner"), FolderBrowserDialog).SelectedPath = folder
                                            dialog.DialogResult = DialogResult.OK
                                        End Sub
        Using New Dialogs(browse)
            Invoke(form, "cmdBrowse_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(folder, form.txtDataFolder.Text)
        form.txtDataFolder.Text = "/vss/data"
        ' Each Validated handler stores its box under the VSSRepairer key. Once all three are
        ' stored, cmdAccept is expected to be enabled.
        Invoke(form, "txtDataFolder_Validated", Nothing, EventArgs.Empty)
        form.txtEmail.Text = "admin@example.com"
        Invoke(form, "txtEmail_Validated", Nothing, EventArgs.Empty)
        form.txtSMTP.Text = "localhost"
        Invoke(form, "txtSMTP_Validated", Nothing, EventArgs.Empty)
        Dim stored(2) As String
        cmwlib.RegistryRead(stored(0), "VSSRepairer", "DataFolder", "")
        cmwlib.RegistryRead(stored(1), "VSSRepairer", "Email", "")
        cmwlib.RegistryRead(stored(2), "VSSRepairer", "SMTP", "")
        Assert.Equal({"/vss/data", "admin@example.com", "localhost"}, stored)
        Assert.True(form.cmdAccept.Enabled)

        ' A folder typed and accepted with Enter (the form's AcceptButton) is the one analyzed.
        Dim typed As String = DataFolder(True)
        ' Repairer is given a different empty folder, and the e-mail box is cleared. Exactly one
        ' backup.sav.* folder inside typed proves that the typed folder, not the preset one, was
        ' analyzed.
        form = Repairer(NewFolder())
        ShowWithoutLoad(form, "main_Load")
        form.txtEmail.Text = String.Empty
        form.ActiveControl = form.txtDataFolder
        form.txtDataFolder.Text = typed
        form.AcceptButton.PerformClick()
        Assert.Single(Directory.GetDirectories(typed, "backup.sav.*"))
        form.Close()
    End Sub

    <Fact>
    Public Sub AnalyzeReportsASoundFolderRepairsAFaultyOneAndTheLogOpens()
        Dim sound As String = DataFolder(True)
        Dim form As frmMain = Repairer(sound)
        Using sink As New SmtpSink
            ' A sound folder is expected to produce an OK mail, one backup.sav.* folder, the
            ' accept button renamed "Report" and a "VSS Repairer" event source.
            Invoke(form, "cmdStart_Click", Nothing, EventArgs.Empty)
            Assert.Contains(" OK on date", sink.Wait(1)(0))
        End Using
        Assert.Single(Directory.GetDirectories(sound, "backup.sav.*"))
        Assert.Equal("Report", form.cmdAccept.Text)
        Assert.True(Directory.Exists(Path.Combine(events, "Application", "VSS Repairer")))

        Dim tools As String = NewFolder()
        Dim record As String = Path.Combine(tools, "opened")
        ' The editor script copies the file it is given to "opened". EDITOR and the PATH with
        ' stubs/bin first are set, so the next start click, now acting as Report, opens the log
        ' through it.
        File.WriteAllText(Path.Combine(tools, "editor"), "#!/bin/sh" & vbLf & "cat ""$1"" > " & record & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(tools, "editor")).WaitForExit()
        Environment.SetEnvironmentVariable("EDITOR", Path.Combine(tools, "editor"))
        Environment.SetEnvironmentVariable("PATH", Path.Combine(RootFolder, "stubs", "bin") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Invoke(form, "cmdStart_Click", Nothing, EventArgs.Empty)
        Assert.Contains("No errors or inconsistencies found.", File.ReadAllText(record))

        ' The first pass logs the faults and removes their records, keeping the database as it was;
        ' the second finds none.
        Dim faulty As String = DataFolder(False)
        Using sink As New SmtpSink
            Invoke(Repairer(faulty), "cmdStart_Click", Nothing, EventArgs.Empty)
            Assert.Contains(" OK on date", sink.Wait(1)(0))
        End Using
        ' Sorting the paths puts the first pass's log before the second's. The data file ends with
        ' 2 lines while the copy next to the first log keeps all 4.
        Dim logs() As String = Directory.GetFiles(faulty, "analyze.log", SearchOption.AllDirectories).OrderBy(Function(name) name).ToArray
        Dim first As String = File.ReadAllText(logs(0))
        Assert.Contains("Line 3: the version of $/Apollo/c.txt is damaged.", first)
        Assert.Contains("Line 4: $/Apollo/b.txt is checked out but has no version.", first)
        Assert.Contains("Line 4: fixed, the record was removed.", first)
        Assert.Contains("No errors or inconsistencies found.", File.ReadAllText(logs(1)))
        Assert.Equal(2, File.ReadAllLines(Path.Combine(faulty, "database.txt")).Length)
        Assert.Equal(4, File.ReadAllLines(Path.Combine(Path.GetDirectoryName(logs(0)), "database.txt")).Length)

        ' A database that can't be opened is not repaired.
        Using sink As New SmtpSink
            ' An empty folder has no database.txt. The mail must report unresolved errors and name
            ' analyze.log.
            Invoke(Repairer(NewFolder()), "cmdStart_Click", Nothing, EventArgs.Empty)
            Dim mail As String = sink.Wait(1)(0)
            Assert.Contains("has unresolved errors", mail)
            Assert.Contains("analyze.log", mail)
        End Using
    End Sub

    <Fact>
    Public Sub StartFindsTheAnalyzerAndAnUnattendedRunAnalyzesNotifiesAndCloses()
        ' The SourceSafe installation that GetSourceSafe finds: ProductDir with win32\ANALYZE.EXE.
        Dim product As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(product, "win32"))
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\VisualStudio\6.0\Setup\Microsoft Visual SourceSafe").SetValue("ProductDir", product)
        Dim folder As String = DataFolder(True)
        Dim form As frmMain = Repairer(folder)
        ' Not there yet: the user chooses it, its name in capitals as it is installed.
        Dim chosen As String = Path.Combine(NewFolder(), "ANALYZE.EXE")
        ' Autostart = 0 means an attended run. The first answer is an OK to a message and the
        ' second picks the copied ANALYZE.EXE, after which analyzecommand must be that path.
        File.Copy(analyzecommand, chosen)
        Autostart = 0
        Using answers As New Dialogs(DialogResult.OK, Dialogs.ChooseFile(chosen))
            Invoke(form, "StartAnalyzer")
            Assert.Equal(2, answers.Seen.Count)
        End Using
        Assert.Equal(chosen, analyzecommand)
        Assert.True(form.cmdAccept.Enabled)
        ' Links the ANALYZE.EXE under ProductDir to the one in stubs/bin. The arguments field is
        ' set by reflection to only the program name, and this run is expected to send the OK mail
        ' and close the form.
        Mono.Unix.UnixFileSystemInfo.GetFileSystemEntry(Path.Combine(RootFolder, "stubs", "bin", "analyze.exe")).CreateSymbolicLink(Path.Combine(product, "win32", "ANALYZE.EXE"))
        form.GetType.GetField("arguments", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(form, New String() {"VSSRepairer.exe"})
        Dim closed As Boolean = False
        AddHandler form.Closed, Sub() closed = True
        ' Creating the handle first lets Close run on a real window and raise Closed.
        Assert.NotEqual(IntPtr.Zero, form.Handle)
        Using sink As New SmtpSink
            Invoke(form, "StartAnalyzer")
            Assert.Contains(" OK on date", sink.Wait(1)(0))
        End Using
        Assert.True(closed)
    End Sub

    <Fact>
    Public Sub TrialCheckRefusesToRun()
        Dim folder As String = DataFolder(True)
        ' A stored data folder gives a run something to analyze. An empty set of backup.sav.*
        ' folders there shows the trial check stopped the run before any analysis.
        cmwlib.RegistryWrite(folder, "VSSRepairer", "DataFolder")
        Dim form As New frmMain
        Using answers As New Dialogs(DialogResult.Cancel, DialogResult.OK)
            form.Show()
            Assert.StartsWith("Trial version of VSS Repairer is not available", answers.Seen(1))
        End Using
        AbsorbExit()
        Assert.Empty(Directory.GetDirectories(folder, "backup.sav.*"))
    End Sub

End Class
