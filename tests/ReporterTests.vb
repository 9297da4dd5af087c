Imports DorneZo.DALNONO.Reporter

''' <summary>
''' DALNONOReporter.exe: the main form lists the eight reports and shows the chosen one
''' in the viewer stand-in with the rows it is about, on a database made from the schema.
''' </summary>
Public Class ReporterTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the report browser. Loaded points the stored settings at a new database, runs
    ''' frmMain_Load and expects no message box, and Shown picks a report by name and reads back the
    ''' DataTable bound to the viewer's grid. Each test then checks which rows a report returns. The
    ''' form field is shared by the helpers and disposed after each test through IDisposable.
    ''' </summary>
    Private form As frmMain

    Public Sub New()
        Setup()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
    End Sub

    ''' <summary>The form after its Load, with no dialog shown.</summary>
    Private Function Loaded(ByVal file As String) As frmMain
        UseDatabase(file)
        ' The reports are of the stored project (another test may have stored another).
        Dim settings As New DorneZo.General.dalnonoUserSettings("4")
        settings.Project = "Default"
        form = New frmMain
        Using answers As New Dialogs()
            Invoke(form, "frmMain_Load", Nothing, EventArgs.Empty)
            Assert.Empty(answers.Seen)
        End Using
        ' Every one of the eight reports must be listed before any is chosen.
        Assert.Equal(8, form.lstReports.Items.Count)
        Return form
    End Function

    ''' <summary>Chooses the report by name; answers the viewer's rows as "a|b" of the columns.</summary>
    Private Function Shown(ByVal report As String, ParamArray columns() As String) As String()
        ' Selecting the item is what rebinds the grid, so its DataSource is read straight after.
        form.lstReports.SelectedItem = report
        Dim rows As DataTable = CType(form.crvReport.Grid.DataSource, DataTable)
        ' Each row becomes its chosen columns joined by "|", in the order given. Convert.ToString
        ' turns a DBNull into an empty string, so a missing value still gives a field.
        Return rows.Rows.Cast(Of DataRow).Select(Function(row) String.Join("|", columns.Select(Function(column) Convert.ToString(row(column))))).ToArray
    End Function

    <Fact>
    Public Sub LibraryReportsShowTheFilesCheckoutsAndVersions()
        ' Two indexed files, three logged versions and one lock. MasterIndex lists the files, the
        ' label and date reports list every version, and the lock reports list only the locked
        ' version.
        Loaded(NewDatabase(
            "INSERT INTO TBL_INDEX VALUES ('$/A/one.vb', 'Bob', '2024-01-09 10:00:00', 'release')",
            "INSERT INTO TBL_INDEX VALUES ('$/A/two.vb', 'Ann', '2024-01-03 10:00:00', 'start')",
            "INSERT INTO TBL_LOG VALUES ('$/A/one.vb', 1, 'Ann', '2024-01-02 10:00:00', '', 'first')",
            "INSERT INTO TBL_LOG VALUES ('$/A/one.vb', 2, 'Bob', '2024-01-09 10:00:00', 'v1.0', 'release')",
            "INSERT INTO TBL_LOG VALUES ('$/A/two.vb', 1, 'Ann', '2024-01-03 10:00:00', '', 'start')",
            "INSERT INTO TBL_LOCK VALUES ('$/A/two.vb', 1, 'Bob', '2024-01-10 10:00:00', '', 'editing')"))
        Assert.Equal({"$/A/one.vb", "$/A/two.vb"}, Shown("MasterIndex", "Spec"))
        Dim versions As String() = {"$/A/one.vb|1|Ann", "$/A/one.vb|2|Bob", "$/A/two.vb|1|Ann"}
        For Each report As String In {"LabelBreakdown", "ModifiedByDay", "ModifiedByWeek"}
            Assert.Equal(versions, Shown(report, "Spec", "Version", "User"))
        Next
        For Each report As String In {"LockedItems", "LockedByUser"}
            Assert.Equal({"$/A/two.vb|1|Bob"}, Shown(report, "Spec", "Version", "User"))
        Next
    End Sub

    <Fact>
    Public Sub RequestReportsShowTheRequestsOfTheProject()
        Loaded(NewDatabase(
            "INSERT INTO TBL_CHANGE (Project, Title, Phase, TargetRelease) VALUES ('Default', 'First', 'Design', '1.0')",
            "INSERT INTO TBL_CHANGE (Project, Title, Phase, TargetRelease) VALUES ('Default', 'Second', 'Build', '2.0')",
            "INSERT INTO TBL_CHANGE (Project, Title, Phase, TargetRelease) VALUES ('Other', 'Elsewhere', 'Design', '1.0')"))
        For Each report As String In {"PhaseAnalysis", "ReleaseBreakdown"}
            ' The rows are sorted so that the check does not depend on the report's row order; the
            ' row of Other is not reported.
            Assert.Equal({"First|Design|1.0", "Second|Build|2.0"}, Shown(report, "Title", "Phase", "TargetRelease").OrderBy(Function(row) row).ToArray)
        Next
    End Sub

    <Fact>
    Public Sub NoConnectionIsReportedAndNothingIsOffered()
        Dim settings As New DorneZo.General.dalnonoLibrary
        ' A blank server and database make the connection check fail, so Load shows one message
        ' and leaves the report list empty and disabled.
        settings.RegistryWrite(String.Empty, "DALNONO", "Server")
        settings.RegistryWrite(String.Empty, "DALNONO", "Database")
        form = New frmMain
        Using answers As New Dialogs(DialogResult.OK)
            Invoke(form, "frmMain_Load", Nothing, EventArgs.Empty)
            Assert.Equal({"Cannot verify connection to DALNONO repository."}, answers.Seen)
        End Using
        Assert.Empty(form.lstReports.Items)
        Assert.False(form.lstReports.Enabled)
    End Sub

End Class
