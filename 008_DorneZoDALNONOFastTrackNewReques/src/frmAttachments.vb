' Builds a list of files the user picks, one row per file showing its name and full path, and
' reports through the public cancel flag whether the list was empty when OK was pressed. Button
' and menu handlers for adding and removing share DoAdd and doremove, and the menu switches the
' list between list and details views. Captions, tooltips and help settings are loaded from the
' resource set before the columns are added.
Imports System.IO
Public Class frmAttachments

    ''' <summary>
    ''' Set only by the OK handler: True if the list has no rows, False if it has at least one.
    ''' </summary>
    Public cancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        globalize()
        ' These widths, 220 and 600, match the ones the view menu handlers restore.
        ListView1.Columns.Add("Name", 220, HorizontalAlignment.Left)
        ListView1.Columns.Add("Path", 600, HorizontalAlignment.Left)

        'Add any initialization after the InitializeComponent() call

        declares.DalnonoLib.SelectHelpNameSpace("cms.chm", HlpDALNONO, Application.StartupPath, declares.IsoName)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' For example, adding two files and pressing OK leaves cancel False; pressing OK with
        ' nothing added sets it True, although the dialog result is OK in both cases.
        If Me.ListView1.Items.Count > 0 Then
            cancel = False
        Else
            cancel = True
        End If

        ' Ends the dialog without closing it, so the instance and its list stay readable by the
        ' caller; under Mono a dialog ended by Hide leaves its caller disabled.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lvi As ListViewItem
        If Me.OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim s As String

        For Each s In Me.OpenFileDialog1.FileNames
            Dim file As New FileInfo(s)
            lvi = Me.ListView1.Items.Add(file.Name)
            lvi.ImageIndex = 0
            lvi.SubItems.Add(s)
            file = Nothing
        Next
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim item As ListViewItem
        For Each item In Me.ListView1.SelectedItems
            item.Remove()
        Next

    End Sub
    Private Sub globalize()
        Me.Text = declares.ResTxt.GetString("0097")
        ' Unlike the other captions, this one is a fixed text rather than a resource lookup.
        Me.cmdOK.Text = "Accept"

        Me.cmdHelp.Text = declares.ResTxt.GetString("0013")

        ' Pressing F1 anywhere on the form opens the help index at the keyword from resource entry
        ' 0105.
        Me.HlpDALNONO.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HlpDALNONO.SetHelpKeyword(Me, declares.ResTxt.GetString("0105"))
        Me.ToolTip1.SetToolTip(Me.ListView1, declares.ResTxt.GetString("0100"))
        Me.ToolTip1.SetToolTip(Me.cmdOK, declares.ResTxt.GetString("0085"))

        Me.attachtitle.Text = declares.ResTxt.GetString("0104")
        Me.ListView1.Columns(0).Text = declares.ResTxt.GetString("0106")
        Me.ListView1.Columns(1).Text = declares.ResTxt.GetString("0107")
        Me.MenuAdd.Text = declares.ResTxt.GetString("0098")
        Me.MenuRemove.Text = declares.ResTxt.GetString("0099")
        Me.MenuList.Text = declares.ResTxt.GetString("0237")
        Me.MenuDetails.Text = declares.ResTxt.GetString("0238")

    End Sub

#Region " MENU "


    Private Sub MenuList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuList.Click
        ListView1.View = View.List
        ' List view shows only the name column, so only its width is reset.
        ListView1.Columns.Item(0).Width = 220

        MenuList.Checked = True
        MenuDetails.Checked = False

    End Sub


    Private Sub MenuDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDetails.Click
        ListView1.View = View.Details
        ListView1.Columns.Item(0).Width = 220
        ListView1.Columns.Item(1).Width = 600

        MenuList.Checked = False
        MenuDetails.Checked = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dialogrtn As Integer
        dialogrtn = MessageBox.Show(declares.ResTxt.GetString("cmdcancelmessage"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If dialogrtn = DialogResult.Yes Then
            ListView1.Clear()
            Me.Hide()
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Sends F1 to the form so the help provider configured in globalize opens the help,
        ' instead of this handler calling it directly.
        System.Windows.Forms.SendKeys.Send("{F1}")

    End Sub

    Private Sub MenuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAdd.Click
        DoAdd()
    End Sub


    Private Sub MenuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRemove.Click
        doremove()
    End Sub

    Private Sub DoAdd()
        Dim lvi As ListViewItem
        ' Cancelling the file dialog adds nothing and leaves the list unchanged.
        If Me.OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim s As String


        For Each s In Me.OpenFileDialog1.FileNames
            Dim file As New FileInfo(s)
            ' The file name becomes the first column and the subitem the Path column. For example,
            ' C:\docs\a.txt adds the row "a.txt" with path "C:\docs\a.txt". Picking the same file
            ' again adds a second row, since nothing checks for duplicates.
            lvi = Me.ListView1.Items.Add(file.Name)
            ' Every row uses the first image of the list view's image list.
            lvi.ImageIndex = 0
            lvi.SubItems.Add(s)
            file = Nothing
        Next
    End Sub

#End Region

#Region " BUTTON "

    Private Sub cmdAdd_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        DoAdd()
    End Sub

    Private Sub cmdRemove_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        doremove()
    End Sub
    Private Sub doremove()
        Dim item As ListViewItem
        For Each item In Me.ListView1.SelectedItems
            item.Remove()
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Nothing happens on load, because all setup runs in the constructor.
    ''' </summary>
    Private Sub frmAttachments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
