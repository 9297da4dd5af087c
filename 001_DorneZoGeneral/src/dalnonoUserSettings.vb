''' <summary>
''' The user's stored settings: the connection that frmConnection saved (Server, Database,
''' Provider under DALNONO), the current project, the SourceSafe login and the registration.
''' The registry helpers are dalnonoLibrary's, so every program reads the same keys.
''' </summary>
Public Class dalnonoUserSettings
    Inherits dalnonoLibrary

    Private _Server As String = String.Empty
    Private _Database As String = String.Empty
    Private _Provider As String = String.Empty
    Private _Project As String = String.Empty
    Private _Licensee As String = String.Empty

    Public Sub New(ByVal version As String)
        MyBase.New()
        Refresh()
    End Sub

    ''' <summary>
    ''' Reads the stored values again, after frmConnection saved new ones.
    ''' </summary>
    Public Sub Refresh()
        RegistryRead(_Server, "DALNONO", "Server", String.Empty)
        RegistryRead(_Database, "DALNONO", "Database", String.Empty)
        RegistryRead(_Provider, "DALNONO", "Provider", "Microsoft.Jet.OLEDB.4.0")
        RegistryRead(_Project, "DALNONO", "Project", "Default")
        RegistryRead(_Licensee, "DALNONO", "Licensee", String.Empty)
    End Sub

    ''' <summary>
    ''' Server "Access" names the file database, whose path is the database; any other server is
    ''' a SQL Server holding the database as its catalog.
    ''' </summary>
    Public Function BuildConnection(ByVal provider As String, ByVal server As String, ByVal database As String) As String
        If server = "Access" Then
            Return "Persist Security Info=False;Data Source=" & database & ";Provider=" & provider
        End If
        Return "Persist Security Info=False;Data Source=" & server & ";Integrated Security=SSPI;Initial Catalog=" & database & ";Provider=" & provider
    End Function

    ''' <summary>
    ''' Empty while no server and database are known.
    ''' </summary>
    Public ReadOnly Property Connection() As String
        Get
            If _Server.Trim = String.Empty Or _Database.Trim = String.Empty Then Return String.Empty
            Return BuildConnection(_Provider, _Server, _Database)
        End Get
    End Property

    Public Property Server() As String
        Get
            Return _Server
        End Get
        Set(ByVal Value As String)
            _Server = Value
        End Set
    End Property

    Public Property Database() As String
        Get
            Return _Database
        End Get
        Set(ByVal Value As String)
            _Database = Value
        End Set
    End Property

    Public Property Project() As String
        Get
            Return _Project
        End Get
        Set(ByVal Value As String)
            _Project = Value
            RegistryWrite(Value, "DALNONO", "Project")
        End Set
    End Property

    Public ReadOnly Property Licensee() As String
        Get
            Return _Licensee
        End Get
    End Property

    Public Property SSUserName() As String
        Get
            Return Stored("SSUserName")
        End Get
        Set(ByVal Value As String)
            RegistryWrite(Value, "DALNONO", "SSUserName")
        End Set
    End Property

    Public Property SSPassword() As String
        Get
            Return Stored("SSPassword")
        End Get
        Set(ByVal Value As String)
            RegistryWrite(Value, "DALNONO", "SSPassword")
        End Set
    End Property

    Public Property SSIni() As String
        Get
            Return Stored("SSIni")
        End Get
        Set(ByVal Value As String)
            RegistryWrite(Value, "DALNONO", "SSIni")
        End Set
    End Property

    Public Property SSShadow() As String
        Get
            Return Stored("SSShadow")
        End Get
        Set(ByVal Value As String)
            RegistryWrite(Value, "DALNONO", "SSShadow")
        End Set
    End Property

    Private Function Stored(ByVal name As String) As String
        Dim value As String = String.Empty
        RegistryRead(value, "DALNONO", name, String.Empty)
        Return value
    End Function

    ''' <summary>
    ''' True when the stored registration passes, or the user registers now.
    ''' </summary>
    Public ReadOnly Property DalnonoRegistered() As Boolean
        Get
            Dim registered As Boolean = Register()
            If registered And Trial Then
                Dim evaluation As New frmevaluation
                evaluation.ShowDialog()
                evaluation.Dispose()
            End If
            Return registered
        End Get
    End Property

    ''' <summary>
    ''' False only where a registration passes as the full release.
    ''' </summary>
    Public ReadOnly Property DALNONO_Trial() As Boolean
        Get
            Return Not Register() Or Trial
        End Get
    End Property

    ''' <summary>
    ''' Checks the stored licensee and serial with frmRegistration's own verify; where they do not
    ''' pass, the dialog is shown prefilled with them and what passes is stored.
    ''' </summary>
    Private Function Register() As Boolean
        Dim serial As String = Stored("Serial")
        Using registration As New frmRegistration
            If _Licensee.Trim <> String.Empty And registration.verify(serial, String.Empty, String.Empty, String.Empty) Then
                Return True
            End If
            registration.licensee = _Licensee
            registration.serial = serial
            registration.ShowDialog()
            If registration.Registration Then
                _Licensee = registration.txtLicensee.Text
                RegistryWrite(_Licensee, "DALNONO", "Licensee")
                RegistryWrite(registration.Serial1.Text & registration.Serial2.Text & registration.Serial3.Text & registration.Serial4.Text, "DALNONO", "Serial")
            End If
            Return registration.Registration
        End Using
    End Function

End Class
