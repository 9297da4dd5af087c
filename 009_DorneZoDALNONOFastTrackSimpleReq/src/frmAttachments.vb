' Lets the user build a list of attachment files in a list view, then confirm it with OK. Files
' come in through the open-file dialog and leave by removing the selected rows, while menu items
' switch the list view between a plain list and a two-column details view. On OK the public cancel
' flag records whether the list ended up empty, for the caller to read alongside the items. The
' captions are localised at construction and the help namespace is chosen on load. Most handlers
' catch any exception and show it, prefixed with the method name, in an error message box instead
' of letting it propagate.
Imports System.IO
Public Class frmAttachments
    ''' <summary>
    ''' True after OK when no files were listed, False when at least one was.
    ''' </summary>
    Public cancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because it sets text on designer-created controls, menus
        ' and tooltips.
        globalize()

        'Add any initialization after the InitializeComponent() call


        ListView1.Columns.Add("Name", 220, HorizontalAlignment.Left)


        ' These widths of 220 and 600 are the same values MenuList_Click and MenuDetails_Click
        ' reapply when the view is switched.
        ListView1.Columns.Add("Path", 600, HorizontalAlignment.Left)


    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try

            ' An empty list still closes the dialog with OK, so callers must check cancel rather
            ' than the dialog result alone.
            If ListView1.Items.Count > 0 Then
                cancel = False
            Else
                cancel = True
            End If

            ' Setting DialogResult on a modally shown form closes it and returns OK to the caller.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub globalize()
        Try


            ' Every caption comes from declares.ResTxt by resource key, so the displayed language
            ' follows that resource set.
            Text = declares.ResTxt.GetString("0097")
            cmdOK.Text = declares.ResTxt.GetString("cmdaccept")
            cmdHelp.Text = declares.ResTxt.GetString("0013")
            ' Together with the keyword below, F1 on this form opens the help file's keyword index
            ' at this form's topic.
            dalnonoHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
            dalnonoHelp.SetHelpKeyword(Me, declares.ResTxt.GetString("0105"))

            ToolTip1.SetToolTip(ListView1, declares.ResTxt.GetString("0100"))
            ToolTip1.SetToolTip(cmdOK, declares.ResTxt.GetString("0085"))

            lbl_header_2.Text = declares.ResTxt.GetString("0104")

            ListView1.Columns(0).Text = declares.ResTxt.GetString("0106")
            ListView1.Columns(1).Text = declares.ResTxt.GetString("0107")

            MenuAdd.Text = declares.ResTxt.GetString("0098")
            MenuRemove.Text = declares.ResTxt.GetString("0099")

            MenuList.Text = declares.ResTxt.GetString("0237")
            MenuDetails.Text = declares.ResTxt.GetString("0238")
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuList.Click
        Try


            ' List view shows only the first column, so only its width is reset here.
            ListView1.View = View.List
            ListView1.Columns(0).Width = 220
            MenuList.Checked = True
            MenuDetails.Checked = False
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDetails.Click

        Try
            Me.ListView1.View = View.Details

            ListView1.Columns(0).Width = 220
            ListView1.Columns(1).Width = 600
            MenuList.Checked = False
            MenuDetails.Checked = True
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Simulates F1 so the help provider opens the same keyword help that globalize configured.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub MenuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAdd.Click
        Try
            DoAdd()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRemove.Click
        Try
            doremove()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DoAdd()
        Try

            Dim sFile As FileInfo
            Dim sText As String = String.Empty
            Static i As Integer = 0
            Dim item As ListViewItem

            ' Cancelling the dialog leaves the list unchanged.
            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' Adds one row per chosen file and does not check for duplicates, so picking the same
            ' file twice gives two rows.
            For Each sText In OpenFileDialog1.FileNames
                sFile = New FileInfo(sText)


                ' The row text is the bare file name and the subitem is the full path; picking
                ' C:\docs\a.txt gives Name a.txt and Path C:\docs\a.txt.
                item = ListView1.Items.Add(sFile.Name)
                ' Uses the first image of the list view's image list for every file.
                item.ImageIndex = 0
                item.SubItems.Add(sText)
                sFile = Nothing
            Next

        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdAdd_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            DoAdd()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdRemove_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Try
            doremove()
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub doremove()

        Try

            Dim item As ListViewItem
            ' Does nothing when no row is selected.
            For Each item In ListView1.SelectedItems
                item.Remove()

            Next

        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub frmAttachments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Picks the help file for the current language from the application's startup folder
            ' before the user can press Help.
            declares.DalnonoLib.SelectHelpNameSpace("cms.chm", dalnonoHelp, Application.StartupPath, declares.IsoName)
        Catch ex As Exception

            MessageBox.Show(System.Reflection.MethodInfo.GetCurrentMethod.Name + ": " + ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
