''' <summary>
''' The standing data of the repository: projects and, for each project, its lists of components,
''' severities, phases, platforms, request types, releases, staff and workflow states. Each table
''' has its columns before any Fill, named as in the database, and hands out typed rows.
''' </summary>
Public Class StandingData
    Inherits DataSet

    ''' <summary>
    ''' Each field is the same instance the constructor adds to Tables, so code may use either the
    ''' field or Tables by name.
    ''' </summary>
    Public ReadOnly TBL_PROJECT As New TBL_PROJECTDataTable
    Public ReadOnly TBL_COMPONENT As New TBL_COMPONENTDataTable
    Public ReadOnly TBL_SEVERITY As New TBL_SEVERITYDataTable
    Public ReadOnly TBL_PHASE As New TBL_PHASEDataTable
    Public ReadOnly TBL_PLATFORM As New TBL_PLATFORMDataTable
    Public ReadOnly TBL_CHANGE_TYPE As New TBL_CHANGE_TYPEDataTable
    Public ReadOnly TBL_RELEASE As New TBL_RELEASEDataTable
    Public ReadOnly TBL_STAFF As New TBL_STAFFDataTable
    Public ReadOnly TBL_STATUS As New TBL_STATUSDataTable

    Public Sub New()
        DataSetName = "StandingData"
        ' No DataRelation is set up, so a Project value in any other table is not checked against
        ' TBL_PROJECT, and removing a project leaves its lists in place.
        Tables.AddRange(New DataTable() {TBL_PROJECT, TBL_COMPONENT, TBL_SEVERITY, TBL_PHASE, TBL_PLATFORM, TBL_CHANGE_TYPE, TBL_RELEASE, TBL_STAFF, TBL_STATUS})
    End Sub

    ''' <summary>
    ''' Every standing row belongs to a project. A NULL text column reads as an empty string.
    ''' </summary>
    Public MustInherit Class StandingRow
        Inherits DataRow

        ''' <summary>
        ''' Friend: rows are made by each table's NewRowFromBuilder, not by code outside this
        ''' assembly.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Protected so the derived rows share one rule: DBNull reads as String.Empty, and anything
        ''' else goes through CStr.
        ''' </summary>
        Protected Function GetText(ByVal column As String) As String
            If IsNull(column) Then Return String.Empty
            Return CStr(Me(column))
        End Function

        ''' <summary>
        ''' Every table in this set has a Project column, so this property works on each row type.
        ''' </summary>
        Public Property Project() As String
            Get
                Return GetText("Project")
            End Get
            Set(ByVal Value As String)
                Me("Project") = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A standing row that can be switched off; a NULL Active reads as False.
    ''' </summary>
    Public MustInherit Class ActiveRow
        Inherits StandingRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Active() As Boolean
            Get
                ' AndAlso stops before CBool when the value is DBNull, which CBool could not
                ' convert.
                Return Not IsNull("Active") AndAlso CBool(Me("Active"))
            End Get
            Set(ByVal Value As Boolean)
                Me("Active") = Value
            End Set
        End Property
    End Class

#Region " TBL_PROJECT "
    Public Class TBL_PROJECTDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_PROJECT")
            ' The key on Project alone gives one row per project name; with the DataSet's
            ' CaseSensitive left False, "Alpha" and "alpha" count as the same key.
            Columns.Add("Project", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            PrimaryKey = New DataColumn() {Columns("Project")}
        End Sub

        ''' <summary>
        ''' Returns Nothing when the project is absent.
        ''' </summary>
        Public Function FindByProject(ByVal Project As String) As TBL_PROJECTRow
            Return CType(Rows.Find(Project), TBL_PROJECTRow)
        End Function

        ''' <summary>
        ''' Every row this table creates, whether by NewRow or by a Fill, is a TBL_PROJECTRow, which
        ''' the cast in FindByProject needs.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_PROJECTRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Carries only Project and Active, both from its base classes.
    ''' </summary>
    Public Class TBL_PROJECTRow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class
#End Region

#Region " TBL_COMPONENT "
    Public Class TBL_COMPONENTDataTable
        Inherits DataTable

        ''' <summary>
        ''' Project comes first in the key array below, which fixes the order in which Rows.Find
        ''' expects its values.
        ''' </summary>
        Public Sub New()
            MyBase.New("TBL_COMPONENT")
            Columns.Add("Project", GetType(String))
            Columns.Add("Component", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            ' Component names are unique per project only: ("Alpha", "UI") and ("Beta", "UI") may
            ' both exist, while a second ("Alpha", "UI") raises a ConstraintException.
            PrimaryKey = New DataColumn() {Columns("Project"), Columns("Component")}
        End Sub

        Public Function FindByProjectComponent(ByVal Project As String, ByVal Component As String) As TBL_COMPONENTRow
            ' The values go in key order, Project then Component; passed the other way round they
            ' match no row and Nothing is returned.
            Return CType(Rows.Find(New Object() {Project, Component}), TBL_COMPONENTRow)
        End Function

        ''' <summary>
        ''' Makes Fill and NewRow produce TBL_COMPONENTRow, so the cast above holds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_COMPONENTRow(builder)
        End Function
    End Class

    Public Class TBL_COMPONENTRow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Component() As String
            Get
                Return GetText("Component")
            End Get
            Set(ByVal Value As String)
                Me("Component") = Value
            End Set
        End Property
    End Class
#End Region

#Region " TBL_SEVERITY "
    Public Class TBL_SEVERITYDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_SEVERITY")
            Columns.Add("Project", GetType(String))
            Columns.Add("Severity", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            ' Same shape as TBL_COMPONENT: a Severity name may repeat across projects but not
            ' within one.
            PrimaryKey = New DataColumn() {Columns("Project"), Columns("Severity")}
        End Sub

        Public Function FindByProjectSeverity(ByVal Project As String, ByVal Severity As String) As TBL_SEVERITYRow
            ' Returns Nothing when the pair is absent; the array order must match the key, with
            ' Project first.
            Return CType(Rows.Find(New Object() {Project, Severity}), TBL_SEVERITYRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_SEVERITYRow(builder)
        End Function
    End Class

    Public Class TBL_SEVERITYRow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Severity() As String
            Get
                Return GetText("Severity")
            End Get
            Set(ByVal Value As String)
                Me("Severity") = Value
            End Set
        End Property
    End Class
#End Region

#Region " TBL_PHASE "
    Public Class TBL_PHASEDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_PHASE")
            Columns.Add("Project", GetType(String))
            Columns.Add("Phase", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            ' Phase is unique within a project, not across projects.
            PrimaryKey = New DataColumn() {Columns("Project"), Columns("Phase")}
        End Sub

        Public Function FindByProjectPhase(ByVal Project As String, ByVal Phase As String) As TBL_PHASERow
            ' Values go in key order, Project then Phase; the result is Nothing when no row
            ' matches.
            Return CType(Rows.Find(New Object() {Project, Phase}), TBL_PHASERow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_PHASERow(builder)
        End Function
    End Class

    Public Class TBL_PHASERow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Phase() As String
            Get
                Return GetText("Phase")
            End Get
            Set(ByVal Value As String)
                Me("Phase") = Value
            End Set
        End Property
    End Class
#End Region

#Region " TBL_PLATFORM "
    Public Class TBL_PLATFORMDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_PLATFORM")
            Columns.Add("Project", GetType(String))
            Columns.Add("Platform", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            ' Platform is unique within a project, not across projects.
            PrimaryKey = New DataColumn() {Columns("Project"), Columns("Platform")}
        End Sub

        Public Function FindByProjectPlatform(ByVal Project As String, ByVal Platform As String) As TBL_PLATFORMRow
            ' Values go in key order, Project then Platform; the result is Nothing when no row
            ' matches.
            Return CType(Rows.Find(New Object() {Project, Platform}), TBL_PLATFORMRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_PLATFORMRow(builder)
        End Function
    End Class

    Public Class TBL_PLATFORMRow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Platform() As String
            Get
                Return GetText("Platform")
            End Get
            Set(ByVal Value As String)
                Me("Platform") = Value
            End Set
        End Property
    End Class
#End Region

#Region " TBL_CHANGE_TYPE "
    Public Class TBL_CHANGE_TYPEDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_CHANGE_TYPE")
            Columns.Add("Project", GetType(String))
            Columns.Add("Type", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            ' Type is unique within a project; TBL_STATUS rows carry the same Project and Type
            ' pair.
            PrimaryKey = New DataColumn() {Columns("Project"), Columns("Type")}
        End Sub

        Public Function FindByProjectType(ByVal Project As String, ByVal Type As String) As TBL_CHANGE_TYPERow
            Return CType(Rows.Find(New Object() {Project, Type}), TBL_CHANGE_TYPERow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_CHANGE_TYPERow(builder)
        End Function
    End Class

    Public Class TBL_CHANGE_TYPERow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Type() As String
            Get
                Return GetText("Type")
            End Get
            Set(ByVal Value As String)
                Me("Type") = Value
            End Set
        End Property
    End Class
#End Region

#Region " TBL_RELEASE "
    Public Class TBL_RELEASEDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_RELEASE")
            Columns.Add("Project", GetType(String))
            Columns.Add("Release", GetType(String))
            ' Title is outside the key, so two releases of one project may share a title.
            Columns.Add("Title", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            PrimaryKey = New DataColumn() {Columns("Project"), Columns("Release")}
        End Sub

        Public Function FindByProjectRelease(ByVal Project As String, ByVal Release As String) As TBL_RELEASERow
            ' Looks up by project and release name; the title plays no part.
            Return CType(Rows.Find(New Object() {Project, Release}), TBL_RELEASERow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_RELEASERow(builder)
        End Function
    End Class

    Public Class TBL_RELEASERow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Release() As String
            Get
                Return GetText("Release")
            End Get
            Set(ByVal Value As String)
                Me("Release") = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return GetText("Title")
            End Get
            Set(ByVal Value As String)
                Me("Title") = Value
            End Set
        End Property
    End Class
#End Region

#Region " TBL_STAFF "
    ''' <summary>
    ''' Id is the login name; the same person has one row in each project they work on.
    ''' </summary>
    Public Class TBL_STAFFDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TBL_STAFF")
            Columns.Add("Project", GetType(String))
            Columns.Add("Id", GetType(String))
            Columns.Add("Name", GetType(String))
            Columns.Add("Role", GetType(String))
            Columns.Add("EMail", GetType(String))
            Columns.Add("Active", GetType(Boolean))
            ' A lookup needs both parts, so finding a login across all projects takes a Select
            ' rather than FindByProjectId.
            PrimaryKey = New DataColumn() {Columns("Project"), Columns("Id")}
        End Sub

        Public Function FindByProjectId(ByVal Project As String, ByVal Id As String) As TBL_STAFFRow
            ' Returns Nothing when that login has no row in that project.
            Return CType(Rows.Find(New Object() {Project, Id}), TBL_STAFFRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_STAFFRow(builder)
        End Function
    End Class

    Public Class TBL_STAFFRow
        Inherits ActiveRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Id is part of the key, so changing it to one already used in the same project raises a
        ''' ConstraintException.
        ''' </summary>
        Public Property Id() As String
            Get
                Return GetText("Id")
            End Get
            Set(ByVal Value As String)
                Me("Id") = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return GetText("Name")
            End Get
            Set(ByVal Value As String)
                Me("Name") = Value
            End Set
        End Property

        Public Property Role() As String
            Get
                Return GetText("Role")
            End Get
            Set(ByVal Value As String)
                Me("Role") = Value
            End Set
        End Property

        Public Property EMail() As String
            Get
                Return GetText("EMail")
            End Get
            Set(ByVal Value As String)
                Me("EMail") = Value
            End Set
        End Property

        ''' <summary>
        ''' EMail reads NULL and an empty string alike as String.Empty; this tells the two apart.
        ''' </summary>
        Public Function IsEMailNull() As Boolean
            Return IsNull("EMail")
        End Function
    End Class
#End Region

#Region " TBL_STATUS "
    ''' <summary>
    ''' The workflow of a project's request type: its states in Sequence order, each with the
    ''' assignee and the prompt it brings.
    ''' </summary>
    Public Class TBL_STATUSDataTable
        Inherits DataTable

        ''' <summary>
        ''' No PrimaryKey is set, so the table has no Find method, Rows.Find would raise
        ''' MissingPrimaryKeyException, and duplicate rows are accepted.
        ''' </summary>
        Public Sub New()
            MyBase.New("TBL_STATUS")
            Columns.Add("Project", GetType(String))
            Columns.Add("Type", GetType(String))
            Columns.Add("Status", GetType(String))
            ' Sequence is stored as a number, but rows keep the order they were added in; sorting
            ' by it needs a DataView sort or a Select with a sort expression.
            Columns.Add("Sequence", GetType(Integer))
            Columns.Add("Assignee", GetType(String))
            Columns.Add("Prompt", GetType(String))
        End Sub

        ''' <summary>
        ''' Makes every row of this table type a TBL_STATUSRow, including the rows of DataSet1,
        ''' which uses this table type.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TBL_STATUSRow(builder)
        End Function
    End Class

    ''' <summary>
    ''' Inherits StandingRow, not ActiveRow: the table has no Active column, so there is no Active
    ''' property to read.
    ''' </summary>
    Public Class TBL_STATUSRow
        Inherits StandingRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Every property here except the inherited Project is read-only; changes go through the
        ''' row's indexer.
        ''' </summary>
        Public ReadOnly Property Type() As String
            Get
                Return GetText("Type")
            End Get
        End Property

        Public ReadOnly Property Status() As String
            Get
                Return GetText("Status")
            End Get
        End Property

        Public ReadOnly Property Sequence() As Integer
            Get
                ' No NULL check: a row with a NULL Sequence makes CInt fail, so check
                ' IsNull("Sequence") first.
                Return CInt(Me("Sequence"))
            End Get
        End Property

        Public ReadOnly Property Assignee() As String
            Get
                Return GetText("Assignee")
            End Get
        End Property

        Public ReadOnly Property Prompt() As String
            Get
                Return GetText("Prompt")
            End Get
        End Property

        ''' <summary>
        ''' Assignee returns String.Empty for NULL, so this tells an unset assignee from an empty
        ''' one.
        ''' </summary>
        Public Function IsAssigneeNull() As Boolean
            Return IsNull("Assignee")
        End Function

        ''' <summary>
        ''' The same holds for Prompt: NULL and empty both read as String.Empty through the
        ''' property.
        ''' </summary>
        Public Function IsPromptNull() As Boolean
            Return IsNull("Prompt")
        End Function
    End Class
#End Region

End Class
