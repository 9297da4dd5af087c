' Compares the rows shown in ListView1 with the standing-data tables of DalnonoProjects and saves
' the differences, and it also holds the form's Load handler. Each Maintain method works through
' one table in four passes: active flags, renames, additions and deletions. Rows are matched to
' items by the item Tag, which holds the name last saved, or by the item text. Each method then
' writes the table through its own data adapter and clears IsDirty. Phase, platform, component and
' severity rows are limited to CurrentProject, but project rows are not. Load sets the culture and
' resources, checks registration and connection, then builds the tree and enables the form.
Imports System.Threading
Partial Public Class frmAdministration

#Region " Operational Methods "
    ''' <summary>
    ''' Renames must run before the add and delete passes. Otherwise a row still under its old name
    ''' would match no item text, so it would be deleted and the item added again as a new row.
    ''' Every item's SubItems(1) must exist, since each pass reads it.
    ''' </summary>
    Private Sub MaintainPhase()
        Dim Item As ListViewItem
        Dim Removed As Boolean
        Dim phase As String
        'update phase active/not active
        For Each sd_phase As General.StandingData.TBL_PHASERow In DalnonoProjects.standing.TBL_PHASE.Rows
            ' Only rows of the current project are compared. Items whose Tag matches none of these
            ' rows are new, and the add pass handles them.
            If sd_phase.Project = CurrentProject Then
                phase = sd_phase.Phase
                Dim bChecked As Boolean = sd_phase.Active
                ' The first item whose Tag equals the row name ends the search, whichever branch
                ' runs.
                For Each Item In ListView1.Items
                    If CType(Item.Tag, String) = phase Then
                        ' The sub-item is compared as literal text. The flag is written only when
                        ' it differs, so unchanged rows stay Unchanged and Update does not send
                        ' them. Any other text leaves the flag as it is. The item is matched by its
                        ' Tag, the name the row was saved under, so a renamed item still finds it.
                        If Item.SubItems(1).Text = "Active" And Not bChecked Then
                            sd_phase.Active = True
                            Exit For
                        ElseIf Item.SubItems(1).Text = "Not Active" And bChecked Then
                            sd_phase.Active = False
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        'check for any updates in phase in listview that is not in the prvious selected project.
        For Each Item In ListView1.Items
            ' A Tag that differs from the text means the item was renamed since its last save. A
            ' Nothing Tag marks an item never saved, and the add pass takes it. VB compares
            ' Nothing as an empty string, so this And, which evaluates both sides, does not fail
            ' when Tag is Nothing.
            If Item.Text <> CType(Item.Tag, String) And Not Item.Tag Is Nothing Then
                Dim sd_phase As General.StandingData.TBL_PHASERow = DalnonoProjects.standing.TBL_PHASE.FindByProjectPhase(CurrentProject, CType(Item.Tag, String))
                If Not sd_phase Is Nothing Then
                    sd_phase.Phase = Item.Text
                    ' Update writes every pending change in TBL_PHASE at once, so flags set in the
                    ' first pass go out together with the rename.
                    DaPhase.Update(DalnonoProjects.standing.TBL_PHASE)
                    ' Tag now holds the new name, so the next save treats this item as already
                    ' saved.
                    Item.Tag = Item.Text
                End If
            End If
        Next
        'check for any phases added in listview
        For Each Item In ListView1.Items
            phase = Item.Text
            ' Example: items Design and Test against one saved row Design. Test is not found, so a
            ' row (CurrentProject, Test) is added.
            Dim row As General.StandingData.TBL_PHASERow = DalnonoProjects.standing.TBL_PHASE.FindByProjectPhase(CurrentProject, phase)
            If row Is Nothing Then 'add if phase do not exixt
                Dim ro As DataRow = DalnonoProjects.standing.TBL_PHASE.NewRow()

                ro("Project") = CurrentProject
                ro("Phase") = phase
                ' Unlike the first pass, any text other than Active gives the new row False.
                If Item.SubItems(1).Text = "Active" Then
                    ro("Active") = True
                Else
                    ro("Active") = False
                End If
                ' The row stays in the Added state until the Update at the end inserts it.
                DalnonoProjects.standing.TBL_PHASE.Rows.Add(ro)
                ' Setting the Tag makes the next save's rename pass see this item as saved and
                ' unrenamed.
                Item.Tag = phase
            End If
        Next
        'check phases delete in listview
        For Each sd_phase As General.StandingData.TBL_PHASERow In DalnonoProjects.standing.TBL_PHASE.Rows
            If sd_phase.Project = CurrentProject Then
                phase = sd_phase.Phase
                ' Each row starts as Removed. Delete marks a saved row as Deleted, and the final
                ' Update removes it from the database.
                Removed = True
                For Each Item In ListView1.Items
                    ' The match is by Text, not Tag. Renamed rows already carry their new name
                    ' from the second pass.
                    If phase = Item.Text Then
                        Removed = False
                        Exit For
                    Else
                        Removed = True
                    End If
                Next
                ' Removed stays True only when no item text matches, so an empty list deletes every
                ' phase row of the current project.
                If Removed Then sd_phase.Delete()
            End If
        Next
        'Check pending changes, update the database
        If DalnonoProjects.standing.HasChanges Then
            ' HasChanges covers the whole standing dataset, but only TBL_PHASE is written here.
            DaPhase.Update(DalnonoProjects.standing.TBL_PHASE)
            ListView1.ArrangeIcons(ListViewAlignment.Default)
        End If
        ' IsDirty is cleared even when nothing was written.
        IsDirty = False
    End Sub
    ''' <summary>
    ''' Uses the same four passes, in the same order and for the same reasons, as MaintainPhase,
    ''' over TBL_PLATFORM and DaPlatform.
    ''' </summary>
    Private Sub MaintainPlatform()
        Dim Item As ListViewItem
        Dim Removed As Boolean
        Dim platformName As String
        'update platform active/not active
        For Each sd_platform As General.StandingData.TBL_PLATFORMRow In DalnonoProjects.standing.TBL_PLATFORM.Rows
            If sd_platform.Project = CurrentProject Then
                platformName = sd_platform.Platform
                Dim bChecked As Boolean = sd_platform.Active
                For Each Item In ListView1.Items
                    If CType(Item.Tag, String) = platformName Then
                        If Item.SubItems(1).Text = "Active" And Not bChecked Then
                            sd_platform.Active = True
                            Exit For
                        ElseIf Item.SubItems(1).Text = "Not Active" And bChecked Then
                            sd_platform.Active = False
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        'check for any updates in Platform in listview that is not in the prvious selected project.
        For Each Item In ListView1.Items
            If Item.Text <> CType(Item.Tag, String) And Not Item.Tag Is Nothing Then
                Dim sd_platform As General.StandingData.TBL_PLATFORMRow = DalnonoProjects.standing.TBL_PLATFORM.FindByProjectPlatform(CurrentProject, CType(Item.Tag, String))
                If Not sd_platform Is Nothing Then
                    sd_platform.Platform = Item.Text
                    ' This write also sends any flags set in the first pass.
                    DaPlatform.Update(DalnonoProjects.standing.TBL_PLATFORM)
                    Item.Tag = Item.Text
                End If
            End If
        Next
        'check for any platform added in listview
        For Each Item In ListView1.Items
            platformName = Item.Text
            Dim row As General.StandingData.TBL_PLATFORMRow = DalnonoProjects.standing.TBL_PLATFORM.FindByProjectPlatform(CurrentProject, platformName)
            If row Is Nothing Then 'add if platform do not exixt
                Dim ro As DataRow = DalnonoProjects.standing.TBL_PLATFORM.NewRow()

                ro("Project") = CurrentProject
                ' The column name is given in capitals. A DataRow lookup by name falls back to a
                ' case-insensitive match when no exact one exists.
                ro("PLATFORM") = platformName
                If Item.SubItems(1).Text = "Active" Then
                    ro("Active") = True
                Else
                    ro("Active") = False
                End If
                DalnonoProjects.standing.TBL_PLATFORM.Rows.Add(ro)
                Item.Tag = platformName
            End If
        Next
        'check platform delete in listview
        For Each sd_platform As General.StandingData.TBL_PLATFORMRow In DalnonoProjects.standing.TBL_PLATFORM.Rows
            If sd_platform.Project = CurrentProject Then
                platformName = sd_platform.Platform
                Removed = True
                For Each Item In ListView1.Items
                    If platformName = Item.Text Then
                        Removed = False
                        Exit For
                    Else
                        Removed = True
                    End If
                Next
                ' An empty list deletes every platform row of the current project.
                If Removed Then sd_platform.Delete()
            End If
        Next
        'Check pending changes, update the database
        If DalnonoProjects.standing.HasChanges Then
            DaPlatform.Update(DalnonoProjects.standing.TBL_PLATFORM)
            ListView1.ArrangeIcons(ListViewAlignment.Default)
        End If
        IsDirty = False
    End Sub
    ''' <summary>
    ''' Uses the same four passes as MaintainPhase, over TBL_COMPONENT and DaComponent. Renaming
    ''' before adding and deleting keeps a renamed component from being dropped and added again.
    ''' </summary>
    Private Sub MaintainComponent()
        Dim Item As ListViewItem
        Dim Removed As Boolean
        Dim Component As String
        'update Component active/not active
        For Each sd_Component As General.StandingData.TBL_COMPONENTRow In DalnonoProjects.standing.TBL_COMPONENT.Rows
            If sd_Component.Project = CurrentProject Then
                Component = sd_Component.Component
                Dim bChecked As Boolean = sd_Component.Active
                For Each Item In ListView1.Items
                    If CType(Item.Tag, String) = Component Then
                        If Item.SubItems(1).Text = "Active" And Not bChecked Then
                            sd_Component.Active = True
                            Exit For
                        ElseIf Item.SubItems(1).Text = "Not Active" And bChecked Then
                            sd_Component.Active = False
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        'check for any updates in Component in listview that is not in the prvious selected project.
        For Each Item In ListView1.Items
            If Item.Text <> CType(Item.Tag, String) And Not Item.Tag Is Nothing Then
                Dim sd_Component As General.StandingData.TBL_COMPONENTRow = DalnonoProjects.standing.TBL_COMPONENT.FindByProjectComponent(CurrentProject, CType(Item.Tag, String))
                If Not sd_Component Is Nothing Then
                    sd_Component.Component = Item.Text
                    ' Writes the rename together with any flags set in the first pass.
                    DaComponent.Update(DalnonoProjects.standing.TBL_COMPONENT)
                    Item.Tag = Item.Text
                End If
            End If
        Next
        'check for any Component added in listview
        For Each Item In ListView1.Items
            Component = Item.Text
            Dim row As General.StandingData.TBL_COMPONENTRow = DalnonoProjects.standing.TBL_COMPONENT.FindByProjectComponent(CurrentProject, Component)
            If row Is Nothing Then 'add if Component do not exixt
                Dim ro As DataRow = DalnonoProjects.standing.TBL_COMPONENT.NewRow()

                ro("Project") = CurrentProject
                ro("Component") = Component
                If Item.SubItems(1).Text = "Active" Then
                    ro("Active") = True
                Else
                    ro("Active") = False
                End If
                DalnonoProjects.standing.TBL_COMPONENT.Rows.Add(ro)
                Item.Tag = Component
            End If
        Next
        'check Component delete in listview
        For Each sd_Component As General.StandingData.TBL_COMPONENTRow In DalnonoProjects.standing.TBL_COMPONENT.Rows
            If sd_Component.Project = CurrentProject Then
                Component = sd_Component.Component
                Removed = True
                For Each Item In ListView1.Items
                    If Component = Item.Text Then
                        Removed = False
                        Exit For
                    Else
                        Removed = True
                    End If
                Next
                ' An empty list deletes every component row of the current project.
                If Removed Then sd_Component.Delete()
            End If
        Next
        'Check pending changes, update the database
        If DalnonoProjects.standing.HasChanges Then
            DaComponent.Update(DalnonoProjects.standing.TBL_COMPONENT)
            ListView1.ArrangeIcons(ListViewAlignment.Default)
        End If
        IsDirty = False
    End Sub
    ''' <summary>
    ''' Uses the same four passes as MaintainPhase, over TBL_SEVERITY and daSeverity, with rows
    ''' limited to CurrentProject.
    ''' </summary>
    Private Sub MaintainSeverity()
        Dim Item As ListViewItem
        Dim Removed As Boolean
        Dim Severity As String
        'update Severity active/not active
        For Each sd_Severity As General.StandingData.TBL_SEVERITYRow In DalnonoProjects.standing.TBL_SEVERITY.Rows
            If sd_Severity.Project = CurrentProject Then
                Severity = sd_Severity.Severity
                Dim bChecked As Boolean = sd_Severity.Active
                For Each Item In ListView1.Items
                    If CType(Item.Tag, String) = Severity Then
                        If Item.SubItems(1).Text = "Active" And Not bChecked Then
                            sd_Severity.Active = True
                            Exit For
                        ElseIf Item.SubItems(1).Text = "Not Active" And bChecked Then
                            sd_Severity.Active = False
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        'check for any updates in Severity in listview that is not in the prvious selected project.
        For Each Item In ListView1.Items
            If Item.Text <> CType(Item.Tag, String) And Not Item.Tag Is Nothing Then
                Dim sd_Severity As General.StandingData.TBL_SEVERITYRow = DalnonoProjects.standing.TBL_SEVERITY.FindByProjectSeverity(CurrentProject, CType(Item.Tag, String))
                If Not sd_Severity Is Nothing Then
                    sd_Severity.Severity = Item.Text
                    ' Writes the rename together with any flags set in the first pass.
                    daSeverity.Update(DalnonoProjects.standing.TBL_SEVERITY)
                    Item.Tag = Item.Text
                End If
            End If
        Next
        'check for any Severity added in listview
        For Each Item In ListView1.Items
            Severity = Item.Text
            Dim row As General.StandingData.TBL_SEVERITYRow = DalnonoProjects.standing.TBL_SEVERITY.FindByProjectSeverity(CurrentProject, Severity)
            If row Is Nothing Then 'add if Severity do not exixt
                Dim ro As DataRow = DalnonoProjects.standing.TBL_SEVERITY.NewRow()

                ro("Project") = CurrentProject
                ro("Severity") = Severity
                If Item.SubItems(1).Text = "Active" Then
                    ro("Active") = True
                Else
                    ro("Active") = False
                End If
                DalnonoProjects.standing.TBL_SEVERITY.Rows.Add(ro)
                Item.Tag = Severity
            End If
        Next
        'check Severity delete in listview
        For Each sd_Severity As General.StandingData.TBL_SEVERITYRow In DalnonoProjects.standing.TBL_SEVERITY.Rows
            If sd_Severity.Project = CurrentProject Then
                Severity = sd_Severity.Severity
                Removed = True
                For Each Item In ListView1.Items
                    If Severity = Item.Text Then
                        Removed = False
                        Exit For
                    Else
                        Removed = True
                    End If
                Next
                ' An empty list deletes every severity row of the current project.
                If Removed Then sd_Severity.Delete()
            End If
        Next
        'Check pending changes, update the database
        If DalnonoProjects.standing.HasChanges Then
            daSeverity.Update(DalnonoProjects.standing.TBL_SEVERITY)
            ListView1.ArrangeIcons(ListViewAlignment.Default)
        End If
        IsDirty = False
    End Sub
    ''' <summary>
    ''' Uses the same passes as the other Maintain methods, over every row of TBL_PROJECT with no
    ''' project filter, with rows found by name alone. Any error is shown in a message box rather
    ''' than passed to the caller.
    ''' </summary>
    Private Sub MaintainProjects()
        Try


            Dim Item As ListViewItem
            Dim project As String
            'update project active/not active
            For Each sd_project As General.StandingData.TBL_PROJECTRow In DalnonoProjects.standing.TBL_PROJECT.Rows
                ' Only Unchanged rows get their flag compared. A row already Added or Modified
                ' since the last save is skipped by this pass.
                If sd_project.RowState = DataRowState.Unchanged Then
                    project = sd_project.Project
                    Dim bChecked As Boolean = sd_project.Active
                    For Each Item In ListView1.Items
                        If CType(Item.Tag, String) = project Then
                            If Item.SubItems(1).Text = "Active" And Not bChecked Then
                                sd_project.Active = True
                                Exit For
                            ElseIf Item.SubItems(1).Text = "Not Active" And bChecked Then
                                sd_project.Active = False
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
            'check for any updates in project in listview that is not in the prvious selected project.
            For Each Item In ListView1.Items
                If Item.Text <> CType(Item.Tag, String) And Not Item.Tag Is Nothing Then
                    ' The row is looked up by its saved name, the Tag, because its key has not
                    ' changed yet.
                    Dim sd_project As General.StandingData.TBL_PROJECTRow = DalnonoProjects.standing.TBL_PROJECT.FindByProject(CType(Item.Tag, String))
                    If Not sd_project Is Nothing Then
                        sd_project.Project = Item.Text
                        DaProject.Update(DalnonoProjects.standing.TBL_PROJECT)
                        Item.Tag = Item.Text
                    End If
                End If
            Next
            'check for any projects added in listview
            For Each Item In ListView1.Items
                project = Item.Text
                Dim row As General.StandingData.TBL_PROJECTRow = DalnonoProjects.standing.TBL_PROJECT.FindByProject(project)
                If row Is Nothing Then 'add if project do not exixt
                    Dim ro As DataRow = DalnonoProjects.standing.TBL_PROJECT.NewRow()

                    ro("Project") = project
                    If Item.SubItems(1).Text = "Active" Then
                        ro("Active") = True
                    Else
                        ro("Active") = False
                    End If
                    DalnonoProjects.standing.TBL_PROJECT.Rows.Add(ro)
                    Item.Tag = project
                End If
            Next
            'check project delete in listview
            For Each sd_project As General.StandingData.TBL_PROJECTRow In DalnonoProjects.standing.TBL_PROJECT.Rows
                ' Every project row is checked, so a project named by no item is deleted, and an
                ' empty list deletes all of them.
                project = sd_project.Project
                Dim Removed As Boolean = True
                For Each Item In ListView1.Items
                    If project = Item.Text Then
                        Removed = False
                        Exit For
                    Else
                        Removed = True
                    End If
                Next
                If Removed Then sd_project.Delete()
            Next
            'Check pending changes, update the database
            If DalnonoProjects.standing.HasChanges Then
                DaProject.Update(DalnonoProjects.standing.TBL_PROJECT)
                ListView1.ArrangeIcons(ListViewAlignment.Default)
            End If
            IsDirty = False
            ' The tree is rebuilt so its nodes show the saved names. Node 0 must exist after
            ' LoadTree.
            LoadTree()
            TreeView1.Nodes(0).Expand()
        Catch ex As Exception
            ' An error in any pass skips the remaining passes, the save, the IsDirty reset and the
            ' tree reload. The message starts with this method's name.
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name & ": " & ex.Message, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The AppStarting cursor stays up until Finally restores the arrow.
        Cursor = Cursors.AppStarting
        DalnonoLib = New General.dalnonoLibrary
        ReadRegistrySettings()
        ' Refresh paints the form before the splash and the slower setup steps.
        Refresh()
        Dim scrn As New frmSplash()
        Try
            scrn.Show()
            ' As an owned form, the splash stays above this form and closes with it.
            AddOwnedForm(scrn)

            Dim lang As System.Windows.Forms.InputLanguage
            lang = System.Windows.Forms.InputLanguage.DefaultInputLanguage
            ' ResourceManager lookups that give no culture use this thread's CurrentUICulture, so
            ' text follows the default input language.
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(System.Windows.Forms.InputLanguage.DefaultInputLanguage.Culture.Name)

            ' Reads file-based resources with base name "dalnono" from the Resources folder under the
            ' program's folder.
            ResTxt = System.Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
            ' IsoName comes from the same culture and is later used to pick the help file.
            IsoName = lang.Culture.TwoLetterISOLanguageName
            ' DoEvents lets the splash paint while Load still holds the UI thread.
            Application.DoEvents()

            UserProfile = New General.dalnonoUserSettings(Application.ProductVersion)
            If Not UserProfile.DalnonoRegistered Then
                ' The form closes once Load has returned; Exit Sub skips the rest of the load.
                ' Finally still runs.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If

            ' With Trim, a connection string of only spaces counts as none and takes the Else
            ' branch.
            If UserProfile.Connection.Trim <> String.Empty Then
                OleDbConnection1.ConnectionString = UserProfile.Connection

                DalnonoProjects = New General.DALNONOProject(UserProfile.Project, UserProfile.Connection, Environment.UserName)
                If UserProfile.Connection <> String.Empty Then
                    ' BeginUpdate holds back redraws while LoadTree fills the nodes and ExpandTree
                    ' opens them.
                    TreeView1.BeginUpdate()
                    LoadTree()
                    ExpandTree()
                    TreeView1.EndUpdate()
                End If
                ' This needs at least one root node from LoadTree. An empty tree throws here and
                ' goes to Catch, so FormStatus(True) is not reached.
                TreeView1.SelectedNode = TreeView1.Nodes(0)
                DaWorkflow = DaStatus
                TreeView1.Enabled = True

                'Create UserPath if it does not exist
                Dim sHomePath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                                         "\DorneZo" & _
                                         "\" & Application.ProductName
                ' Create also makes any missing parent folders, so the DorneZo folder need not
                ' exist first.
                Dim di As New System.IO.DirectoryInfo(sHomePath)
                If Not di.Exists Then
                    di.Create()
                End If

                'Find Helpfile
                DalnonoLib.SelectHelpNameSpace("cms.chm", hlpcmw, Application.StartupPath, IsoName)
                ' The form is enabled only after every setup step above has succeeded. The role
                ' then sets the editing items, Save among them.
                FormStatus(True)
                UpdateStatusBar()
            Else
                ' Without a connection, the tree and the form's editing stay disabled until a
                ' connection is chosen.
                MessageBox.Show("Cannot verify connection to DALNONO Repository.  Please use DALNONO Connection command to select a valid conneciton.", _
                Application.ProductName, MessageBoxButtons.OK)
                TreeView1.Enabled = False
                FormStatus(False)
                ' On this path Finally closes the splash a second time.
                scrn.Close()
            End If

        Catch ex As Exception
            ' The message starts with the name of this handler, followed by the exception text.
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name & ": " & ex.Message, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Arrow
            ' This runs on every path, including the early exit for an unregistered profile.
            scrn.Close()
        End Try

    End Sub
#End Region
End Class
