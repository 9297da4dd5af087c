Imports DorneZo.General

''' <summary>DorneZo.General: its dialogs, the registration and the stored settings.</summary>
Public Class GeneralTests

    ''' <summary>
    ''' Setup returns at once after its first run, so each test class may call it; it points the
    ''' registry at a temporary home and links Resources beside the test host before any settings
    ''' are read.
    ''' </summary>
    Public Sub New()
        Setup()
    End Sub

    <Fact>
    Public Sub DialogsOpenWithTheirTextsFromTheResourceFile()
        ' The expected captions come from the Resources folder that Setup links under StartupPath,
        ' so the test follows the resource file instead of repeating its texts.
        Dim strings = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", IO.Path.Combine(Application.StartupPath, "Resources"), Nothing)
        Dim connection As New frmConnection
        connection.Show()
        Assert.Equal(strings.GetString("0001"), connection.Text)
        ' Member finds the menu item by name through reflection, non-public fields included,
        ' searching base types as well.
        Assert.Equal(strings.GetString("0285"), DirectCast(Member(connection, "MenuSQL"), MenuItem).Text)
        connection.Close()
        Dim logon As New sqlLogon
        Assert.Equal(strings.GetString("0286"), logon.Text)
        Dim notes As New frmNotes
        notes.Show()
        Assert.Equal(strings.GetString("0319"), notes.Text)
        notes.Close()
        ' Here the expected button caption is a literal, while the licensee label must show the
        ' argument passed in.
        Dim about As New frmAbout("Browser", "Licensee Ltd", "4.0.0", strings)
        Assert.Equal("Accept", about.cmdOK.Text)
        Assert.Equal("Licensee Ltd", about.lblLicensee.Text)
        ' The remaining dialogs only need a non-empty caption; logon and about are shown again
        ' here after their own checks.
        For Each dialog As Form In New Form() {logon, about, New frmRegistration, New frmevaluation, New frmVSSLogin(strings, "user", "", "srcsafe.ini")}
            dialog.Show()
            Assert.NotEqual(String.Empty, dialog.Text)
            dialog.Close()
        Next
    End Sub

    <Fact>
    Public Sub RegistrationRefusesWrongSerialsAndStaysUnregistered()
        Dim settings As New dalnonoUserSettings("4.0.0")
        Dim registration As frmRegistration = Nothing
        ' Dialogs runs this action later through BeginInvoke, inside the registration dialog's own
        ' modal loop, so each of the four clicks can raise a message box that the queued OK
        ' answers close.
        Dim tryWrongSerials As Action(Of Form) =
            Sub(form)
                registration = DirectCast(form, frmRegistration)
                registration.txtLicensee.Text = "Tester"
                For Each box In New TextBox() {registration.Serial1, registration.Serial2, registration.Serial3, registration.Serial4}
                    box.Text = "AAAAA"
                Next
                For i As Integer = 1 To 4
                    registration.cmdAccept.PerformClick()
                Next
            End Sub
        ' Reading DalnonoRegistered is the only call inside this block, so it is what opens the
        ' dialogs: Seen(0) is the registration form and Seen(1) to Seen(4) the four message boxes.
        Using answers As New Dialogs(tryWrongSerials, DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK)
            Assert.False(settings.DalnonoRegistered)
            Assert.Equal(5, answers.Seen.Count)
            Assert.StartsWith("Incorrect serial number", answers.Seen(1))
            Assert.StartsWith("Incorrect serial number", answers.Seen(3))
            Assert.StartsWith("Registration failed", answers.Seen(4))
        End Using
        Assert.True(registration.IsDisposed)
        ' The trial check raises exactly one dialog, which is cancelled.
        Using answers As New Dialogs(DialogResult.Cancel)
            Assert.True(settings.DALNONO_Trial)
            Assert.Single(answers.Seen)
        End Using
        ' A new settings object reads an empty licensee, so the failed tries did not store the
        ' name typed into the form.
        Assert.Equal(String.Empty, New dalnonoUserSettings("4.0.0").Licensee)
    End Sub

    <Fact>
    Public Sub StoredSettingsAreReadBackByNewSettings()
        Dim library As New dalnonoLibrary
        ' These are the same three values UseDatabase writes; with the server "Access" the
        ' connection is built from Database and Provider.
        library.RegistryWrite("Access", "DALNONO", "Server")
        library.RegistryWrite("/data/cm.mdb", "DALNONO", "Database")
        library.RegistryWrite("Microsoft.Jet.OLEDB.4.0", "DALNONO", "Provider")
        Dim settings As New dalnonoUserSettings("4.0.0")
        settings.Project = "Apollo"
        settings.SSIni = "/vss/srcsafe.ini"
        Dim again As New dalnonoUserSettings("4.0.0")
        ' Traced: the Database value becomes the Data Source and the Provider value is appended
        ' last, the same string Harness.Connection builds.
        Assert.Equal("Persist Security Info=False;Data Source=/data/cm.mdb;Provider=Microsoft.Jet.OLEDB.4.0", again.Connection)
        Assert.Equal("Apollo", again.Project)
        Assert.Equal("/vss/srcsafe.ini", again.SSIni)
        ' With a named server and database the string uses Data Source and Initial Catalog; only
        ' those two parts are checked.
        again.Server = "SRV1"
        again.Database = "CM"
        Assert.Contains("Data Source=SRV1;", again.Connection)
        Assert.Contains("Initial Catalog=CM;", again.Connection)
        library.RegistryWrite("/data/other.mdb", "DALNONO", "Database")
        ' The database value was written straight to the registry, and Refresh is what brings it
        ' into this object's connection.
        again.Refresh()
        Assert.Contains("Data Source=/data/other.mdb;", again.Connection)
    End Sub

End Class
