''' <summary>
''' Builds the browser's filter tree. Every node under a project, leaf filters included, carries the
''' project name in Tag, so a handler can find the project from any node without walking up.
''' </summary>
Friend Module modUserFilters

    ' this routine builds a customized tree for the work requetsts
    Public Sub BuildTree(ByVal tree As System.Windows.Forms.TreeView)
        ' Clearing first lets the tree be rebuilt without duplicating nodes.
        tree.Nodes.Clear()
        Dim newnode As System.Windows.Forms.TreeNode
        'Add the root node
        Dim rootnode As System.Windows.Forms.TreeNode = tree.Nodes.Add("$/DALNONO")
        'reuse payce ids to avoid too many images in the imcollection object
        rootnode.SelectedImageIndex = 1
        rootnode.ImageIndex = 1

        For Each prow As DorneZo.General.StandingData.TBL_PROJECTRow In declares.DalnonoProject.standing.TBL_PROJECT.Rows
            ' Inactive projects get no node at all, so ExpandTree cannot select them.
            If prow.Active Then
                newnode = rootnode.Nodes.Add(prow.Project)
                'reuse payce ids to avoid too many images in the imcollection object
                newnode.SelectedImageIndex = 1
                newnode.ImageIndex = 1
                newnode.Tag = prow.Project
                ' Set on each pass, so after the loop it names the last active project.
                declares.DalnonoProject.ProjectName = prow.Project
                populateproject(newnode, prow.Project)
            End If
        Next prow
    End Sub

    ''' <summary>
    ''' Adds a Status folder under one change type. Held Requests and Rejected Requests always come
    ''' first. Then come the statuses for this project and type, or the Default project's statuses,
    ''' but only when there are none.
    ''' </summary>
    Private Sub populatestatus(ByVal topnode As System.Windows.Forms.TreeNode, ByVal type As String, ByVal project As String)
        Dim newnode As System.Windows.Forms.TreeNode = topnode.Nodes.Add("Status")
        'reuse payce ids to avoid too many images in the imcollection object
        newnode.SelectedImageIndex = 1
        newnode.ImageIndex = 1
        newnode.Tag = project

        Dim childnode As System.Windows.Forms.TreeNode = newnode.Nodes.Add("Held Requests")
        childnode.Tag = project
        childnode = newnode.Nodes.Add("Rejected Requests")
        childnode.Tag = project

        Dim foundone As Boolean = False
        For Each frow As DorneZo.General.StandingData.TBL_STATUSRow In declares.DalnonoProject.standing.TBL_STATUS.Rows
            ' Unlike the other lists, status rows are not filtered on Active.
            If frow.Project = project AndAlso frow.Type = type Then
                foundone = True
                childnode = newnode.Nodes.Add(frow.Status)
                childnode.Tag = project
            End If
        Next frow
        ' didn;t find anything for project try for default
        If Not foundone Then
            For Each frow As DorneZo.General.StandingData.TBL_STATUSRow In declares.DalnonoProject.standing.TBL_STATUS.Rows
                If frow.Project = "Default" AndAlso frow.Type = type Then
                    foundone = True
                    childnode = newnode.Nodes.Add(frow.Status)
                    ' The tag stays the real project even for Default rows, so the node still maps
                    ' to that project, not to Default.
                    childnode.Tag = project
                End If
            Next frow
        End If
    End Sub

    ''' <summary>
    ''' Adds the fixed children of a project node in this order: Inbox, Type, TargetRelease,
    ''' Severity, Phase, Component, Platform. Each list uses the project's active rows, falling back
    ''' to the active Default rows only when the project has none.
    ''' </summary>
    Private Sub populateproject(ByVal topnode As System.Windows.Forms.TreeNode, ByVal project As String)
        Dim C As DorneZo.General.StandingData.TBL_COMPONENTRow
        ' ExpandTree looks for this exact text, so renaming it breaks the initial selection.
        Dim newnode As System.Windows.Forms.TreeNode = topnode.Nodes.Add("Inbox")
        newnode.Tag = project
        newnode = topnode.Nodes.Add("Type")
        'reuse payce ids to avoid too many images in the imcollection object
        newnode.SelectedImageIndex = 1
        newnode.ImageIndex = 1
        newnode.Tag = project

        Dim childnode As System.Windows.Forms.TreeNode
        Dim foundone As Boolean = False
        For Each crow As DorneZo.General.StandingData.TBL_CHANGE_TYPERow In declares.DalnonoProject.standing.TBL_CHANGE_TYPE.Select("Project = '" & project.Replace("'", "''") & "' and Active = True")
            foundone = True
            childnode = newnode.Nodes.Add(crow.Type)
            childnode.Tag = project
            childnode.SelectedImageIndex = 0
            ' Type nodes show image 0 when selected and image 1 otherwise; the category nodes use
            ' image 1 for both.
            childnode.ImageIndex = 1

            ' Each type gets its own Status subtree, which is why the type is passed down.
            Call populatestatus(childnode, crow.Type, project)
        Next crow
        ' didn;t find anything for project try for default
        If Not foundone Then
            For Each crow As DorneZo.General.StandingData.TBL_CHANGE_TYPERow In declares.DalnonoProject.standing.TBL_CHANGE_TYPE.Select("Project = 'Default' and Active = True")
                childnode = newnode.Nodes.Add(crow.Type)
                childnode.Tag = project
                childnode.SelectedImageIndex = 0
                childnode.ImageIndex = 1

                Call populatestatus(childnode, crow.Type, project)
            Next crow
        End If

        ' Reset before each list; a hit in an earlier list would otherwise suppress this list's
        ' Default fallback.
        foundone = False
        newnode = topnode.Nodes.Add("TargetRelease")
        'reuse payce ids to avoid too many images in the imcollection object
        newnode.SelectedImageIndex = 1
        newnode.ImageIndex = 1
        newnode.Tag = project
        For Each crow As DorneZo.General.StandingData.TBL_RELEASERow In declares.DalnonoProject.standing.TBL_RELEASE.Select("Project = '" & project.Replace("'", "''") & "' and Active = True")
            foundone = True
            childnode = newnode.Nodes.Add(crow.Release)
            childnode.Tag = project
        Next crow
        ' didn;t find anything for project try for default
        If Not foundone Then
            For Each crow As DorneZo.General.StandingData.TBL_RELEASERow In declares.DalnonoProject.standing.TBL_RELEASE.Select("Project = 'Default' and Active = True")
                foundone = True
                childnode = newnode.Nodes.Add(crow.Release)
                childnode.Tag = project
            Next crow
        End If

        foundone = False
        newnode = topnode.Nodes.Add("Severity")
        'reuse payce ids to avoid too many images in the imcollection object
        newnode.SelectedImageIndex = 1
        newnode.ImageIndex = 1
        newnode.Tag = project
        For Each crow As DorneZo.General.StandingData.TBL_SEVERITYRow In declares.DalnonoProject.standing.TBL_SEVERITY.Select("Project = '" & project.Replace("'", "''") & "' and Active = True")
            foundone = True
            childnode = newnode.Nodes.Add(crow.Severity)
            childnode.Tag = project
        Next crow
        ' didn;t find anything for project try for default
        If Not foundone Then
            For Each crow As DorneZo.General.StandingData.TBL_SEVERITYRow In declares.DalnonoProject.standing.TBL_SEVERITY.Select("Project = 'Default' and Active = True")
                foundone = True
                childnode = newnode.Nodes.Add(crow.Severity)
                childnode.Tag = project
            Next crow
        End If

        foundone = False
        newnode = topnode.Nodes.Add("Phase")
        'reuse payce ids to avoid too many images in the imcollection object
        newnode.SelectedImageIndex = 1
        newnode.ImageIndex = 1
        newnode.Tag = project
        For Each crow As DorneZo.General.StandingData.TBL_PHASERow In declares.DalnonoProject.standing.TBL_PHASE.Select("Project = '" & project.Replace("'", "''") & "' and Active = True")
            foundone = True
            childnode = newnode.Nodes.Add(crow.Phase)
            childnode.Tag = project
        Next crow
        ' didn;t find anything for project try for default
        If Not foundone Then
            For Each crow As DorneZo.General.StandingData.TBL_PHASERow In declares.DalnonoProject.standing.TBL_PHASE.Select("Project = 'Default' and Active = True")
                foundone = True
                childnode = newnode.Nodes.Add(crow.Phase)
                childnode.Tag = project
            Next crow
        End If

        foundone = False
        newnode = topnode.Nodes.Add("Component")
        'reuse payce ids to avoid too many images in the imcollection object
        newnode.SelectedImageIndex = 1
        newnode.ImageIndex = 1
        newnode.Tag = project
        For Each C In declares.DalnonoProject.standing.TBL_COMPONENT.Select("Project = '" & project.Replace("'", "''") & "' and Active = True")
            foundone = True
            childnode = newnode.Nodes.Add(C.Component)
            childnode.Tag = project
        Next
        ' didn;t find anything for project try for default
        If Not foundone Then
            For Each C In declares.DalnonoProject.standing.TBL_COMPONENT.Select("Project = 'Default' and Active = True")
                foundone = True
                childnode = newnode.Nodes.Add(C.Component)
                childnode.Tag = project
            Next
        End If

        foundone = False
        newnode = topnode.Nodes.Add("Platform")
        'reuse payce ids to avoid too many images in the imcollection object
        newnode.SelectedImageIndex = 1
        newnode.ImageIndex = 1
        newnode.Tag = project
        For Each prow As DorneZo.General.StandingData.TBL_PLATFORMRow In declares.DalnonoProject.standing.TBL_PLATFORM.Select("Project = '" & project.Replace("'", "''") & "' and Active = True")
            foundone = True
            childnode = newnode.Nodes.Add(prow.Platform)
            childnode.Tag = project
        Next prow
        ' didn;t find anything for project try for default
        If Not foundone Then
            For Each prow As DorneZo.General.StandingData.TBL_PLATFORMRow In declares.DalnonoProject.standing.TBL_PLATFORM.Select("Project = 'Default' and Active = True")
                foundone = True
                childnode = newnode.Nodes.Add(prow.Platform)
                childnode.Tag = project
            Next prow
        End If

    End Sub

    ''' <summary>
    ''' Selects the root when the profile has no project. Otherwise it selects the Inbox of the
    ''' project whose node text equals the profile value exactly. With no match the selection is
    ''' left as it is.
    ''' </summary>
    Public Sub ExpandTree(ByVal tree As System.Windows.Forms.TreeView)
        Dim projectNode As System.Windows.Forms.TreeNode

        If declares.UserProfile.Project.Trim = String.Empty Then
            ' no project selected, select the root
            projectNode = tree.Nodes(0)
            tree.SelectedNode = projectNode
            projectNode.Expand()
            Exit Sub
        End If

        projectNode = tree.Nodes(0)
        For Each newnode As System.Windows.Forms.TreeNode In projectNode.Nodes
            ' Untrimmed comparison: a profile value with surrounding spaces passes the empty check
            ' but matches no project.
            If newnode.Text = declares.UserProfile.Project Then
                projectNode = newnode
                For Each node As System.Windows.Forms.TreeNode In projectNode.Nodes
                    If node.Text = "Inbox" Then
                        tree.SelectedNode = node
                        ' exit children
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

End Module
