' Main window of a Windows Forms library-index browser; the shared Main starts a message loop on a
' new instance. The constructor creates an empty DataView and a LibraryData dataset, sets the UI
' culture from the default input language, opens file-based resources and builds the controls. Its
' Finally block runs whether or not setup succeeded: it localizes text, points the view at the
' TBL_INDEX table and binds fields. The integer constants name navigation, refresh and filter
' commands, and the WithEvents fields hold the designer-built controls, menus and toolbar buttons.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Global Variables"
    ''' <summary>
    ''' Per-form state held across the form's lifetime; isConnected starts as False until code sets
    ''' it.
    ''' </summary>
    Private m_configuration_file As String
    Private isConnected As Boolean
    Private CmdbInterface As LibraryAccess
    ''' <summary>
    ''' Public command codes so other code can pass a navigation, refresh or filter request as a
    ''' plain Integer; each value must stay distinct for comparisons to pick the right command.
    ''' </summary>
    Public Const DALNONO_MOVEFIRST As Integer = 0
    Public Const DALNONO_MOVEPREVIOUS As Integer = 1
    Public Const DALNONO_MOVENEXT As Integer = 2
    Public Const DALNONO_MOVELAST As Integer = 3
    Public Const DALNONO_REFRESH As Integer = 4
    Public Const DALNONO_FILTER As Integer = 6
#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, so renaming a field also requires
    ''' updating every handler bound to it.
    ''' </summary>
    Friend WithEvents textSpec As System.Windows.Forms.TextBox
    Friend WithEvents textAuthor As System.Windows.Forms.TextBox
    Friend WithEvents TextDate As System.Windows.Forms.TextBox
    Friend WithEvents textTitle As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents tab As System.Windows.Forms.TabControl
    Friend WithEvents TabLog As System.Windows.Forms.TabPage
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents TabLock As System.Windows.Forms.TabPage
    Friend WithEvents Locks As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents stbItems As System.Windows.Forms.StatusBarPanel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MoveFirst As System.Windows.Forms.ToolBarButton
    Friend WithEvents MovePrevious As System.Windows.Forms.ToolBarButton
    Friend WithEvents MoveNext As System.Windows.Forms.ToolBarButton
    Friend WithEvents MoveLast As System.Windows.Forms.ToolBarButton
    Friend WithEvents Filter As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents MenuDALNONOConnection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSetShadow As System.Windows.Forms.MenuItem
    Friend WithEvents MenuStartImport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHistorySearch As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFirst As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' STAThread is needed because Windows Forms dialogs such as FolderBrowserDialog, and the
    ''' clipboard, use COM, which requires a single-threaded apartment.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        ' Run blocks until this form closes, so the application ends when the main window is
        ' closed.
        Application.Run(New frmMain)
    End Sub
    Public Sub New()
        Try
            ' Shows the busy cursor while resources and controls load, and resets it to Default
            ' once setup completes.
            Cursor.Current = Cursors.AppStarting
            dvIndex = New System.Data.DataView
            dsLibrary = New DorneZo.DALNONO.LibraryIndex.LibraryData
            DefaultLanguage = Windows.Forms.InputLanguage.DefaultInputLanguage
            ' The UI culture is set before the ResourceManager is created, because lookups that
            ' pass no culture use CurrentUICulture. For example, a French default input language
            ' selects French resources if they exist.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Windows.Forms.InputLanguage.DefaultInputLanguage.Culture.Name)
            ' This loads compiled dalnono resource files from the Resources folder under the
            ' startup path, falling back to the neutral file when there is no file for the
            ' culture.
            ResTxt = System.Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
            ' Two-letter code of the input language, for example "en" for any English culture,
            ' kept for later language-specific choices.
            IsoName = DefaultLanguage.Culture.TwoLetterISOLanguageName
            'Initialize the cmwlibapplication object
            DalnonoLib = New DorneZo.General.dalnonoLibrary
            InitializeComponent()
            'localize() already defined but needed the components to be initialized before to call this method
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Prefixes the message with the method name so the failing step is identifiable;
            ' construction then continues into Finally instead of rethrowing.
            MessageBox.Show("FrmMain.New: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Multilingual support
            Call localize()
            ' The view is attached only after dsLibrary exists, so any sort or filter on dvIndex
            ' acts on TBL_INDEX rows. BindFields follows, so the controls bind to a view that
            ' already has its table.
            dvIndex.Table = dsLibrary.TBL_INDEX
            Call BindFields()
        End Try
    End Sub
    'Required by the Windows Form Designer
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when called through Dispose, not from finalization,
        ' where they may already be collected.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Friend Module Variables"
    ''' <summary>
    ''' Controls created by the designer, including the log and lock ListViews and the status bar
    ''' panels for item count and connection.
    ''' </summary>
    Friend WithEvents dalnonoHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents Logs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents textFilter As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents stbConnection As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuContents As System.Windows.Forms.MenuItem
    Friend WithEvents MenuActions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCMS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCmStore As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCMUsingDALNONO As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLast As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNext As System.Windows.Forms.MenuItem
    Friend WithEvents MenuPrevious As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuSupport As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lvLocks As System.Windows.Forms.ListView
#End Region
#End Region
End Class
