Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What every test needs: a registry of its own, the programs' Resources and help beside the
''' test host, a database made from the schema, answers to modal dialogs and an SMTP sink.
''' </summary>
Public Module Harness

    ''' <summary>The folder the suite builds into (bin/ at the root).</summary>
    Public ReadOnly BinFolder As String = Path.GetDirectoryName(New Uri(GetType(Harness).Assembly.CodeBase).LocalPath)
    Public ReadOnly RootFolder As String = Path.GetDirectoryName(BinFolder)
    Private ready As Boolean = False

    ''' <summary>
    ''' The programs look for Resources\, help\ and their siblings under Application.StartupPath,
    ''' which is the test host's folder here: those are linked there from bin/.
    ''' </summary>
    Public Sub Setup()
        If ready Then Return
        ready = True
        ' Mono keeps the registry in files: the user's under $HOME/.mono/registry, the machine's
        ' under MONO_REGISTRY_PATH. Both go to a temporary home, for this process and the programs
        ' it starts.
        Dim home As String = NewFolder()
        Environment.SetEnvironmentVariable("HOME", home)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(home, "machine"))
        ' As in the start commands: a program started as StartupPath & "\X.exe" finds its libraries.
        Environment.SetEnvironmentVariable("MONO_PATH", BinFolder)
        Dim store As Type = GetType(Microsoft.Win32.RegistryKey).Assembly.GetType("Microsoft.Win32.KeyHandler")
        store.GetField("user_store", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Path.Combine(home, ".mono", "registry"))
        store.GetField("machine_store", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Path.Combine(home, "machine"))
        For Each entry As String In Directory.GetFileSystemEntries(BinFolder)
            Dim name As String = Path.GetFileName(entry)
            If Not (name = "Resources" Or name = "help" Or name.EndsWith(".exe")) Then Continue For
            Dim link As New Mono.Unix.UnixSymbolicLinkInfo(Path.Combine(Application.StartupPath, name))
            If link.Exists AndAlso Not link.IsSymbolicLink Then Continue For
            If link.Exists Then link.Delete()
            link.CreateSymbolicLinkTo(entry)
        Next
    End Sub

    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dalnono-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>A database file made from the shipped schema, with the given rows added.</summary>
    Public Function NewDatabase(ParamArray rows() As String) As String
        Setup()
        Dim file As String = Path.Combine(NewFolder(), "dalnono.mdb")
        Execute(file, IO.File.ReadAllText(Path.Combine(RootFolder, "001_DorneZoGeneral", "sql", "dalnono.sql")))
        For Each sql As String In rows
            Execute(file, sql)
        Next
        Return file
    End Function

    Public Sub Execute(ByVal file As String, ByVal sql As String)
        Using cn As New SqliteConnection("Data Source=" & file)
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Query(ByVal file As String, ByVal sql As String) As DataTable
        Dim table As New DataTable
        Using cn As New SqliteConnection("Data Source=" & file)
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                table.Load(cmd.ExecuteReader())
            End Using
        End Using
        Return table
    End Function

    ''' <summary>Stores the connection as frmConnection saves it, for the file database.</summary>
    Public Sub UseDatabase(ByVal file As String)
        Setup()
        Dim settings As New DorneZo.General.dalnonoLibrary
        settings.RegistryWrite("Access", "DALNONO", "Server")
        settings.RegistryWrite(file, "DALNONO", "Database")
        settings.RegistryWrite("Microsoft.Jet.OLEDB.4.0", "DALNONO", "Provider")
    End Sub

    Public Function Connection(ByVal file As String) As String
        Return "Persist Security Info=False;Data Source=" & file & ";Provider=Microsoft.Jet.OLEDB.4.0"
    End Function

    ''' <summary>
    ''' A Load that stopped at its licence check called Application.Exit, whose quit message would
    ''' end the next modal loop at once: this loop takes it (or is closed when there is none).
    ''' </summary>
    Public Sub AbsorbExit()
        Using New Dialogs(DialogResult.Cancel)
            Dim absorber As New Form
            absorber.ShowDialog()
            absorber.Dispose()
        End Using
    End Sub

    ''' <summary>Shows the window as its user sees it, without the Load that stops at the licence check.</summary>
    Public Sub ShowWithoutLoad(ByVal form As Form, ByVal load As String)
        RemoveHandler form.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), form, load), EventHandler)
        form.Show()
    End Sub

    ''' <summary>Lets the form's events run until done, for 15 seconds at the most.</summary>
    Public Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(15)
        Do Until done() Or Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Ids of this process's children whose command line names the program.</summary>
    Public Function Children(ByVal program As String) As List(Of Integer)
        Dim ids As New List(Of Integer)
        For Each folder As String In Directory.GetDirectories("/proc")
            Try
                If File.ReadAllText(folder & "/cmdline").Contains(program) AndAlso File.ReadAllText(folder & "/stat").Split(" "c)(3) = CStr(Process.GetCurrentProcess.Id) Then
                    ids.Add(CInt(Path.GetFileName(folder)))
                End If
            Catch ex As Exception
            End Try
        Next
        Return ids
    End Function

    ''' <summary>Calls a handler or method by name, private ones included.</summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim type As Type = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType)
        Dim instance As Object = If(TypeOf target Is Type, Nothing, target)
        Do
            For Each method As MethodInfo In type.GetMethods(flags Or BindingFlags.DeclaredOnly)
                If method.Name = name AndAlso method.GetParameters.Length = args.Length Then
                    Try
                        Return method.Invoke(instance, args)
                    Catch ex As TargetInvocationException
                        Throw ex.InnerException
                    End Try
                End If
            Next
            type = type.BaseType
        Loop While type IsNot Nothing
        Throw New MissingMethodException(name)
    End Function

    ''' <summary>Reads a field or property by name, private ones included.</summary>
    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim type As Type = target.GetType
        Do
            Dim field As FieldInfo = type.GetField(name, flags)
            If field IsNot Nothing Then Return field.GetValue(target)
            Dim prop As PropertyInfo = type.GetProperty(name, flags)
            If prop IsNot Nothing Then Return prop.GetValue(target, Nothing)
            type = type.BaseType
        Loop While type IsNot Nothing
        Throw New MissingMemberException(name)
    End Function

End Module

''' <summary>
''' Answers the modal dialogs a handler opens, in order: each answer is a DialogResult, or an
''' Action(Of Form) that fills the dialog and closes it. Records the text of every dialog seen
''' (a message box's message, else the form's caption).
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly answers As New Queue(Of Object)
    Private ReadOnly handled As New List(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray answerList() As Object)
        For Each answer As Object In answerList
            answers.Enqueue(answer)
        Next
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        ' A dialog that closed may open again (a file dialog keeps its form): answer it anew.
        handled.RemoveAll(Function(shown) Not shown.Visible)
        For Each form As Form In New ArrayList(Application.OpenForms)
            If Not form.Modal OrElse handled.Contains(form) OrElse Not form.Visible Then Continue For
            handled.Add(form)
            Dim message As FieldInfo = form.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Seen.Add(If(message Is Nothing, form.Text, CStr(message.GetValue(form))))
            Dim answer As Object = If(answers.Count > 0, answers.Dequeue(), DialogResult.Cancel)
            If TypeOf answer Is DialogResult Then
                form.DialogResult = DirectCast(answer, DialogResult)
            Else
                ' Later, from the dialog's own loop: this tick may not run while the action waits on
                ' a dialog of its own.
                form.BeginInvoke(DirectCast(answer, Action(Of Form)), form)
            End If
        Next
    End Sub

    ''' <summary>An answer for a file dialog: types the path and presses Open (or Save).</summary>
    Public Shared Function ChooseFile(ByVal path As String) As Action(Of Form)
        Return Sub(form)
                   Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
                   Dim dialog As Object = form.GetType.GetField("owner", flags).GetValue(form)
                   DirectCast(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = path
                   DirectCast(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub

End Class

''' <summary>An SMTP sink on this machine that keeps each message it is sent.</summary>
Public Class SmtpSink
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly listener As TcpListener

    Public Sub New()
        listener = New TcpListener(IPAddress.Loopback, 25)
        listener.Start()
        listener.BeginAcceptTcpClient(AddressOf Accept, Nothing)
    End Sub

    Private Sub Accept(ByVal result As IAsyncResult)
        Dim client As TcpClient
        Try
            client = listener.EndAcceptTcpClient(result)
        Catch
            Return
        End Try
        listener.BeginAcceptTcpClient(AddressOf Accept, Nothing)
        Using client
            Dim stream As NetworkStream = client.GetStream
            Dim reader As New StreamReader(stream)
            Dim writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim message As New Text.StringBuilder
            writer.WriteLine("220 localhost")
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Dim verb As String = line.ToUpperInvariant
                If verb.StartsWith("DATA") Then
                    writer.WriteLine("354 go on")
                    Do
                        line = reader.ReadLine()
                        If line Is Nothing OrElse line = "." Then Exit Do
                        message.AppendLine(line)
                    Loop
                    SyncLock Messages
                        Messages.Add(message.ToString)
                    End SyncLock
                    message.Clear()
                    writer.WriteLine("250 kept")
                ElseIf verb.StartsWith("QUIT") Then
                    writer.WriteLine("221 bye")
                    Exit Do
                ElseIf verb.StartsWith("EHLO") Then
                    writer.WriteLine("250 localhost")
                Else
                    writer.WriteLine("250 ok")
                End If
            Loop
        End Using
    End Sub

    ''' <summary>Waits a little for the mail of a send that may still be on its way.</summary>
    Public Function Wait(ByVal count As Integer) As List(Of String)
        Dim deadline As Date = Date.Now.AddSeconds(10)
        Do While Messages.Count < count And Date.Now < deadline
            Threading.Thread.Sleep(50)
        Loop
        Return Messages
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub

End Class
