Imports System.IO
Imports DorneZo.DALNONO.VSSLoader

''' <summary>VSSLoader fills the library tables from a stand-in SourceSafe database.</summary>
Public Class VSSLoaderTests

    Public Sub New()
        Setup()
    End Sub

    ''' <summary>
    ''' A stand-in SourceSafe database of two projects (one with a subproject), three files, six
    ''' versions (one a label) and a checkout, with the settings pointing at it.
    ''' </summary>
    Private Sub UseSourceSafe(ByVal database As String, ByVal password As String)
        ' database.txt is tab-separated. A version line holds path, version, user, timestamp,
        ' label (empty except b.vb version 3) and comment. The checkout line holds path, user,
        ' timestamp, version and comment. srcsafe.ini is left empty beside it.
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "srcsafe.ini"), String.Empty)
        File.WriteAllLines(Path.Combine(folder, "database.txt"), New String() {
            "# stand-in SourceSafe database",
            "user" & vbTab & "Admin" & vbTab & "secret",
            "version" & vbTab & "$/Alpha/main.vb" & vbTab & "1" & vbTab & "Admin" & vbTab & "2024-01-02 10:00:00" & vbTab & vbTab & "first",
            "version" & vbTab & "$/Alpha/main.vb" & vbTab & "2" & vbTab & "Ann" & vbTab & "2024-01-03 11:00:00" & vbTab & vbTab & "fixed",
            "version" & vbTab & "$/Alpha/Docs/read.txt" & vbTab & "1" & vbTab & "Ann" & vbTab & "2024-01-04 09:00:00" & vbTab & vbTab & "notes",
            "version" & vbTab & "$/Beta/b.vb" & vbTab & "1" & vbTab & "Bob" & vbTab & "2024-02-01 08:00:00" & vbTab & vbTab & "start",
            "version" & vbTab & "$/Beta/b.vb" & vbTab & "2" & vbTab & "Bob" & vbTab & "2024-02-02 08:00:00" & vbTab & vbTab & "more",
            "version" & vbTab & "$/Beta/b.vb" & vbTab & "3" & vbTab & "Bob" & vbTab & "2024-02-03 08:00:00" & vbTab & "v1.0" & vbTab & "release",
            "checkout" & vbTab & "$/Beta/b.vb" & vbTab & "Ann" & vbTab & "2024-02-04 12:00:00" & vbTab & "3" & vbTab & "editing"})
        UseDatabase(database)
        Dim settings As New DorneZo.General.dalnonoUserSettings("4.0.0")
        settings.SSIni = Path.Combine(folder, "srcsafe.ini")
        ' The user name is lower case while the file stores "Admin", yet the first test expects
        ' loading with "secret" to succeed.
        settings.SSUserName = "admin"
        settings.SSPassword = password
    End Sub

    <Fact>
    Public Sub LoadsTheSourceSafeHistoryAndReplacesItOnTheNextRun()
        ' The old row $/Old/gone.txt must be gone after each run. tbl_index keeps one row per
        ' file, carrying the newest version's user and comment; for main.vb that is version 2,
        ' "fixed".
        Dim database As String = NewDatabase("insert into tbl_index (Spec) values ('$/Old/gone.txt')")
        UseSourceSafe(database, "secret")
        ' Running twice shows that a load replaces the tables rather than appending: the counts
        ' stay at 3 index rows, 6 log rows and 1 lock row.
        For run As Integer = 1 To 2
            Using loader As New frmvssLoader
                loader.ShowDialog()
            End Using
            Dim index As DataTable = Query(database, "select Spec, User, Comment from tbl_index order by Spec")
            Assert.Equal(3, index.Rows.Count)
            Assert.Equal(New Object() {"$/Alpha/Docs/read.txt", "Ann", "notes"}, index.Rows(0).ItemArray)
            Assert.Equal(New Object() {"$/Alpha/main.vb", "Ann", "fixed"}, index.Rows(1).ItemArray)
            Assert.Equal(New Object() {"$/Beta/b.vb", "Bob", "release"}, index.Rows(2).ItemArray)
            ' count(*) comes back as a Long, hence 6L; the Version column in tbl_lock is compared
            ' as 3L for the same reason.
            Assert.Equal(6L, Query(database, "select count(*) from tbl_log").Rows(0)(0))
            Assert.Equal("v1.0", Query(database, "select Label from tbl_log where Spec = '$/Beta/b.vb' and Version = 3").Rows(0)(0))
            Dim lock As DataTable = Query(database, "select Spec, Version, User, Comment from tbl_lock")
            Assert.Single(lock.Rows)
            Assert.Equal(New Object() {"$/Beta/b.vb", 3L, "Ann", "editing"}, lock.Rows(0).ItemArray)
        Next
    End Sub

    <Fact>
    Public Sub WrongPasswordIsReportedAndTheTablesStay()
        Dim database As String = NewDatabase("insert into tbl_index (Spec) values ('$/Old/kept.txt')",
                                             "insert into tbl_log (Spec, Version) values ('$/Old/kept.txt', 1)")
        UseSourceSafe(database, "wrong")
        ' The loader itself is shown modally: it is left to close on its own.
        Using answers As New Dialogs(DialogResult.None, DialogResult.OK)
            Using loader As New frmvssLoader
                loader.ShowDialog()
            End Using
            Assert.Contains("Invalid SourceSafe user name or password.", answers.Seen)
        End Using
        ' After the failed login both tables are untouched: the kept index row is still there and
        ' tbl_log still has its single row.
        Assert.Equal("$/Old/kept.txt", Query(database, "select Spec from tbl_index").Rows(0)(0))
        Assert.Equal(1L, Query(database, "select count(*) from tbl_log").Rows(0)(0))
    End Sub

End Class
