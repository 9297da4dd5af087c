' Loads a project's reference data through OLE DB into the StandingData dataset and answers
' workflow questions from it: the first, next and previous status for a request type, who a status
' assigns to, and the current user's role, e-mail and the project administrator. Construction runs
' Refresh, which fills every table and reads the global settings, then resolves roles, then pushes
' the two automation flags out to RegistryWriteLegacy and an add-in ini file. The lookups read
' only the in-memory tables, so they see what the last GetStanding loaded. Most lookups try the
' named project first and fall back to rows whose Project is 'Default'. One connection object is
' shared by every database method, each leaving it closed when done, and most methods catch errors
' and show them in a message box instead of throwing.
Option Strict On
Imports System.IO
Imports System.Data.OleDb
Public Class DALNONOProject
    ''' <summary>
    ''' Project the public workflow lookups search before 'Default'. Changing it does not reload
    ''' data or roles: Refresh takes its project as an argument and never writes this field.
    ''' </summary>
    Private _ProjectName As String = String.Empty
    Public Property ProjectName() As String
        Get
            ProjectName = _ProjectName
        End Get
        Set(ByVal Value As String)
            _ProjectName = Value
        End Set
    End Property
    ''' <summary>
    ''' Administrator, UserRole and UserEmail are written only by GetRoles, so they are empty until
    ''' a Refresh has run.
    ''' </summary>
    Private _Administrator As String = String.Empty
    Public ReadOnly Property Administrator() As String
        Get
            Administrator = _Administrator
        End Get
    End Property
    Private _UserRole As String = String.Empty
    Public ReadOnly Property UserRole() As String
        Get
            UserRole = _UserRole
        End Get
    End Property
    Private _UserEmail As String = String.Empty
    Public ReadOnly Property UserEmail() As String
        Get
            UserEmail = _UserEmail
        End Get
    End Property
    ''' <summary>
    ''' OLE DB connection string, copied into cmwconn each time GetStanding runs.
    ''' </summary>
    Private _Connection As String = String.Empty
    ''' <summary>
    ''' Attachment, the two automation flags and SMTP are filled from tbl_globals during
    ''' GetStanding; UpdateLegacy and the Set methods read these fields, so their values decide what
    ''' gets written out.
    ''' </summary>
    Public Attachment As String = String.Empty
    Public TaskAutomation As Boolean = False
    Public HistoryAutomation As Boolean = False
    Public SMTP As String = String.Empty
    ''' <summary>
    ''' Single connection shared by every database method. Each one opens it and closes it in
    ''' Finally, so they must run one after another; opening it while another method holds it open
    ''' would fail.
    ''' </summary>
    Private cmwconn As OleDbConnection
    Public standing As StandingData
    ''' <summary>
    ''' The same dataset object as standing, seen through its base DataSet type.
    ''' </summary>
    Private ReadOnly Property dsAttributes() As DataSet
        Get
            dsAttributes = standing
        End Get
    End Property
    ''' <summary>
    ''' Creates the dataset and connection before Refresh needs them. Errors are shown rather than
    ''' thrown, so a failed load still returns an object whose tables may be empty and whose roles
    ''' are blank.
    ''' </summary>
    Public Sub New(ByVal project As String, ByVal Connection As String, ByVal username As String)
        _ProjectName = project
        _Connection = Connection
        Try
            standing = New StandingData
            cmwconn = New OleDbConnection
            Refresh(username, project)
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A name as written between the quotes of a Select filter: its quote doubled, so a name
    ''' such as O'Neil is matched as written.
    ''' </summary>
    Private Shared Function Quoted(ByVal name As String) As String
        Return Replace(name, "'", "''")
    End Function
    ''' <summary>
    ''' Finds the starting status and its prompt for a request type, then an assignee and that
    ''' assignee's e-mail. Every result comes back through ByRef arguments, and any argument the
    ''' lookups do not reach keeps the value the caller passed in.
    ''' </summary>
    Private Sub GetInitial(ByRef type As String, ByRef initialstate As String, ByRef assignee As String, ByRef email As String, ByRef autoprompt As String, ByRef project As String, ByVal currentuser As String)
        Dim atRow As StandingData.TBL_STATUSRow
        Dim staffRow As StandingData.TBL_STAFFRow
        Try
            ' Only the Sequence 1 row counts as the start. The loop has no Exit For, so if several
            ' rows match, the last one wins.
            For Each atRow In standing.TBL_STATUS.Select("Project = '" & Quoted(project) & "' and Type = '" & Quoted(type) & "' and Sequence = 1")
                initialstate = atRow.Status
                autoprompt = atRow.Prompt
            Next
            ' In VB, Nothing compares equal to String.Empty, so a caller passing Nothing still
            ' gets the 'Default' fallback. A caller passing a non-empty initialstate skips both
            ' fallbacks and keeps that value.
            If initialstate = String.Empty Then
                For Each atRow In standing.TBL_STATUS.Select("Project = 'Default' and Type = '" & Quoted(type) & "' and Sequence = 1")
                    initialstate = atRow.Status
                    autoprompt = atRow.Prompt
                Next
            End If
            If initialstate = String.Empty Then
                MessageBox.Show("Current request type has no workflow.  Will use Raised as starting state.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                initialstate = "Raised"
            End If
            ' New requests go to the project administrator found by GetRoles. With no
            ' administrator, the current user takes the request after a warning.
            If Administrator = String.Empty Then
                MessageBox.Show("No Administrator role defined for this databaes.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                assignee = currentuser
            Else
                assignee = Administrator
            End If
            ' Only staff rows with a non-empty email are considered, in any project. The last
            ' match wins, and email stays as passed in when none matches.
            For Each staffRow In standing.TBL_STAFF.Select("ID = '" & Quoted(assignee) & "' and email <> ''")
                email = staffRow.EMail
            Next
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Public entry to GetInitial for the current project. Trim also turns a whitespace-only status
    ''' into Raised: for example "  " is not equal to String.Empty inside GetInitial, so it survives
    ''' there, but it is replaced here.
    ''' </summary>
    Sub get_initial(ByRef type As String, ByRef initialstate As String, ByRef assignee As String, ByRef email As String, ByVal currentuser As String, Optional ByRef autoprompt As String = "")
        Try
            GetInitial(type, initialstate, assignee, email, autoprompt, _ProjectName, currentuser)
            If initialstate.Trim = String.Empty Then
                initialstate = "Raised"
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the status one step before currentstate. The sequence comes from the first matching
    ''' row; for example, a current state at sequence 3 leads to a search for sequence 2. If
    ''' currentstate is not found, i stays 0 and the search is for -1, which leaves previousstate as
    ''' passed in.
    ''' </summary>
    Private Sub GetPrevious(ByVal type As String, ByVal currentstate As String, ByRef previousstate As String, ByVal projectname As String)
        Dim i As Integer = 0
        Dim atRow As StandingData.TBL_STATUSRow
        Dim previoussequence As Integer
        Try
            For Each atRow In standing.TBL_STATUS.Select("Project = '" & Quoted(projectname) & "' and Type = '" & Quoted(type) & "' and Status = '" & Quoted(currentstate) & "'")
                i = atRow.Sequence
                Exit For
            Next
            previoussequence = i - 1
            For Each atRow In standing.TBL_STATUS.Select("Project = '" & Quoted(projectname) & "' and type = '" & Quoted(type) & "' and sequence = '" & previoussequence.ToString & "'")
                previousstate = atRow.Status
                Exit For
            Next
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Finds the status after currentstate, plus the assignee and prompt stored on the current row.
    ''' Example: with rows Raised=1, Approved=2, Closed=3, currentstate Approved gives i=2 and
    ''' nextstate Closed. An unknown currentstate leaves i at 0, so the Sequence 1 status is
    ''' returned as next. Closed gives i=3, no row 4 matches, and nextstate is left unchanged.
    ''' </summary>
    Private Sub Getnext(ByRef type As String, ByRef currentstate As String, ByRef nextstate As String, ByRef assignee As String, ByRef email As String, ByRef autoprompt As String, ByVal projectname As String)
        Dim i As Integer = 0

        Try
            Dim atRow As StandingData.TBL_STATUSRow
            For Each atRow In standing.TBL_STATUS.Rows
                If atRow.Project = projectname AndAlso (atRow.Type = type And atRow.Status = currentstate) Then
                    i = atRow.Sequence
                    ' Prompt and assignee are overwritten only when the row holds a value, so the
                    ' caller's values survive a null column.
                    If Not atRow.IsPromptNull Then autoprompt = atRow.Prompt
                    If atRow.IsAssigneeNull Then
                        Exit For
                    Else
                        assignee = atRow.Assignee
                        Exit For
                    End If

                End If
            Next
            For Each atRow In standing.TBL_STATUS.Rows
                If atRow.Project = projectname AndAlso (atRow.Type = type And atRow.Sequence = i + 1) Then
                    nextstate = atRow.Status
                    Exit For
                End If
            Next

            ' The e-mail is looked up only for a non-empty assignee. The first staff row with that
            ' Id decides: if its EMail is null, the search stops and email keeps its incoming
            ' value.
            If Not assignee = String.Empty Then
                For Each staffRow As StandingData.TBL_STAFFRow In standing.TBL_STAFF.Rows
                    If staffRow.Id = assignee Then
                        If staffRow.IsEMailNull Then
                            Exit For
                        Else
                            email = staffRow.EMail
                            Exit For
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Searches the current project, then 'Default'. previousstate must not be Nothing when no row
    ''' is found, or Trim throws and only a message box results. A non-blank incoming value also
    ''' blocks the 'Default' search and is returned unchanged.
    ''' </summary>
    Sub GetPreviousState(ByRef type As String, ByRef currentstate As String, ByRef previousstate As String)
        Try
            GetPrevious(type, currentstate, previousstate, _ProjectName)
            If previousstate.Trim = String.Empty Then
                GetPrevious(type, currentstate, previousstate, "Default")
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Carries GetStatus's input and output together: the caller fills project, type and
    ''' currentstate, and GetStatus fills the rest.
    ''' </summary>
    Structure c_state
        Dim project As String
        Dim type As String
        Dim currentstate As String
        Dim nextstate As String
        Dim autoassignee As String
        Dim assigneemail As String
        Dim autoprompt As String
        Dim previousstate As String
    End Structure
    ''' <summary>
    ''' Fills in the next, previous, assignee, assignee e-mail and prompt for CurrentState in place.
    ''' Held and rejected states are handled by trimming text rather than by the workflow table.
    ''' </summary>
    Sub GetStatus(ByRef CurrentState As c_state)
        Dim i As Integer = 1
        Dim project As String = String.Empty
        Dim atRow As StandingData.TBL_STATUSRow
        Dim foundworkflow As Boolean
        Try
            ' IndexOf greater than 0 requires "Hold" somewhere after the first character. The next
            ' state drops the last five characters, so "Review Hold" (11 characters) becomes
            ' "Review" (6). The other fields are cleared, and assigneemail keeps what was passed
            ' in.
            If CurrentState.currentstate.IndexOf("Hold") > 0 Then
                CurrentState.nextstate = Left(CurrentState.currentstate, Len(CurrentState.currentstate) - 5)
                CurrentState.previousstate = String.Empty
                CurrentState.autoassignee = String.Empty
                CurrentState.autoprompt = String.Empty
            ElseIf CurrentState.currentstate.IndexOf("Reject") > 0 Then
                CurrentState.nextstate = Left(CurrentState.currentstate, Len(CurrentState.currentstate) - 9)
                CurrentState.previousstate = String.Empty
                CurrentState.autoassignee = String.Empty
                CurrentState.autoprompt = String.Empty
            Else
                ' Looks in the caller's project first; with no row there, project becomes
                ' 'Default'. The neighbour searches below then use whichever project matched, so a
                ' 'Default' workflow is walked entirely in 'Default'. With several matches, the
                ' last row wins.
                project = CurrentState.project
                foundworkflow = False
                For Each atRow In standing.TBL_STATUS.Select("Project = '" & Quoted(project) & "' and Type = '" & Quoted(CurrentState.type) & "' and Status = '" & Quoted(CurrentState.currentstate) & "'")
                    CurrentState.autoassignee = atRow.Assignee
                    CurrentState.autoprompt = atRow.Prompt
                    i = atRow.Sequence
                    foundworkflow = True
                Next
                If Not foundworkflow Then
                    project = "Default"
                    For Each atRow In standing.TBL_STATUS.Select("Project = '" & Quoted(project) & "' and Type = '" & Quoted(CurrentState.type) & "' and Status = '" & Quoted(CurrentState.currentstate) & "'")
                        CurrentState.autoassignee = atRow.Assignee
                        CurrentState.autoprompt = atRow.Prompt
                        i = atRow.Sequence
                        foundworkflow = True
                    Next
                End If
                If foundworkflow Then
                    ' A first state (sequence 1) is its own previous state, so stepping back from
                    ' it stays put. Otherwise previousstate is empty unless a row exists at i - 1.
                    If i > 1 Then
                        CurrentState.previousstate = String.Empty
                        For Each atRow In standing.TBL_STATUS.Select("Project = '" & Quoted(project) & "' and Type = '" & Quoted(CurrentState.type) & "' and Sequence = " & (i - 1).ToString)
                            CurrentState.previousstate = atRow.Status
                        Next
                    Else
                        CurrentState.previousstate = CurrentState.currentstate
                    End If
                    ' Empty nextstate marks the last step of the workflow: for example, i = 3 with
                    ' no row at sequence 4.
                    CurrentState.nextstate = String.Empty
                    For Each atRow In standing.TBL_STATUS.Select("Project = '" & Quoted(project) & "' and Type = '" & Quoted(CurrentState.type) & "' and Sequence = " & (i + 1).ToString)
                        CurrentState.nextstate = atRow.Status
                    Next
                Else
                    ' With no workflow row at all, next and previous both equal currentstate, so
                    ' moving in either direction leaves the request where it is.
                    MessageBox.Show("Unable to find workflow for current type and status.  Please contact the administrator.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CurrentState.autoassignee = String.Empty
                    CurrentState.autoprompt = String.Empty
                    CurrentState.nextstate = CurrentState.currentstate
                    CurrentState.previousstate = CurrentState.currentstate
                End If
                ' Takes the first staff row with a non-empty email for the assignee. When the
                ' assignee is empty, assigneemail is not touched.
                If Not CurrentState.autoassignee = String.Empty Then
                    Dim staffRow As StandingData.TBL_STAFFRow
                    For Each staffRow In standing.TBL_STAFF.Select("ID = '" & Quoted(CurrentState.autoassignee) & "' and email <> ''")
                        CurrentState.assigneemail = staffRow.EMail
                        Exit For
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Searches the current project, then 'Default'. Values the first pass set (assignee,
    ''' autoprompt, email) carry into the second pass and are kept unless 'Default' rows overwrite
    ''' them. nextstate must not be Nothing, or Trim throws when nothing was found.
    ''' </summary>
    Public Sub Getnext(ByRef type As String, ByRef currentstate As String, ByRef nextstate As String, ByRef assignee As String, ByRef email As String, Optional ByRef autoprompt As String = "")
        Try
            Getnext(type, currentstate, nextstate, assignee, email, autoprompt, _ProjectName)
            If nextstate.Trim = String.Empty Then
                Getnext(type, currentstate, nextstate, assignee, email, autoprompt, "Default")
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears and recomputes role, e-mail and administrator from TBL_STAFF, so TBL_STAFF must
    ''' already be loaded. The project-specific row is preferred, and 'Default' rows are the
    ''' fallback.
    ''' </summary>
    Public Sub GetRoles(ByVal username As String, ByVal project As String)
        Dim atRow As StandingData.TBL_STAFFRow
        Try
            _Administrator = String.Empty
            _UserRole = String.Empty
            _UserEmail = String.Empty
            ' No Exit For here, so the last matching project row wins. In the 'Default' fallback
            ' below, the first row wins.
            For Each atRow In standing.TBL_STAFF.Select("Project = '" & Quoted(project) & "' and ID = '" & Quoted(username) & "'")
                _UserRole = atRow.Role
                _UserEmail = atRow.EMail
            Next
            If _UserRole.Trim = String.Empty Then
                For Each atRow In standing.TBL_STAFF.Select("Project = 'Default' and ID = '" & Quoted(username) & "'")
                    _UserRole = atRow.Role
                    _UserEmail = atRow.EMail
                    Exit For
                Next
            End If
            ' An e-mail missing from the role rows is taken from the first row for this user in
            ' any project that has a non-blank address.
            If _UserEmail.Trim = String.Empty Then
                For Each atRow In standing.TBL_STAFF.Select("ID = '" & Quoted(username) & "'")
                    If Not atRow.EMail.Trim = String.Empty Then
                        _UserEmail = atRow.EMail
                        Exit For
                    End If
                Next
            End If
            ' A user with no staff row in either project still ends up with the role "User".
            If _UserRole.Trim = String.Empty Then _UserRole = "User"
            ' The first Administrator row in the project wins, with 'Default' as the fallback;
            ' _Administrator stays empty if neither has one.
            For Each atRow In standing.TBL_STAFF.Select("Project = '" & Quoted(project) & "' and Role = 'Administrator'")
                _Administrator = atRow.Id
                Exit For
            Next
            If _Administrator.Trim = String.Empty Then
                For Each atRow In standing.TBL_STAFF.Select("Project = 'Default'and Role = 'Administrator'")
                    _Administrator = atRow.Id
                    Exit For
                Next
            End If


        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The order matters: GetStanding loads TBL_STAFF and the automation flags, GetRoles needs
    ''' TBL_STAFF, and UpdateLegacy needs the flags.
    ''' </summary>
    Public Sub Refresh(ByVal username As String, ByVal project As String)
        Try
            GetStanding(True)
            GetRoles(username, project)
            UpdateLegacy()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the two flags loaded from tbl_globals to RegistryWriteLegacy under
    ''' VSSAutomationOptions. The query text is written only when task automation is on.
    ''' VSSAutomation is true if either flag is, and the same combined value drives the ini file
    ''' through ActivateSSAddin.
    ''' </summary>
    Private Sub UpdateLegacy()
        Try
            If TaskAutomation Then
                TaskAutomation = True
                RegistryWriteLegacy("True", "VSSAutomationOptions", "TaskAutomation")
                RegistryWriteLegacy("True", "VSSAutomationOptions", "Task")
                RegistryWriteLegacy("Select id, title,assignee from tbl_change where status not like 'Closed'", "VSSAutomationOptions", "SQL")
            Else
                TaskAutomation = False
                RegistryWriteLegacy("False", "VSSAutomationOptions", "TaskAutomation")
                RegistryWriteLegacy("False", "VSSAutomationOptions", "Task")
                RegistryWriteLegacy(String.Empty, "VSSAutomationOptions", "SQL")
            End If
            If HistoryAutomation Then
                HistoryAutomation = True
                RegistryWriteLegacy("True", "VSSAutomationOptions", "HistoryAutomation")
            Else
                HistoryAutomation = False
                RegistryWriteLegacy("False", "VSSAutomationOptions", "HistoryAutomation")
            End If
            If HistoryAutomation = False And TaskAutomation = False Then
                RegistryWriteLegacy("False", "VSSAutomationOptions", "VSSAutomation")
                ActivateSSAddin(False)
            Else
                RegistryWriteLegacy("True", "VSSAutomationOptions", "VSSAutomation")
                ActivateSSAddin(True)
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the VssAutomation switch in ssaddin.ini inside the folder GetSourceSafePath reports; a
    ''' blank folder means nothing is done. Errors here are not caught locally and reach the caller.
    ''' </summary>
    Public Sub ActivateSSAddin(ByVal State As Boolean)
        Dim ssi As String
        GetSourceSafePath(ssi)
        If ssi.Trim <> String.Empty Then
            ssi = ssi & "\ssaddin.ini"
            Dim iniFile As New FileInfo(ssi)
            If iniFile.Exists Then
                ' Any earlier backup is deleted first because CopyTo without overwrite fails when
                ' the target exists.
                Dim fileinfoback As New FileInfo(ssi & ".bck")
                If fileinfoback.Exists Then
                    fileinfoback.Delete()
                End If

                ' The old file is read from the .bck copy while the original is deleted and
                ' rewritten, so the backup is still on disk if the rewrite stops partway.
                iniFile.CopyTo(ssi & ".bck")
                Dim objStreamReader As New StreamReader(ssi & ".bck")

                iniFile.Delete()
                Dim objStreamWriter As New StreamWriter(ssi)
                Dim output As String

                While objStreamReader.Peek <> -1
                    output = objStreamReader.ReadLine
                    ' Every line containing "VssAutomation" (case-sensitive) is replaced by the
                    ' switch line and all other lines are copied unchanged. A file with no such
                    ' line ends up with no switch at all.
                    If output.IndexOf("VssAutomation") >= 0 Then
                        If State Then
                            objStreamWriter.WriteLine("VssAutomation.vss=1")
                        Else
                            objStreamWriter.WriteLine("VssAutomation.vss=0")
                        End If
                    Else
                        objStreamWriter.WriteLine(output)
                    End If
                End While
                objStreamWriter.Close()
                objStreamReader.Close()
            Else
                ' Without an existing ini file, a new one holding only the switch line is created.
                Dim objStreamWriter As New StreamWriter(ssi)
                If State Then
                    objStreamWriter.WriteLine("VssAutomation.vss=1")
                Else
                    objStreamWriter.WriteLine("VssAutomation.vss=0")
                End If
                objStreamWriter.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the first address found for the user in any project, or String.Empty. After an error
    ''' the function returns Nothing.
    ''' </summary>
    Public Function GetEmail(ByVal username As String, ByVal project As String) As String
        Dim atRow As StandingData.TBL_STAFFRow
        Try
            For Each atRow In standing.TBL_STAFF.Select("ID = '" & Quoted(username) & "' and email <> ''")
                GetEmail = atRow.EMail
                Exit Function
            Next
            GetEmail = String.Empty
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Reloads every reference table through stored procedures named after the tables, then reloads
    ''' the global settings. The data adapter opens the closed connection itself and closes it again
    ''' after each Fill.
    ''' </summary>
    Public Sub GetStanding(ByVal f_all As Boolean)

        Dim cmd As New OleDbCommand
        Dim da As New OleDbDataAdapter
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = cmwconn
        da.SelectCommand = cmd
        cmwconn.ConnectionString = _Connection
        ' Tables are cleared before the Try, so a Fill that throws leaves that table and every
        ' later one empty rather than holding stale rows.
        standing.TBL_COMPONENT.Clear()
        standing.TBL_PHASE.Clear()
        standing.TBL_PLATFORM.Clear()
        standing.TBL_RELEASE.Clear()
        standing.TBL_SEVERITY.Clear()
        standing.TBL_STAFF.Clear()
        standing.TBL_STATUS.Clear()
        standing.TBL_CHANGE_TYPE.Clear()
        Try
            standing.TBL_PROJECT.Clear()
            cmd.CommandText = "tbl_project"
            da.Fill(standing.TBL_PROJECT)

            cmd.CommandText = "tbl_component"
            da.Fill(standing.TBL_COMPONENT)

            cmd.CommandText = "tbl_severity"
            da.Fill(standing.TBL_SEVERITY)

            cmd.CommandText = "tbl_phase"
            da.Fill(standing.TBL_PHASE)

            cmd.CommandText = "tbl_platform"
            da.Fill(standing.TBL_PLATFORM)

            cmd.CommandText = "tbl_change_type"
            da.Fill(standing.TBL_CHANGE_TYPE)

            cmd.CommandText = "tbl_staff"
            da.Fill(standing.TBL_STAFF)

            cmd.CommandText = "tbl_release"
            da.Fill(standing.TBL_RELEASE)

            cmd.CommandText = "tbl_status"
            da.Fill(standing.TBL_STATUS)


            ' A second, untyped copy of the release data. The table is created by the first Fill
            ' and cleared before each later one, so repeated refreshes do not add duplicate rows.
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "tbl_release"

            If standing.Tables("tbl_all_Releases") Is Nothing Then
                da.Fill(standing, "tbl_all_Releases")
            Else
                standing.Tables("tbl_all_Releases").Clear()
                da.Fill(standing, "tbl_all_Releases")
            End If

            ' Each of these opens the shared connection itself, which works only because the Fill
            ' calls above leave it closed.
            GetAttachment()
            GetHistoryAutomation()
            getTaskAutomation()
            getSMTP()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
            da = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Reads the Attachment setting from tbl_globals. A null value, a missing row or a folder that
    ''' does not exist all leave Attachment empty, the last one after a warning.
    ''' </summary>
    Public Sub GetAttachment()
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        cmd.Connection = cmwconn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "select AttributeValue from tbl_globals where AttributeName = 'Attachment'"
        Try
            cmwconn.Open()
            dr = cmd.ExecuteReader
            Attachment = String.Empty
            If dr.HasRows Then
                ' Only the first row is used; every path through the loop ends with Exit Do.
                Do While dr.Read()
                    If IsDBNull(dr.Item(0)) Then
                        Exit Do
                    End If
                    Attachment = dr.GetString(0)
                    If Not Attachment = String.Empty Then
                        Dim di As New DirectoryInfo(Attachment)
                        If Not di.Exists Then
                            MessageBox.Show("Attachment folder has not been set to a valid value.  Attachment folder will be set to c:\temp." & vbCrLf & "Please contact your administrator for assistance.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Attachment = String.Empty
                        End If
                    End If

                    Exit Do
                Loop
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reads the History Automation setting. Convert.ToBoolean accepts "True" or "False" in any
    ''' letter case; other text throws FormatException, which shows a message and leaves the flag at
    ''' the False set just before.
    ''' </summary>
    Public Sub GetHistoryAutomation()
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Try
            cmd.Connection = cmwconn
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "select AttributeValue from tbl_globals where AttributeName = 'History Automation'"
            cmwconn.Open()
            dr = cmd.ExecuteReader
            HistoryAutomation = False
            If dr.HasRows Then
                Do While dr.Read()
                    If IsDBNull(dr.Item(0)) Then
                        Exit Do
                    End If
                    HistoryAutomation = Convert.ToBoolean(dr.GetString(0))
                    Exit Do
                Loop
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Same as GetHistoryAutomation for the Task Automation setting: a missing, null or unreadable
    ''' value leaves the flag False.
    ''' </summary>
    Public Sub getTaskAutomation()
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Try
            cmd.Connection = cmwconn
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "select AttributeValue from tbl_globals where AttributeName = 'Task Automation'"
            cmwconn.Open()
            dr = cmd.ExecuteReader
            TaskAutomation = False
            If dr.HasRows Then
                Do While dr.Read()
                    If IsDBNull(dr.Item(0)) Then
                        Exit Do
                    End If
                    TaskAutomation = Convert.ToBoolean(dr.GetString(0))
                    Exit Do
                Loop
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other readers, this loop reads every row, so the last non-null value wins.
    ''' </summary>
    Public Sub getSMTP()
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Try
            cmd.Connection = cmwconn
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "select AttributeValue from tbl_globals where AttributeName = 'SMTP'"
            cmwconn.Open()
            dr = cmd.ExecuteReader
            SMTP = String.Empty
            If dr.HasRows Then
                Do While dr.Read()
                    If Not IsDBNull(dr.Item(0)) Then SMTP = dr.GetString(0)
                Loop
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Stores the flag as a single tbl_globals row, updates the field and sends the values to
    ''' RegistryWriteLegacy. The ini file is not touched here; it changes on the next Refresh or a
    ''' direct ActivateSSAddin call.
    ''' </summary>
    Public Sub SetTaskAutomation(ByVal Task As Boolean)
        Dim cmd As New OleDbCommand
        Try
            cmd.Connection = cmwconn
            cmd.CommandType = CommandType.Text
            ' Delete then insert keeps one row per setting. They are not wrapped together, so if
            ' the insert fails after the delete, no row remains and getTaskAutomation reports
            ' False.
            cmd.CommandText = "delete from tbl_globals where attributename = 'Task Automation'"
            cmwconn.Open()
            cmd.ExecuteScalar()
            ' Boolean.ToString writes "True" or "False", which is exactly what getTaskAutomation
            ' can read back with Convert.ToBoolean.
            cmd.CommandText = "INSERT INTO TBL_GLOBALS (AttributeName, AttributeValue) VALUES ('Task Automation', '" & Task.ToString & "')"
            If Not cmd.ExecuteNonQuery() = 1 Then
                MessageBox.Show("Save Attachment Folder Failed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' The field changes only when the insert reports one row. This method writes the
                ' value under "Request", while UpdateLegacy writes it under "Task".
                If Task Then
                    TaskAutomation = True
                    RegistryWriteLegacy("True", "VSSAutomationOptions", "TaskAutomation")
                    RegistryWriteLegacy("True", "VSSAutomationOptions", "Request")
                    RegistryWriteLegacy("Select id, title,assignee from tbl_change where status not like 'Closed'", "VSSAutomationOptions", "SQL")
                Else
                    TaskAutomation = False
                    RegistryWriteLegacy("False", "VSSAutomationOptions", "TaskAutomation")
                    RegistryWriteLegacy("False", "VSSAutomationOptions", "Request")
                    RegistryWriteLegacy(String.Empty, "VSSAutomationOptions", "SQL")
                End If
            End If
            ' The combined switch uses the other flag's current field value, so it reflects both
            ' settings even when the insert failed.
            If HistoryAutomation = False And TaskAutomation = False Then
                RegistryWriteLegacy("False", "VSSAutomationOptions", "VSSAutomation")
            Else
                RegistryWriteLegacy("True", "VSSAutomationOptions", "VSSAutomation")
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Same delete-then-insert pattern as SetTaskAutomation, for the History Automation row and the
    ''' HistoryAutomation value.
    ''' </summary>
    Public Sub SetHistoryAutomation(ByVal History As Boolean)
        Dim cmd As New OleDbCommand
        Try
            cmd.Connection = cmwconn
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "delete from tbl_globals where attributename = 'History Automation'"
            cmwconn.Open()
            cmd.ExecuteScalar()
            cmd.CommandText = "INSERT INTO TBL_GLOBALS (AttributeName, AttributeValue) VALUES ('History Automation', '" & History.ToString & "')"
            If Not cmd.ExecuteNonQuery() = 1 Then
                MessageBox.Show("Save Attachment Folder Failed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If History Then
                    HistoryAutomation = True
                    RegistryWriteLegacy("True", "VSSAutomationOptions", "HistoryAutomation")
                Else
                    HistoryAutomation = False
                    RegistryWriteLegacy("False", "VSSAutomationOptions", "HistoryAutomation")
                End If
            End If
            If HistoryAutomation = False And TaskAutomation = False Then
                RegistryWriteLegacy("False", "VSSAutomationOptions", "VSSAutomation")
            Else
                RegistryWriteLegacy("True", "VSSAutomationOptions", "VSSAutomation")
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Saves the SMTP setting with a parameter, so quotes in the text need no escaping. The
    ''' argument SMTP hides the field of the same name, so the field keeps its old value until
    ''' getSMTP runs again.
    ''' </summary>
    Public Sub SetSMTP(ByVal SMTP As String)
        Dim cmd As New OleDbCommand
        Try
            cmd.Connection = cmwconn
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "delete from tbl_globals where attributename = 'SMTP'"
            cmwconn.Open()
            cmd.ExecuteScalar()
            ' A Nothing value would leave the parameter without a value, so it is turned into an
            ' empty string and the row is always inserted.
            If SMTP Is Nothing Then SMTP = String.Empty
            cmd.CommandText = "INSERT INTO TBL_GLOBALS (AttributeName, AttributeValue) VALUES ('SMTP', ?)"
            cmd.Parameters.Add(New OleDbParameter("@AttributeValue", SMTP))
            If Not cmd.ExecuteNonQuery() = 1 Then
                MessageBox.Show("Save Attachment Folder Failed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmwconn.State = ConnectionState.Closed Then
                cmwconn.Close()
            End If
            cmd = Nothing
        End Try
    End Sub

End Class
