' Runs the main index window: loads the index entries into a data view, keeps text boxes bound to
' the current entry, and shows each entry's log and lock rows in two list views. Startup reads the
' user profile first, then builds the project and data-access objects that later reload and
' filtering calls depend on. Moving through the index, filtering and refreshing all go through the
' binding position of dvIndex. The current spec text then drives FetchRelated, RefreshTables and
' the shadow check that enables the View button. Menu and toolbar handlers mostly forward to the
' do_ routines and show failures in message boxes.
Imports System.IO
Imports System.ComponentModel
Imports System.Reflection
Imports DorneZo.General

Partial Public Class frmMain

    ''' <summary>
    ''' Filtering is on when the Filter toolbar button is pushed. Unpushing it clears RowFilter so
    ''' every row shows again.
    ''' </summary>
    Private Sub do_filter()
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim sFilter As String

            If Filter.Pushed Then
                ' Quotes are doubled so the text stays inside the RowFilter string literal. For
                ' example, O'Neil becomes spec like '%O''Neil%' OR user like '%O''Neil%' OR
                ' comment like '%O''Neil%'.
                Dim sText As String = textFilter.Text.Replace("'", "''")
                sFilter = "spec like '%" & sText & "%'"
                sFilter &= " OR user like '%" & sText & "%'"
                sFilter &= " OR comment like '%" & sText & "%'"
                textSpec.Focus()
            Else
                sFilter = String.Empty
                textSpec.Focus()
            End If
            ' Changing RowFilter changes which row is current, so the counter and the related
            ' tables are refreshed afterwards.
            dvIndex.RowFilter = sFilter
            Rebind()
            ' A failure while loading related rows is shown with the error icon on the tab, and
            ' the list views are emptied, instead of in a message box.
            Try
                ' Related rows are fetched only when the filter leaves at least one row. Otherwise
                ' RefreshTables just redraws whatever the tables already hold.
                If dvIndex.Count > 0 Then
                    CmdbInterface.FetchRelated(textSpec.Text)
                    RefreshTables()
                    VerifyActions(shadow.verify_shadow(textSpec.Text))
                End If
                RefreshTables()
                ErrorProvider1.SetError(tab, String.Empty)
            Catch ex As Exception
                Logs.Items.Clear()
                lvLocks.Items.Clear()
                TabLock.Text = ResTxt.GetString("0042")
                ErrorProvider1.SetError(tab, ResTxt.GetString("ERR1002"))
            End Try
        Catch ex As Exception
            MessageBox.Show("DoFilter: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        Try
            If textSpec.Text.Trim() <> String.Empty Then
                ModViewShadow.ViewShadow(textSpec.Text)
            End If
        Catch ex As Exception
            MessageBox.Show("CmdView: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: the profile is read first because the trial check, the connection check, the
    ''' project and the status bar all read it.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            UserProfile = New dalnonoUserSettings(Application.ProductVersion)
            If UserProfile.DALNONO_Trial = True Then
                MessageBox.Show("Trial version of Library Index is not available. Please purchase a commercial license and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' BeginInvoke queues Close to run after Load returns rather than closing the form
                ' from inside its own Load event.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If
            ' With no connection the Actions menu and toolbar stay disabled, and no project, index
            ' or help setup happens.
            If UserProfile.Connection.Trim() = String.Empty Then
                MessageBox.Show("Cannot validate connection to DALNONO Repository.  Please use the DALNONO Connection command to select a valid connection and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                FormStatus(False)
                Exit Sub
            Else
                FormStatus(True)
            End If
            DalnonoLib.SelectHelpNameSpace("taldaren.chm", dalnonoHelp, Application.StartupPath, IsoName)
            cmwproject = New DALNONOProject("Default", UserProfile.Connection, System.Environment.UserName)
            Populate()
            ReadRegistrySettings()
            CmdbInterface = New LibraryAccess
            ' do_refresh reloads the profile, calls Populate again now that CmdbInterface exists,
            ' and moves to the first row.
            do_refresh()
            do_first()
            UpdateStatusBar()
        Catch ex As Exception
            MessageBox.Show("frmMain.load: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "form config"

    ''' <summary>
    ''' File and Help stay enabled in either state, so the user can still reach menus outside
    ''' Actions when no connection is set.
    ''' </summary>
    Private Sub FormStatus(ByVal Status As Boolean)
        MenuFile.Enabled = True
        MenuActions.Enabled = Status
        MenuHelp.Enabled = True
        ToolBar1.Enabled = Status
    End Sub

    ''' <summary>
    ''' Returns at once while CmdbInterface is unset. Each nested catch rethrows only the message,
    ''' so any failure ends in one Populate message box.
    ''' </summary>
    Private Sub Populate()
        If CmdbInterface Is Nothing Then
            Return
        End If
        Try
            Dim sStatus As String
            Try
                sStatus = DalnonoLib.GetSourceSafe()
                ' Import is enabled only for the Administrator role, and only when GetSourceSafe
                ' returns non-blank text.
                If cmwproject.UserRole <> "Administrator" Then
                    MenuStartImport.Enabled = False
                Else
                    If sStatus.Trim() <> "" Then
                        MenuStartImport.Enabled = True

                    Else
                        MenuStartImport.Enabled = False
                    End If
                End If
                ' Without a shadow folder the View button is disabled and flagged. VerifyActions
                ' may change its state again later.
                If UserProfile.SSShadow.Trim() = String.Empty Then
                    cmdView.Enabled = False
                    ErrorProvider1.SetError(cmdView, ResTxt.GetString("0305"))
                Else : ErrorProvider1.SetError(cmdView, ResTxt.GetString(""))
                End If

                Try
                    CmdbInterface.FetchIndex(dvIndex)
                    isConnected = True
                    Rebind()
                    If dsLibrary.Tables("tbl_index").Rows.Count > 0 Then
                        ' Position 0 makes the first row's spec appear in textSpec, which the
                        ' related fetch below reads.
                        Me.BindingContext(dvIndex).Position = 0
                        If textSpec.Text.Trim() <> String.Empty Then
                            CmdbInterface.FetchRelated(textSpec.Text)
                            RefreshTables()
                            Try
                                VerifyActions(shadow.verify_shadow(textSpec.Text))
                            Catch ex As Exception
                                Throw New Exception(ex.Message)
                            End Try
                        End If
                    End If
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
                Cursor.Current = Cursors.Default
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        Catch exError As Exception
            MessageBox.Show("Populate: " & exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds four text boxes to columns of dvIndex, so setting the BindingContext position for
    ''' dvIndex changes what they show. textSpec.Text therefore always holds the current row's spec.
    ''' A second call would try to bind the same properties twice, which the bindings collection
    ''' rejects, so this is meant to run once.
    ''' </summary>
    Private Sub BindFields()
        Try
            textTitle.DataBindings.Add(New Binding("Text", dvIndex, "Comment"))
            textSpec.DataBindings.Add(New Binding("Text", dvIndex, "Spec"))
            textAuthor.DataBindings.Add(New Binding("Text", dvIndex, "User"))
            TextDate.DataBindings.Add(New Binding("Text", dvIndex, "Date"))
        Catch exError As Exception
            MessageBox.Show(exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a connection, then rebuilds the project and data-access objects from it.
    ''' </summary>
    Private Sub do_cmwconnection()
        Try
            Dim form As New frmConnection
            form.ShowDialog()
            ' The connection is read again and checked after the dialog closes; an empty value
            ' leaves the Actions menu and toolbar disabled.
            UserProfile.Refresh()
            If UserProfile.Connection <> String.Empty Then
                cmwproject = New DALNONOProject("Default", UserProfile.Connection, System.Environment.UserName)
                ' CmdbInterface is created before Populate, because Populate returns early while
                ' it is unset.
                CmdbInterface = New LibraryAccess
                Populate()
                FormStatus(True)
            Else
                FormStatus(False)
            End If
        Catch exError As Exception
            MessageBox.Show("DALNONOConnection: " & exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' After the login dialog closes, the user name, password and ini values it holds are written
    ''' back into the profile.
    ''' </summary>
    Private Sub do_OpenSSDatabase()
        Try

            Dim form As New frmVSSLogin(ResTxt, UserProfile.SSUserName, UserProfile.SSPassword, UserProfile.SSIni)
            form.ShowDialog()
            UserProfile.SSUserName = form.sUsername
            UserProfile.SSPassword = form.spassword
            UserProfile.SSIni = form.SSIni
        Catch exError As Exception
            MessageBox.Show("OpenSSDatabase: " & exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only repaints the form; the Status argument does not affect what it does.
    ''' </summary>
    Private Sub StatusBarShadow(ByVal Status As Boolean)
        Try
            Me.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try
    End Sub
    Private Sub do_shadow()
        Try
            FolderBrowserDialog1.Description = ResTxt.GetString("0308")
            FolderBrowserDialog1.ShowDialog()
            ' The selected path is stored in the profile whatever button closed the dialog.
            UserProfile.SSShadow = FolderBrowserDialog1.SelectedPath
            If UserProfile.SSShadow.Trim() <> String.Empty Then
                StatusBarShadow(True)
                cmdView.Enabled = True
            Else
                StatusBarShadow(False)
                cmdView.Enabled = False
            End If
            ' VerifyActions sets cmdView.Enabled again, so its result for the current spec decides
            ' the button's final state.
            VerifyActions(shadow.verify_shadow(textSpec.Text))
        Catch ex As Exception
            MessageBox.Show("Shadow: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables View and clears its error icon when the shadow check passes. Otherwise it disables
    ''' View and attaches the message under resource key 0304.
    ''' </summary>
    Private Sub VerifyActions(ByVal status As Boolean)
        Try
            If status Then
                cmdView.Enabled = True
                ErrorProvider1.SetError(cmdView, "")
            Else
                cmdView.Enabled = False
                ErrorProvider1.SetError(cmdView, ResTxt.GetString("0304"))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the one-based position and the row count, so the third of 12 visible rows shows "3 -
    ''' 12". An empty view has position -1, which shows "0 - 0".
    ''' </summary>
    Public Sub Rebind()
        Dim sTemp As String
        Try
            sTemp = (Me.BindingContext(dvIndex).Position + 1).ToString()
            sTemp &= (" - ")
            sTemp &= (dvIndex.Count.ToString())
            stbItems.Text = sTemp
            Me.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the profile and index and returns to the first row. Errors are rethrown with only
    ''' their message, so callers show them.
    ''' </summary>
    Private Sub do_refresh()
        Try
            Cursor.Current = Cursors.WaitCursor
            UserProfile.Refresh()
            Populate()
            do_first()

        Catch exError As Exception
            Throw New Exception(exError.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub do_contents()
        Try
            ' The help namespace comes from SelectHelpNameSpace, called during Load.
            Help.ShowHelp(Me, dalnonoHelp.HelpNamespace)
        Catch ex As Exception
            MessageBox.Show("Contents: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub do_exit()
        Me.Close()
    End Sub


#End Region

#Region "Menu: File"

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Call do_exit()
    End Sub


#End Region

#Region "Menu: Actions"

    Private Sub MenuStartImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStartImport.Click
        Try
            Dim form As frmVSSLogin
            ' If either the user name or the ini value is blank, the login dialog is shown and the
            ' handler returns without starting the loader. Choosing the command again then starts
            ' it with the stored values.
            If UserProfile.SSUserName.Trim() = String.Empty Or UserProfile.SSIni.Trim() = String.Empty Then
                form = New frmVSSLogin(ResTxt, UserProfile.SSUserName, UserProfile.SSPassword, UserProfile.SSIni)
                form.ShowDialog()
                UserProfile.SSUserName = form.sUsername
                UserProfile.SSPassword = form.spassword
                UserProfile.SSIni = form.SSIni
                form.Dispose()
                Exit Sub
            End If
            Dim myprocess As New Process

            ' The loader is expected next to the application's own executable.
            myprocess.StartInfo.FileName = Application.StartupPath & "\VSSLoader.exe"
            ' Exited is raised only when EnableRaisingEvents is set, and OnProcessExit relies on
            ' that event to reload the index.
            myprocess.EnableRaisingEvents = True
            AddHandler myprocess.Exited, AddressOf OnProcessExit
            myprocess.Start()
        Catch ex As Exception
            MessageBox.Show(MethodBase.GetCurrentMethod().Name() & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the index once the loader exits so newly imported entries appear. Raised on a pool
    ''' thread: the reload runs on the form's own thread.
    ''' </summary>
    Private Sub OnProcessExit(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Invoke waits until do_refresh has finished on the form's thread before the handler
        ' returns.
        Me.Invoke(New MethodInvoker(AddressOf do_refresh))
    End Sub

#End Region

#Region "Menu: Help"

    Private Sub MenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
        Try
            Dim about As New frmAbout(Application.ProductName, UserProfile.Licensee, Application.ProductVersion, ResTxt)
            ' Shown modeless, so the main form stays usable while the About box is open.
            about.Show()
            about = Nothing
        Catch exError As Exception
            MessageBox.Show("About: " & exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Local Routines"
    Private Sub MenuHistorySearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHistorySearch.Click
        Try
            Dim form As New frmFind
            ' Making the search form owned keeps it above the main form and closes it together
            ' with the main form.
            Me.AddOwnedForm(form)
            form.Show()
            form = Nothing
        Catch exError As Exception
            MessageBox.Show("MenuHistorySearch: " & exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    Private Sub MenuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRefresh.Click
        Try
            do_refresh()
        Catch exError As Exception
            MessageBox.Show("MenuRefresh: " & exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Destruction"

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        Try
            ' Settings are saved before the data objects are disposed. A failure here is shown as
            ' a warning, and the close is not cancelled.
            SaveRegistrySettings()
            If Not CmdbInterface Is Nothing Then
                CmdbInterface.Dispose()
            End If
            If Not DalnonoLib Is Nothing Then
                DalnonoLib.dispose()
            End If

        Catch exError As Exception
            MessageBox.Show(exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#Region "Localization"

    ''' <summary>
    ''' Loads every caption and tooltip from resource keys. Relocate and do_filter reuse key 0042
    ''' for the lock tab, adding "*" in Relocate.
    ''' </summary>
    Private Sub localize()
        Try
            Me.Text = ResTxt.GetString("0026")
            lblAuthor.Text = ResTxt.GetString("0027")
            lblDate.Text = ResTxt.GetString("0028")
            lblFileName.Text = ResTxt.GetString("0029")
            lblTitle.Text = ResTxt.GetString("0030")
            cmdView.Text = ResTxt.GetString("0031")
            MenuFile.Text = ResTxt.GetString("0012")
            MenuActions.Text = ResTxt.GetString("0032")
            MenuHelp.Text = ResTxt.GetString("0013")
            MenuSetShadow.Text = ResTxt.GetString("0033")
            MenuStartImport.Text = ResTxt.GetString("0034")
            MenuExit.Text = ResTxt.GetString("0015")
            MenuHistorySearch.Text = ResTxt.GetString("0035")
            MenuFirst.Text = ResTxt.GetString("0036")
            MenuPrevious.Text = ResTxt.GetString("0037")
            MenuNext.Text = ResTxt.GetString("0038")
            MenuLast.Text = ResTxt.GetString("0039")
            MenuRefresh.Text = ResTxt.GetString("0040")
            MenuContents.Text = ResTxt.GetString("0016")
            MenuCMUsingDALNONO.Text = ResTxt.GetString("0019")
            MenuCMS.Text = ResTxt.GetString("0018")
            MenuAbout.Text = ResTxt.GetString("0017")
            TabLock.Text = ResTxt.GetString("0042")
            TabLog.Text = ResTxt.GetString("0043")
            ToolTip1.SetToolTip(textSpec, ResTxt.GetString("0044"))
            ToolTip1.SetToolTip(textAuthor, ResTxt.GetString("0045"))
            ToolTip1.SetToolTip(TextDate, ResTxt.GetString("0046"))
            ToolTip1.SetToolTip(textTitle, ResTxt.GetString("0047"))
            ToolTip1.SetToolTip(cmdView, ResTxt.GetString("0050"))


        Catch exError As Exception
            MessageBox.Show(exError.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#Region "Navigation"

    ''' <summary>
    ''' From the first row this asks for position -1, which the currency manager clamps back to 0.
    ''' </summary>
    Private Sub do_previous()
        Try
            relocate(BindingContext(dvIndex).Position - 1)
        Catch ex As Exception
            MessageBox.Show("DoPrevious: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub do_first()
        Try
            ' Integer.MinValue and Int32.MaxValue rely on the currency manager clamping Position
            ' to the valid range, giving the first and last rows.
            relocate(Integer.MinValue)
        Catch ex As Exception
            MessageBox.Show("DoFirst: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub do_next()
        Try
            relocate(BindingContext(dvIndex).Position + 1)
        Catch ex As Exception
            MessageBox.Show("DoNext: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With 5 rows, MaxValue clamps to position 4, and Rebind shows "5 - 5".
    ''' </summary>
    Private Sub do_last()
        Try
            relocate(Int32.MaxValue)
        Catch ex As Exception
            MessageBox.Show("DoLast: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFirst.Click
        do_first()
    End Sub

    Private Sub MenuPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPrevious.Click
        do_previous()
    End Sub

    Private Sub MenuNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNext.Click
        do_next()
    End Sub

    Private Sub MenuLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLast.Click
        do_last()
    End Sub


    ''' <summary>
    ''' Moves the binding position and then reloads the log and lock rows for the spec that becomes
    ''' current. The counter and View button are updated in Finally, even when the fetch fails or
    ''' the spec is blank.
    ''' </summary>
    Private Sub Relocate(ByVal position As Integer)
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.BindingContext(dvIndex).Position = position
            If textSpec.Text.Trim() <> String.Empty Then
                CmdbInterface.FetchRelated(textSpec.Text)
                ErrorProvider1.SetError(tab, String.Empty)
                RefreshTables()
                ErrorProvider1.SetError(tab, String.Empty)
                ' A trailing "*" on the lock tab caption marks an entry that has lock rows.
                If dsLibrary.TBL_LOCK.Rows.Count > 0 Then
                    TabLock.Text = ResTxt.GetString("0042") & "*"
                Else
                    TabLock.Text = ResTxt.GetString("0042")
                End If
            End If
        Catch ex As Exception
            Logs.Items.Clear()
            lvLocks.Items.Clear()
            TabLock.Text = ResTxt.GetString("0042")
            ErrorProvider1.SetError(tab, ResTxt.GetString("ERR1002"))
        Finally
            Rebind()
            VerifyActions(shadow.verify_shadow(textSpec.Text))
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region "toolbar"

    ''' <summary>
    ''' Rebuilds both list views from the TBL_LOG and TBL_LOCK tables that FetchRelated fills. Each
    ''' is cleared first so that repeated calls do not duplicate rows. Subitems are added in the
    ''' order Version, User, Date, Label, Comment, which must match the list views' column order.
    ''' </summary>
    Private Sub RefreshTables()
        Dim lstitem As ListViewItem
        Dim cLogRows As LibraryData.TBL_LOGRow
        Dim cLockRows As LibraryData.TBL_LOCKRow
        Logs.Items.Clear()
        For Each cLogRows In dsLibrary.TBL_LOG
            lstitem = Logs.Items.Add(cLogRows.Version)
            lstitem.SubItems.Add(cLogRows.User)
            lstitem.SubItems.Add(cLogRows._Date)
            lstitem.SubItems.Add(cLogRows.Label)
            lstitem.SubItems.Add(cLogRows.Comment)
        Next
        lvLocks.Items.Clear()
        For Each cLockRows In dsLibrary.TBL_LOCK
            lstitem = lvLocks.Items.Add(cLockRows.Version)
            lstitem.SubItems.Add(cLockRows.User)
            lstitem.SubItems.Add(cLockRows._Date)
            lstitem.SubItems.Add(cLockRows.Label)
            lstitem.SubItems.Add(cLockRows.Comment)
        Next


    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' The case values are button positions in the toolbar collection, so reordering the
        ' buttons changes which routine each one runs. An index with no matching constant does
        ' nothing.
        Select Case Me.ToolBar1.Buttons.IndexOf(e.Button)
            Case DALNONO_MOVEFIRST
                do_first()
            Case DALNONO_MOVEPREVIOUS
                do_previous()
            Case DALNONO_MOVENEXT
                do_next()
            Case DALNONO_MOVELAST
                do_last()
            Case DALNONO_REFRESH
                do_refresh()
            Case DALNONO_FILTER
                do_filter()
        End Select
    End Sub

    ''' <summary>
    ''' Leaving the filter box reapplies the filter. When the Filter button is not pushed, this just
    ''' clears any filter.
    ''' </summary>
    Private Sub textFilter_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles textFilter.Validated
        do_filter()
    End Sub
#End Region

#Region "Menu: Action"

    Private Sub MenuSetShadow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSetShadow.Click
        do_shadow()
    End Sub


#End Region

#Region "Menu: TALDAREN"

    ''' <summary>
    ''' These menu handlers call DalnonoLib directly, with no local error handling.
    ''' </summary>
    Private Sub MenuCmStore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCmStore.Click
        DalnonoLib.Store()
    End Sub

    Private Sub MenuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSupport.Click
        DalnonoLib.Support()
    End Sub


    Private Sub MenuCMUsingDALNONO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCMUsingDALNONO.Click
        DalnonoLib.CmUsingDalnono()
    End Sub

    Private Sub MenuCMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCMS.Click
        DalnonoLib.CmsOnTheWeb()
    End Sub

#End Region

#Region "Menu: Help"

    Private Sub MenuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuContents.Click
        do_contents()
    End Sub

#End Region

#Region "Menu: Connection"

    Private Sub MenuDALNONOConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDALNONOConnection.Click
        do_cmwconnection()
        ' The status bar is updated after the dialog because the connection may have changed.
        UpdateStatusBar()
    End Sub

#End Region
#Region "update Status bar"
    ''' <summary>
    ''' Connection strings containing "Jet" are treated as file databases: only the file name is
    ''' shown, and the full path goes in the tooltip. For example, Server S with database
    ''' D:\idx\lib.mdb shows "S:lib.mdb". The match is case-sensitive.
    ''' </summary>
    Private Sub UpdateStatusBar()
        Dim fi As FileInfo
        If UserProfile.Connection.IndexOf("Jet") >= 0 Then
            fi = New FileInfo(UserProfile.Database)
            stbConnection.Text = UserProfile.Server & ":" & fi.Name
            stbConnection.ToolTipText = UserProfile.Database
            fi = Nothing
        Else
            stbConnection.Text = UserProfile.Server & ":" & UserProfile.Database
            stbConnection.ToolTipText = UserProfile.Database
        End If
    End Sub
#End Region
End Class
