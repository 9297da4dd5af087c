' Defines the main administration window: its entry point, its constructor and disposal, the
' controls, menus, data adapters and OLE DB commands it holds, a few private state fields and a
' set of public integer constants. Main runs a new instance on a single-threaded apartment thread.
' The constructor shows a busy cursor, then calls InitializeComponent to build the controls.
' Dispose releases the components container before the base form releases its own resources.
' Fields declared WithEvents let Handles clauses bind event handlers to them.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Resources
Partial Public Class frmAdministration
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as the
    ''' clipboard, drag and drop, and the common dialogs. OpenFileDialog1 and SaveFileDialog1 are
    ''' among those dialogs.
    ''' </summary>
    <System.STAThread()> _
    Public Shared Sub Main()
        ' Application.Run shows the form and runs the message loop until the form closes. Main
        ' returns only after that, so closing this form ends the application.
        System.Windows.Forms.Application.Run(New frmAdministration())
    End Sub

    Public Sub New()
        ' The base Form constructor must run first so the window object exists before
        ' InitializeComponent adds controls and menus to it.
        MyBase.New()
        ' The AppStarting cursor is set before the slow InitializeComponent call so the user sees
        ' a busy pointer while the form is built. Windows Forms resets Cursor.Current once the
        ' message loop handles mouse input, so nothing here sets it back.
        Cursor.Current = Cursors.AppStarting
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A disposing value of True means Dispose was called explicitly, so the managed components
        ' may still be released. On the finalizer path the value is False, and only the base call
        ' runs.
        If disposing Then
            ' The components container may never have been created, so it is checked for Nothing
            ' before Dispose is called on it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether disposing is True or False, so the form's own resources are
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field below holds one designer-created object: a menu item, a view, an image
    ''' list, a dialog, a status bar panel, a toolbar button, or a data-access object. Renaming one
    ''' breaks every Handles clause and every reference that uses its name.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuContents As System.Windows.Forms.MenuItem
    Friend WithEvents ListViewSmall As System.Windows.Forms.ImageList
    Friend WithEvents ListViewLarge As System.Windows.Forms.ImageList
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuNewEntry As System.Windows.Forms.MenuItem
    Friend WithEvents MenuToggleStatus As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCommit As System.Windows.Forms.MenuItem
    Friend WithEvents Toolbar As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' OleDbConnection1 is the OLE DB connection object kept on the form. Its lifetime matches the
    ''' form's.
    ''' </summary>
    Friend WithEvents OleDbConnection1 As System.Data.OleDb.OleDbConnection
    Friend WithEvents MenuDALNONOConnection As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ContextTreeView As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuExpand As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCollapse As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuServer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OleDbSelectCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MenuImport As System.Windows.Forms.MenuItem
    Friend WithEvents menucmstore As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The Da and da fields are OleDbDataAdapter instances, one per named table area. Their mixed
    ''' casing is only a naming difference, so keep it as is when referring to them.
    ''' </summary>
    Friend WithEvents DaComponent As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents DaPhase As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents menucmusingcmw As System.Windows.Forms.MenuItem
    Friend WithEvents DaPlatform As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents DaProject As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents DaRelease As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbInsertCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents menucmsontheweb As System.Windows.Forms.MenuItem
    Friend WithEvents OleDbSelectCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuSupport As System.Windows.Forms.MenuItem
    Friend WithEvents OleDbUpdateCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents OleDbDeleteCommand4 As System.Data.OleDb.OleDbCommand
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents hlpcmw As System.Windows.Forms.HelpProvider
    Friend WithEvents OleDbSelectCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents OleDbInsertCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand5 As System.Data.OleDb.OleDbCommand
    Friend WithEvents DaStaff As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand7 As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' stbStatus, stbDatabase, stbRole and stbuser are StatusBarPanel fields, so text written to
    ''' them appears as separate sections of StatusBar1.
    ''' </summary>
    Friend WithEvents stbStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents OleDbInsertCommand7 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand7 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand7 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents stbDatabase As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbRole As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents stbuser As System.Windows.Forms.StatusBarPanel
    Friend WithEvents OleDbInsertCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents OleDbUpdateCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRename As System.Windows.Forms.MenuItem
    Friend WithEvents OleDbDeleteCommand6 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand8 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand8 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand8 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand8 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand9 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand9 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MenuToggle As System.Windows.Forms.MenuItem
    Friend WithEvents OleDbUpdateCommand9 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand9 As System.Data.OleDb.OleDbCommand
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents MenuSave As System.Windows.Forms.MenuItem
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents MenuProperties As System.Windows.Forms.MenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents daSeverity As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuServerProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDel As System.Windows.Forms.MenuItem
    Friend WithEvents DaStatus As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents MenuPro As System.Windows.Forms.MenuItem
    Friend WithEvents MenuIcon As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDetail As System.Windows.Forms.MenuItem
    Friend WithEvents MenuArrange As System.Windows.Forms.MenuItem
    Friend WithEvents daChangeType As System.Data.OleDb.OleDbDataAdapter

#End Region

#Region " Private Attributes "
    ''' <summary>
    ''' IsDirty is set to False explicitly at construction. The other private fields rely on default
    ''' values.
    ''' </summary>
    Private IsDirty As Boolean= False
    ''' <summary>
    ''' CurrentView, CurrentProject and oldname start as Nothing rather than an empty string. Code
    ''' that reads them before they are assigned must allow for Nothing.
    ''' </summary>
    Private CurrentView As String
    Private CurrentProject As String
    Private oldname As String
    ''' <summary>
    ''' Admin defaults to False, because no assignment appears with its declaration.
    ''' </summary>
    Private Admin As Boolean
#End Region

#Region " Constants "
    ''' <summary>
    ''' The eight public constants run through the odd numbers from 1 to 15 in steps of 2, so no two
    ''' share a value. Because they are Public Const, other code can read them as
    ''' frmAdministration.USER and so on without an instance. Adding a new constant that reuses one
    ''' of these values would make it indistinguishable from the existing one wherever the values
    ''' are compared.
    ''' </summary>
    Public Const USER As integer = 1
    Public Const SEVERITY As Integer = 3
    Public Const PHASE As Integer = 5
    Public Const PLATFORM As Integer = 7
    Public Const COMPONENT As Integer = 9
    Public Const RELEASE As Integer = 11
    Public Const PROJECT As Integer = 13
    ''' <summary>
    ''' TYPE, at 15, is the largest value in the set. Code that assumes 15 is the upper bound must
    ''' change if a larger constant is added.
    ''' </summary>
    Public Const TYPE As Integer = 15

#End Region


End Class
