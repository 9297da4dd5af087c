' Loads, edits and saves change requests held in the TBL_CHANGE table of an OLE DB database, and
' records audit rows in TBL_AUDIT. The constructor builds parameterised select, insert, update and
' audit-insert commands once. The two LoadRequests overloads fill the in-memory table. The edit
' and workflow methods change rows in that table, and CommitRequest, or a direct Adapter.Update,
' writes every added or modified row back in one pass. The workflow methods append a block made by
' BuildComments to the row's Description, and several of them first ask for a reason through
' PromptUser. Rows must be loaded before they are edited, because each edit looks its row up by id
' in the in-memory table.
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms
Public Class MaintainRequest
    ''' <summary>
    ''' Reads and writes TBL_CHANGE. Its SelectCommand is swapped by whichever LoadRequests overload
    ''' ran last, while its insert and update commands are set once in the constructor.
    ''' </summary>
    Dim Adapter As OleDbDataAdapter
    ''' <summary>
    ''' Writes queued TBL_AUDIT rows. It has only an insert command, so only newly added audit rows
    ''' can be sent through it.
    ''' </summary>
    Dim AuditAdapter As OleDbDataAdapter
    Public Requests As RequestData
    Public DalnonoRequests As MaintainRequest
    ''' <summary>
    ''' A view over the same TBL_CHANGE table, sorted so the highest id comes first. It reflects
    ''' each Fill and edit without being rebuilt.
    ''' </summary>
    Public dvRequests As DataView
    Public dsProjects As New DataSet
    Public provider As String = String.Empty
    Dim SelectProjectCommand As OleDbCommand
    Dim SelectIDCommand As OleDbCommand
    Dim InsertCommand, UpdateCommand, DeleteCommand As OleDbCommand
    Dim InsertAuditCommand As OleDbCommand

    ''' <summary>
    ''' Each instance has its own, which its commands and OnInsertRequest use.
    ''' </summary>
    Private Connection As OleDbConnection
    ''' <summary>
    ''' Shared by all instances, so it holds the identity of the last insert made by any instance.
    ''' SaveRequests reads it straight after its own Update.
    ''' </summary>
    Private Shared NewRequestID As Integer = 0

    ''' <summary>
    ''' Builds every command before attaching them to the adapters, so each adapter holds ready
    ''' commands from the start. The connection is not opened here; each Fill or Update opens it as
    ''' needed. Any failure is rethrown with only a "MaintainRequest: " prefix and the original
    ''' message.
    ''' </summary>
    Public Sub New(ByVal project As String, ByVal connectionstring As String)
        Try
            Connection = New OleDbConnection
            'Instantiate Connection, Requests, and Adapter.
            Requests = New RequestData
            dvRequests = New DataView
            Adapter = New OleDbDataAdapter
            AuditAdapter = New OleDbDataAdapter
            Connection.ConnectionString = connectionstring

            ' The view is bound to the table before any load, so later fills show up in it.
            dvRequests.Table = Requests.TBL_CHANGE
            dvRequests.Sort = "id DESC"
            'Build Select, Insert and Update commands.
            BuildSelectProjectCommand()
            BuildSelectIdCommand()
            BuildInsertCommand()
            BuildUpdateCommand()
            'Include the commands in the Adapter.
            Adapter.InsertCommand = InsertCommand
            Adapter.UpdateCommand = UpdateCommand

            BuildInsertAuditCommand()
            AuditAdapter.InsertCommand = InsertAuditCommand
        Catch e As Exception
            Throw New Exception("MaintainRequest: " & e.Message)
        End Try
    End Sub

    Private Sub BuildSelectProjectCommand()
        Try
            SelectProjectCommand = New OleDb.OleDbCommand
            SelectProjectCommand.Connection = Connection
            SelectProjectCommand.CommandType = CommandType.Text
            ' OLE DB binds ? markers by position, so the parameter name is only a label. The
            ' single value is filled in by LoadRequests.
            SelectProjectCommand.CommandText = "select * from tbl_change where project = ?"
            SelectProjectCommand.Parameters.Add("@project", OleDbType.VarChar, 50)
        Catch e As Exception
            Throw New Exception("BuildSelectCommand : " & e.Message)
        End Try
    End Sub

    Private Sub BuildSelectIdCommand()
        Try
            SelectIDCommand = New OleDb.OleDbCommand
            SelectIDCommand.Connection = Connection
            SelectIDCommand.CommandType = CommandType.Text
            SelectIDCommand.CommandText = "select * from tbl_change where id = ?"
            SelectIDCommand.Parameters.Add("@id", OleDbType.Integer)
        Catch e As Exception
            Throw New Exception("BuildSelectIDCommand : " & e.Message)
        End Try
    End Sub


    Private Sub BuildInsertCommand()
        Try
            InsertCommand = New OleDb.OleDbCommand
            InsertCommand.Connection = Connection
            InsertCommand.CommandType = CommandType.Text
            ' ID is left out because the database assigns it. OnInsertRequest reads it back after
            ' the insert.
            InsertCommand.CommandText = "INSERT INTO TBL_CHANGE(Assignee, Attachment, ClosedDate, Component, Description, Initiator, Phase, Platform, Project, RaisedDate, Severity, Status, TargetRelease, Title, Type)" & _
               " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"


            ' The parameters must stay in the same order as the column list above, because OLE DB
            ' matches them by position. The last argument names the DataRow column that each value
            ' is read from during Adapter.Update.
            InsertCommand.Parameters.Add(New OleDbParameter("Assignee", OleDbType.VarWChar, 50, "Assignee"))
            InsertCommand.Parameters.Add(New OleDbParameter("Attachment", OleDbType.Integer, 0, "Attachment"))
            InsertCommand.Parameters.Add(New OleDbParameter("ClosedDate", OleDbType.DBDate, 0, "ClosedDate"))
            InsertCommand.Parameters.Add(New OleDbParameter("Component", OleDbType.VarWChar, 50, "Component"))
            InsertCommand.Parameters.Add(New OleDbParameter("Description", OleDbType.VarWChar, 0, "Description"))
            InsertCommand.Parameters.Add(New OleDbParameter("Initiator", OleDbType.VarWChar, 50, "Initiator"))
            InsertCommand.Parameters.Add(New OleDbParameter("Phase", OleDbType.VarWChar, 50, "Phase"))
            InsertCommand.Parameters.Add(New OleDbParameter("Platform", OleDbType.VarWChar, 50, "Platform"))
            InsertCommand.Parameters.Add(New OleDbParameter("Project", OleDbType.VarWChar, 50, "Project"))
            InsertCommand.Parameters.Add(New OleDbParameter("RaisedDate", OleDbType.DBDate, 0, "RaisedDate"))
            InsertCommand.Parameters.Add(New OleDbParameter("Severity", OleDbType.VarWChar, 50, "Severity"))
            InsertCommand.Parameters.Add(New OleDbParameter("Status", OleDbType.VarWChar, 50, "Status"))
            InsertCommand.Parameters.Add(New OleDbParameter("TargetRelease", OleDbType.VarWChar, 50, "TargetRelease"))
            InsertCommand.Parameters.Add(New OleDbParameter("Title", OleDbType.VarWChar, 255, "Title"))
            InsertCommand.Parameters.Add(New OleDbParameter("Type", OleDbType.VarWChar, 50, "Type"))
        Catch e As Exception
            Throw New Exception("BuildInsertCommand: " & e.Message)
        End Try
    End Sub

    Private Sub BuildInsertAuditCommand()
        Try
            InsertAuditCommand = New OleDb.OleDbCommand
            InsertAuditCommand.Connection = Connection
            InsertAuditCommand.CommandType = CommandType.Text
            ' The five parameters follow this column order, and each takes its value from the
            ' matching column of the TBL_AUDIT row being inserted.
            InsertAuditCommand.CommandText = "INSERT INTO TBL_AUDIT(ID, Action, UserName, ModifyDate, Audit)" & _
                " VALUES (?, ?, ?, ?, ?)"

            InsertAuditCommand.Parameters.Add(New OleDbParameter("@Id", OleDbType.VarWChar, 50, "Id"))
            InsertAuditCommand.Parameters.Add(New OleDbParameter("@Action", OleDbType.VarWChar, 50, "Action"))
            InsertAuditCommand.Parameters.Add(New OleDbParameter("@UserName", OleDbType.VarWChar, 50, "UserName"))
            InsertAuditCommand.Parameters.Add(New OleDbParameter("@ModifyDate", OleDbType.DBTimeStamp, 8, "ModifyDate"))
            InsertAuditCommand.Parameters.Add(New OleDbParameter("@Audit", OleDbType.VarChar, 1073741823, "Audit"))
        Catch e As Exception
            Throw New Exception("BuildAuditCommand: " & e.Message)
        End Try
    End Sub
    Private Sub BuildUpdateCommand()
        Try
            UpdateCommand = New OleDb.OleDbCommand
            UpdateCommand.Connection = Connection
            UpdateCommand.CommandType = CommandType.Text
            ' Sets all fifteen data columns and identifies the row by ID. The fifteen SET
            ' parameters below keep this order, and the key parameter must come last.
            UpdateCommand.CommandText = "UPDATE TBL_CHANGE SET" & _
               " Assignee = ?, Attachment = ?, ClosedDate = ?, Component = ? , Description = ?, Initiator = ?, Phase = ?, Platform = ?, Project = ?, RaisedDate = ?, Severity = ?, Status = ?, TargetRelease = ?, Title = ?, Type = ?" & _
               " WHERE (ID = ?)"

            UpdateCommand.Parameters.Add(New OleDbParameter("@Assignee", OleDbType.VarWChar, 50, "Assignee"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Attachment", OleDbType.Integer, 4, "Attachment"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@ClosedDate", OleDbType.Date, 8, "ClosedDate"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Component", OleDbType.VarWChar, 50, "Component"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Description", OleDbType.VarWChar, 1073741823, "Description"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Initiator", OleDbType.VarWChar, 50, "Initiator"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Phase", OleDbType.VarWChar, 50, "Phase"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Platform", OleDbType.VarWChar, 50, "Platform"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Project", OleDbType.VarWChar, 50, "Project"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@RaisedDate", OleDbType.DBTimeStamp, 8, "RaisedDate"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Severity", OleDbType.VarWChar, 50, "Severity"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Status", OleDbType.VarWChar, 50, "Status"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@TargetRelease", OleDbType.VarWChar, 50, "TargetRelease"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Title", OleDbType.VarWChar, 255, "Title"))
            UpdateCommand.Parameters.Add(New OleDbParameter("@Type", OleDbType.VarWChar, 50, "Type"))

            ' Bound to the Original version of ID, so the WHERE clause uses the key the row had
            ' when it was loaded, even if the in-memory value has changed since.
            UpdateCommand.Parameters.Add(New Data.OleDb.OleDbParameter("@Original_ID", Data.OleDb.OleDbType.Integer, 4, Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", Data.DataRowVersion.Original, Nothing))
        Catch e As Exception
            Throw New Exception("BuildUpdateCommand : " & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the table contents with the requests of one project. Clearing first matters,
    ''' because Fill adds rows to what is already there, so rows of an earlier project would
    ''' otherwise stay in the table and in dvRequests.
    ''' </summary>
    Public Sub LoadRequests(ByVal projectname As String)
        Try
            Adapter.SelectCommand = SelectProjectCommand
            Requests.TBL_CHANGE.Clear()
            SelectProjectCommand.Parameters(0).Value = projectname
            Adapter.Fill(Requests.TBL_CHANGE)
        Catch e As Exception
            Throw New Exception("LoadRequests: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the project overload but matches on id, so the table is left empty when no
    ''' request has that id.
    ''' </summary>
    Public Sub LoadRequests(ByVal id As Integer)
        Try
            Adapter.SelectCommand = SelectIDCommand
            Requests.TBL_CHANGE.Clear()
            SelectIDCommand.Parameters(0).Value = id
            Adapter.Fill(Requests.TBL_CHANGE)
        Catch e As Exception
            Throw New Exception("LoadRequests: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a new request row and inserts it at once, then writes a "New Request" audit row and
    ''' returns the new id. Initiator is filled from username, ClosedDate is left unset and ID is
    ''' assigned by the database. Adapter.Update sends every pending change in the table, so edits
    ''' made earlier and not yet committed are written in the same call.
    ''' </summary>
    Public Function SaveRequests(ByVal project As String, _
    ByVal component As String, _
    ByVal assignee As String, _
    ByVal phase As String, _
    ByVal severity As String, _
    ByVal platform As String, _
    ByVal raiseddate As DateTime, _
    ByVal Title As String, _
    ByVal type As String, _
    ByVal release As String, _
    ByVal Description As String, _
    ByVal status As String, _
    ByVal attachment As Integer, _
    ByVal username As String) As Integer
        Try
            Dim id As Integer
            Dim request As DataRow = Requests.TBL_CHANGE.NewRow
            request.Item("Assignee") = assignee
            request.Item("Project") = project
            request.Item("Attachment") = attachment
            request.Item("Component") = component
            request.Item("Initiator") = username
            request.Item("Phase") = phase
            request.Item("Severity") = severity
            request.Item("Platform") = platform
            request.Item("RaisedDate") = raiseddate
            request.Item("Status") = status
            request.Item("Title") = Title
            request.Item("Type") = type
            request.Item("TargetRelease") = release
            request.Item("Description") = Description


            ' Adding the row marks it as Added, which is what makes Adapter.Update run
            ' InsertCommand for it.
            Requests.TBL_CHANGE.Rows.Add(request)

            ' The handler is added on every save and never removed, so later saves run the
            ' identity query once per subscription, each storing the same value.
            AddHandler Adapter.RowUpdated, AddressOf OnInsertRequest

            If Requests.HasChanges Then
                If Requests.HasErrors Then
                    MessageBox.Show("SaveRequests: Data errors", _
                      Application.ProductName, _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Adapter.Update(Requests.TBL_CHANGE)
                    ' The new id comes from the RowUpdated handler, not from the row, whose id is
                    ' a placeholder. id stays 0 when the table had errors, so a return of 0 means
                    ' the insert did not run.
                    id = NewRequestID
                End If
            End If

            ' The audit text is built and written whether or not the insert ran. It reads like
            ' "Project: P1, Type: Bug, Status: New, Title: ..." with comma-separated fields,
            ' ending with the description.
            Dim message As String = String.Empty
            message &= "Project: " & project & ","
            message &= " Type: " & type & ","
            message &= " Status: " & status & ","
            message &= " Title: " & Title & ","
            message &= " Initiator: " & username & ","
            message &= " Assignee: " & assignee & ","
            message &= " Component: " & component & ","
            message &= " Phase: " & phase & ","
            message &= " Description: " & Description
            ' UpdateAudits only queues the audit row; CommitAudits is what writes it.
            UpdateAudits(id, "New Request", message, username)
            CommitAudits()
            Return id
        Catch e As Exception
            Throw New Exception("SaveRequests: " & e.Message)
        End Try
    End Function

    Private Sub OnInsertRequest(ByVal sender As Object, ByVal args As OleDbRowUpdatedEventArgs)
        Dim idCmd As New OleDbCommand("SELECT @@IDENTITY", Connection)
        If args.StatementType = StatementType.Insert Then
            ' With several added rows in one Update, each insert overwrites this value, so the id
            ' of the last inserted row is what remains.
            NewRequestID = CType(idCmd.ExecuteScalar, Integer)
        End If
    End Sub
    ''' <summary>
    ''' Writes every added or modified TBL_CHANGE row. If any row carries an error, it shows a
    ''' message box and writes nothing. In that case it returns normally instead of throwing, and
    ''' the changes stay pending for a later call.
    ''' </summary>
    Public Sub CommitRequest()
        Try

            'If there are changes, accept them.
            If Requests.HasChanges Then

                If Requests.HasErrors Then
                    MessageBox.Show("CommitRequest: Data errors", _
                      Application.ProductName, _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' Update opens and closes the connection itself when it is closed, and it
                    ' accepts each row after writing it, so the same change is not sent twice.
                    Adapter.Update(Requests.TBL_CHANGE)
                End If
            End If
        Catch e As Exception
            Throw New Exception("CommitRequest: " & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the target release of a loaded request and writes the table at once, without the
    ''' HasErrors check that CommitRequest makes. FindByID returns Nothing for an id that is not in
    ''' the loaded table, and the assignment then throws, reported as "UpdateRelease: ...".
    ''' </summary>
    Public Sub UpdateRelease(ByVal id As Integer, _
    ByVal release As String, _
    ByVal username As String)
        Try
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            request.TargetRelease = release
            Adapter.Update(Requests.TBL_CHANGE)
        Catch e As Exception
            Throw New Exception("UpdateRelease: " & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Groups one request's values, mirroring the TBL_CHANGE columns plus a command string.
    ''' </summary>
    Structure RequestInfo
        Dim command, title, project, type, status, component, phase, severity, initiator As String
        Dim raiseddate As DateTime
        Dim targetrelease, assignee, description, platform As String
        Dim attachment As Integer
        Dim closeddate As DateTime
    End Structure
    ''' <summary>
    ''' Reassigns a request, appends the comment to its Description on a new line, then commits. It
    ''' returns True on success. Every failure is rethrown, so the function never returns False.
    ''' </summary>
    Public Function UpdateAssignee(ByVal id As Integer, _
    ByVal assignee As String, _
    ByVal comment As String, _
    ByVal username As String) As Boolean
        Try
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            request.Assignee = assignee
            request.Description &= vbCrLf & comment
            CommitRequest()
            Return True
        Catch e As Exception
            Throw New Exception("UpdateAssignee: " & e.Message)
        End Try
    End Function
    Public Sub UpdateDescription(ByVal id As Integer, ByRef comment As String, ByVal username As String)
        Dim note As New frmNotes
        Try
            Dim request As RequestData.TBL_CHANGERow

            ' Changes only the in-memory row; nothing is written until CommitRequest or another
            ' save. The dialog text plus CRLF is also handed back through comment. A cancelled
            ' note leaves the request as it was.
            note.ShowDialog()
            If note.cancel Then Exit Sub
            comment = note.comment & vbCrLf
            ' The row is looked up only after the dialog, so a cancelled note never touches the
            ' table.
            request = Requests.TBL_CHANGE.FindByID(id)
            request.Description &= vbCrLf & comment
            note = Nothing
        Catch e As Exception
            Throw New Exception("UpdateDescription" & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Changes one named column of a loaded request in memory only; nothing is written until
    ''' CommitRequest or another save. A name not listed below matches no Case and leaves the row
    ''' unchanged, with no error.
    ''' </summary>
    Public Sub UpdateAttribute(ByVal id As Integer, _
    ByVal AttributeName As String, _
    ByVal AttributeValue As String, _
    ByVal username As String)
        Try
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)

            Select Case AttributeName
                Case "Title"
                    request.Title = AttributeValue
                Case "Description"
                    request.Description = AttributeValue
                Case "Project"
                    request.Project = AttributeValue
                Case "Type"
                    request.Type = AttributeValue
                Case "Status"
                    request.Status = AttributeValue
                Case "Severity"
                    request.Severity = AttributeValue
                Case "Platform"
                    request.Platform = AttributeValue
                Case "Component"
                    request.Component = AttributeValue
                Case "TargetRelease"
                    request.TargetRelease = AttributeValue
                Case "Phase"
                    request.Phase = AttributeValue
            End Select
        Catch e As Exception
            Throw New Exception("UpdateAttribute: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the flag as 1 or 0 in the integer Attachment column and commits straight away.
    ''' </summary>
    Public Sub UpdateAttachment(ByVal id As Integer, _
    ByVal attachment As Boolean, _
    ByVal username As String)
        Try
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            If attachment Then
                request.Attachment = 1
            Else
                request.Attachment = 0
            End If
            CommitRequest()
        Catch e As Exception
            Throw New Exception("UpdateAttachment: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Puts a request on hold. After the user confirms a reason, it appends "-Hold" to the current
    ''' status, hands the request to Administrator and appends a BuildComments block to Description.
    ''' For example, status "Open" becomes "Open-Hold", which UnholdRequest later trims back to
    ''' "Open".
    ''' </summary>
    Public Sub HoldRequest(ByVal id As Integer, _
    ByVal Administrator As String, _
    ByVal username As String)
        Try
            Dim comment As String
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            ' The status is read before any change, so the comment block records the state the
            ' request was in.
            Dim status As String = request.Status
            ' A cancelled dialog leaves the request untouched.
            Dim confirmed As Boolean = PromptUser("Please explain why this request is being put on hold.", username, String.Empty, comment, False)
            If confirmed Then
                'build comments for description
                BuildComments(comment, "Hold Request", status, username)

                'update the database
                request.Status = status & "-Hold"
                request.Assignee = Administrator
                request.Description &= vbCrLf & comment

                CommitRequest()
            End If
        Catch e As Exception
            Throw New Exception("HoldRequest: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow as HoldRequest, using the "-Rejected" suffix. Administrator becomes
    ''' the new assignee once the reason is confirmed.
    ''' </summary>
    Public Sub RejectRequest(ByVal id As Integer, _
  ByVal Administrator As String, _
  ByVal username As String)
        Try
            Dim comment As String
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            Dim status As String = request.Status
            Dim confirmed As Boolean = PromptUser("Please explain why this request is being rejected.", username, Administrator, comment, False)
            If confirmed Then
                'build comments for description
                BuildComments(comment, "Reject Request", status, username)

                'update the database
                request.Status = status & "-Rejected"
                request.Assignee = Administrator
                request.Description &= vbCrLf & comment

                CommitRequest()
            End If
        Catch e As Exception
            Throw New Exception("RejectRequest: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Closes without asking for a reason. comment starts as Nothing, which the &amp; operator in
    ''' BuildComments treats as an empty string, so the block ends with an empty Comment line.
    ''' Status becomes "Closed", the assignee is cleared and ClosedDate is set to the current time.
    ''' </summary>
    Public Sub CloseRequest(ByVal id As Integer, _
    ByVal Administrator As String, _
    ByVal username As String)
        Try
            Dim comment As String
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            Dim status As String = request.Status
            'build comments for description
            BuildComments(comment, "Close Request", status, username)

            'update the database
            request.Status = "Closed"
            request.Assignee = String.Empty
            request.Description &= vbCrLf & comment
            request.ClosedDate = Now
            CommitRequest()
        Catch e As Exception
            Throw New Exception("CloseRequest: " & e.Message)
        End Try
    End Sub
    Public Sub UnrejectRequest(ByVal id As Integer, _
    ByVal Administrator As String, _
    ByVal username As String)
        Try
            Dim comment As String
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            Dim state As String = request.Status
            ' Drops the last nine characters, the length of "-Rejected", without checking that the
            ' status ends with that suffix: "Review-Rejected" becomes "Review". A status shorter
            ' than nine characters gives Left a negative length, which throws.
            Dim previousstate As String = Left(state, Len(state) - Len("-Rejected"))

            ' The previous state is worked out before the prompt, so that exception surfaces even
            ' before the user is asked.
            Dim confirmed As Boolean = PromptUser("Please explain why this request is being unrejected.", username, String.Empty, comment, False)
            If confirmed Then
                'build comments for description
                BuildComments(comment, "Unreject Request", state, username)

                'update the database
                request.Status = previousstate
                request.Assignee = Administrator
                request.Description &= vbCrLf & comment

                CommitRequest()
            End If
        Catch e As Exception
            Throw New Exception("UnrejectRequest: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces comment with a block holding the action, the prior status, the current date and
    ''' time, the user and finally the original text. For action "Hold Request", status "Open" and
    ''' user "u1", the lines read "Action Hold Request", "Status Open", "Date ...", "User u1" and
    ''' "Comment", followed by the text. Each line ends with CRLF.
    ''' </summary>
    Public Sub BuildComments(ByRef comment As String, ByVal action As String, ByVal status As String, ByVal username As String)
        'build comments for description
        Dim text As String = "Action " & action & vbCrLf
        text &= "Status" & " " & status & vbCrLf
        text &= "Date" & " " & Now().ToString & vbCrLf
        text &= "User" & " " & username & vbCrLf
        text &= "Comment" & " " & vbCrLf & comment
        comment = text
    End Sub
    Public Sub UnholdRequest(ByVal id As Integer, _
    ByVal administrator As String, _
    ByVal username As String)
        Try
            Dim comment As String = String.Empty
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            Dim state As String = request.Status
            ' Trims the five characters of "-Hold" from the end, so "Open-Hold" becomes "Open".
            ' The suffix is not checked, and a status shorter than five characters makes Left
            ' throw.
            Dim previousstate As String = Left(state, Len(state) - Len("-Hold"))

            Dim confirmed As Boolean = PromptUser("Please explain why this request is being unheld.", username, String.Empty, comment, False)
            If confirmed Then
                'build comments for description
                BuildComments(comment, "Unhold Request", state, username)

                'update the database
                request.Status = previousstate
                request.Assignee = administrator
                request.Description &= vbCrLf & comment

                CommitRequest()
            End If
        Catch e As Exception
            Throw New Exception("UnholdRequest: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Moves a request back to previousstate and hands it to assignee. The status argument is
    ''' overwritten with the row's current status before use, so the value passed in is ignored;
    ''' because it is ByVal, the caller's variable is unaffected. comment is also ByVal, so the
    ''' formatted block goes only into Description.
    ''' </summary>
    Public Sub RegressRequest(ByVal id As Integer, ByVal status As String, ByVal previousstate As String, ByVal assignee As String, ByVal comment As String, ByVal username As String)
        Try
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            status = request.Status
            request.Status = previousstate
            request.Assignee = assignee

            'build comments for description
            BuildComments(comment, "Regress", status, username)
            'update the database
            request.Description &= vbCrLf & comment
            CommitRequest()
        Catch e As Exception
            Throw New Exception("ProgressRequest: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the notes dialog modally with Prompt as its header. When the user confirms, it returns
    ''' True and puts the typed text plus CRLF in notes; on cancel, notes becomes empty and the
    ''' result is False. The form is disposed before returning, so its values must be read first, as
    ''' they are here. Assignee is left as passed.
    ''' </summary>
    Public Function PromptUser( _
        ByVal Prompt As String, _
        ByVal username As String, _
        ByRef Assignee As String, _
        ByRef notes As String, _
        ByRef OptionalComment As Boolean _
        ) As Boolean
        Dim note As New frmNotes
        note.lbl_header_2.Text = Prompt
        note.optionalcomment = OptionalComment
        note.ShowDialog()
        Dim result As Boolean
        If note.cancel Then
            notes = String.Empty
            result = False
        Else
            notes = note.txtNote.Text & vbCrLf
            result = True
        End If

        note.Dispose()
        note = Nothing
        Return result
    End Function
    ''' <summary>
    ''' Moves a request to nextstatus and nextassignee. Moving to "Closed" instead clears the
    ''' assignee and stamps ClosedDate, the same as CloseRequest. The comment block records the
    ''' previous status and names assignee as the acting user, not nextassignee.
    ''' </summary>
    Public Sub ProgressRequest(ByVal id As Integer, ByVal assignee As String, ByVal currentstatus As String, ByVal nextstatus As String, ByVal nextassignee As String, ByVal assigneemail As String, ByVal comment As String)
        Try
            Dim request As RequestData.TBL_CHANGERow
            request = Requests.TBL_CHANGE.FindByID(id)
            Dim status As String = request.Status
            request.Status = nextstatus
            request.Assignee = nextassignee
            If nextstatus = "Closed" Then
                request.Assignee = String.Empty
                request.ClosedDate = Now
            End If

            'build comments for description
            BuildComments(comment, "Progress", status, assignee)


            'update the database
            request.Description &= vbCrLf & comment
            CommitRequest()
        Catch e As Exception
            Throw New Exception("ProgressRequest: " & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds an audit row for the specified request and action
    ''' </summary>
    Private Sub UpdateAudits(ByVal id As Integer, ByVal Action As String, ByVal audit As String, ByVal username As String)
        Try
            Dim row As DataRow = Requests.TBL_AUDIT.NewRow
            With row
                .Item("ID") = id
                .Item("Action") = Action
                .Item("UserName") = username
                ' ModifyDate is the moment the row is queued, not the moment CommitAudits writes
                ' it.
                .Item("ModifyDate") = Now
                .Item("Audit") = audit
            End With
            ' The row stays in TBL_AUDIT as Added until CommitAudits sends it.
            Requests.TBL_AUDIT.Rows.Add(row)
        Catch e As Exception
            Throw New Exception("UpdateAudit: " & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the pending audit rows to the database
    ''' </summary>
    Public Sub CommitAudits()
        Try
            ' Only rows added since the last successful call are sent, because Update accepts each
            ' row after inserting it. With nothing pending, the call writes nothing.
            AuditAdapter.Update(Requests.TBL_AUDIT)
        Catch e As Exception
            Throw New Exception("CommitAudit: " & e.Message)
        End Try
    End Sub


End Class
