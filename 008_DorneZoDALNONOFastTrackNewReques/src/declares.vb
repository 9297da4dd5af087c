' Holds program-wide state shared across modules: one OleDb connection, several module-level
' objects, a resource manager and the NewRequest record. RequestInfo is serializable so
' defaults.vb can persist NewRequest with BinaryFormatter.
Imports System.Data.OleDb

Imports System.Resources
Imports DorneZo.General

Module declares
    ''' <summary>
    ''' Created when the module is first used; nothing here opens it.
    ''' </summary>
    Public DalnonoConn As OleDbConnection = New OleDbConnection
    Public IsoName As String = String.Empty

    Public DalnonoRequests As MaintainRequest
    Public UserProfile As dalnonoUserSettings
    Public DalnonoLib As dalnonoLibrary
    Public DalnonoProj As DALNONOProject
    Public ResTxt As ResourceManager
    ''' <summary>
    ''' A structure, so it is never Nothing: before any load its strings are Nothing, its integers 0
    ''' and its dates DateTime.MinValue.
    ''' </summary>
    Public NewRequest As RequestInfo

    <Serializable()> _
    Public Structure RequestInfo
        Public command As String
        Public id As Integer
        Public title As String
        Public project As String
        Public type As String
        Public status As String
        Public component As String
        Public phase As String
        Public severity As String
        Public initiator As String
        Public raiseddate As DateTime
        Public targetrelease As String
        Public assignee As String
        Public description As String
        Public platform As String
        Public attachment As Integer
        Public closeddate As DateTime
    End Structure
End Module
