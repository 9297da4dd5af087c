Public Class frmTodo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Index of the last clicked column. It starts at -1 so the first header click always counts as
    ''' a new column and sorts ascending.
    ''' </summary>
    Private sortColumn As Integer = -1
    Private Sub frmTodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            DalnonoLib.SelectHelpNameSpace("cms.chm", Me.hpcmw, Application.StartupPath, IsoName)
            ReadRegistrySettings()
            ' Reads the same position keys again after ReadRegistrySettings, passing the current
            ' top and left and fixed sizes of 280 and 320 as defaults. Any failure here is
            ' swallowed so the form still opens.
            DalnonoLib.RegistryRead(Me.Top, Application.ProductName, "Top", Me.Top)
            DalnonoLib.RegistryRead(Me.Left, Application.ProductName, "Left", Me.Left)
            DalnonoLib.RegistryRead(Me.Width, Application.ProductName, "Width", 280)
            DalnonoLib.RegistryRead(Me.Height, Application.ProductName, "Height", 320)
        Catch : End Try
    End Sub
    Public Sub TodoRefresh()
        Dim item As ListViewItem
        Dim row As DataRow
        Try
            ' Without a connection string nothing is loaded, and the list keeps whatever rows it
            ' already shows.
            If UserProfile.Connection = String.Empty Then
                Exit Sub
            End If
            Call Global.DorneZo.DALNONO.FastTrack.ToDo.Refresh.LoadRequests()
            UpdateStatusBar()
            ListView1.Items.Clear()
            For Each row In TodoList.Tables("tbl_todo").Rows
                ' Zero-pads the first column to four digits, so 7 becomes 0007 and 12 becomes 0012
                ' and text order matches number order up to 9999. This text is also the argument
                ' passed on double-click.
                item = ListView1.Items.Add(Format(row.Item(0), "0000"))
                item.SubItems.Add(CStr(row.Item(1)))
            Next
        Catch ex As System.Exception
            MessageBox.Show("ToDoList.TodoRefresh: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub UpdateStatusBar()
        Dim fi As IO.FileInfo
        Try
            If UserProfile.Connection.IndexOf("Jet") >= 0 Then
                fi = New IO.FileInfo(UserProfile.Database)
                StbDatabase.Text = UserProfile.Server & ":" & fi.Name
                StbDatabase.ToolTipText = UserProfile.Database
            Else
                StbDatabase.Text = UserProfile.Server & ":" & UserProfile.Database
                StbDatabase.ToolTipText = UserProfile.Database
            End If
        Catch ex As System.Exception
            MessageBox.Show("Todo.UpdateStatusBar: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            fi = Nothing
        End Try
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim fi As IO.FileInfo
        Dim oItem As ListViewItem
        Dim p As Process
        ' The request program is looked for next to this executable, and its existence is checked
        ' before any process starts.
        Dim sProcess As String = Application.StartupPath & "\" & RequestProcess

        fi = New IO.FileInfo(sProcess)
        If fi.Exists Then
            Try
                ' Each selected row starts its own process, with that row's padded number as the
                ' only argument.
                For Each oItem In ListView1.SelectedItems
                    p = New Process()
                    p.StartInfo.FileName = sProcess
                    p.StartInfo.Arguments = oItem.Text
                    ' Without EnableRaisingEvents the Exited event does not fire, so the list
                    ' would not refresh when the process ends.
                    p.EnableRaisingEvents = True
                    AddHandler p.Exited, AddressOf OnProcessExit
                    p.Start()
                Next
            Catch ex As Exception
                MessageBox.Show("TodoList.RequestOPen: " & p.StartInfo.FileName & ControlChars.NewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                fi = Nothing
            End Try
        Else
            MessageBox.Show("Cannot find " & sProcess, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Raised on a pool thread: the list open now, if any, is refreshed on its own thread.
    ''' </summary>
    Private Sub OnProcessExit(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim list As frmTodo = ToDoForm
        Try
            If Not list Is Nothing Then list.Invoke(New MethodInvoker(AddressOf list.TodoRefresh))
        Catch ex As System.Exception
            MessageBox.Show("Auto Refresh: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
            ToDoForm = Nothing
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Try
            Call TodoRefresh()
        Catch ex As System.Exception
            MessageBox.Show("Refresh: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim iFileName As String
        Try
            iFileName = "ToDo_" & Format(Now, "ddMMyyyy") & ".xml"
            With Me.SaveFileDialog1
                .Title = "Export XML data"
                .Filter = "XML Schema files (*.xml)|*.xml"
                .DefaultExt = "*.xml"
                .FileName = iFileName
            End With
            If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                iFileName = Me.SaveFileDialog1.FileName
                If iFileName.Trim <> String.Empty Then
                    TodoList.WriteXml(iFileName, XmlWriteMode.IgnoreSchema)
                    MessageBox.Show("Your todo list has been saved to: " & iFileName, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmTodo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveRegistrySettings()
        ToDoForm = Nothing
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' A new column starts ascending, and clicking the same column again flips between
        ' ascending and descending.
        If e.Column <> Me.sortColumn Then
            Me.sortColumn = e.Column
            Me.ListView1.Sorting = SortOrder.Ascending
        ElseIf Me.ListView1.Sorting = SortOrder.Ascending Then
            Me.ListView1.Sorting = SortOrder.Descending
        Else
            Me.ListView1.Sorting = SortOrder.Ascending
        End If
        Me.ListView1.Sort()
    End Sub

    Private Sub SaveRegistrySettings()
        Try
            ' Nothing is written while minimized, so the stored bounds and state come only from a
            ' normal or maximized window.
            If Not DalnonoLib Is Nothing AndAlso Me.WindowState <> FormWindowState.Minimized Then
                Call DalnonoLib.RegistryWrite(Me.Top, Application.ProductName, "Top")
                Call DalnonoLib.RegistryWrite(Me.Left, Application.ProductName, "Left")
                Call DalnonoLib.RegistryWrite(Me.Width, Application.ProductName, "Width")
                Call DalnonoLib.RegistryWrite(Me.Height, Application.ProductName, "Height")
                Call DalnonoLib.RegistryWrite(CInt(Me.WindowState), Application.ProductName, "WindowState")
            End If
        Catch : End Try
    End Sub

    Private Sub ReadRegistrySettings()
        Dim savedState As Integer
        Try
            If Not DalnonoLib Is Nothing Then
                ' Pre-set so that a value left unread falls into the Minimized case. The registry
                ' default passed for WindowState is 0, which is FormWindowState.Normal.
                savedState = FormWindowState.Minimized
                Call DalnonoLib.RegistryRead(Me.Top, Application.ProductName, "Top", 0)
                Call DalnonoLib.RegistryRead(Me.Left, Application.ProductName, "Left", 0)
                Call DalnonoLib.RegistryRead(Me.Width, Application.ProductName, "Width", Me.Width)
                Call DalnonoLib.RegistryRead(Me.Height, Application.ProductName, "Height", Me.Height)
                Call DalnonoLib.RegistryRead(savedState, Application.ProductName, "WindowState", 0)
                ' Only the FormWindowState values 0, 1 and 2 are applied, and any other stored
                ' number leaves the window state as it is.
                Select Case savedState
                    Case FormWindowState.Normal
                        Me.WindowState = FormWindowState.Normal
                    Case FormWindowState.Maximized
                        Me.WindowState = FormWindowState.Maximized
                    Case FormWindowState.Minimized
                        Me.WindowState = FormWindowState.Minimized
                End Select
            End If
        Catch : End Try
    End Sub
End Class
