' Shows a small dialog where the user enters a note, and hands the result back through the public
' comment and cancel fields once the form closes. The constructor sets the thread's UI culture
' from the default input language, loads the "dalnono" text resources from the Resources folder
' and puts localized captions on the controls. The caller sets optionalcomment before showing the
' form. Load then chooses whether Accept starts enabled, and txtNote_TextChanged keeps Accept and
' HasChange in step with the text. Accept and Cancel decide what comment and cancel hold.
Imports System.Resources
Imports System.Threading
Imports System.Globalization

Public Class frmNotes
    Inherits System.Windows.Forms.Form

    Public comment As String = String.Empty
    ''' <summary>
    ''' Set by the caller before the form loads: True lets Accept close with blank text, False keeps
    ''' Accept disabled until non-whitespace text is entered.
    ''' </summary>
    Public optionalcomment As Boolean = True
    Public cancel As Boolean = False
    Public IsoName As String = String.Empty

    ''' <summary>
    ''' True only while the box holds non-whitespace text, as set by txtNote_TextChanged; Cancel
    ''' uses it to decide whether to ask about saving.
    ''' </summary>
    Private HasChange As Boolean = False
    Private sInstruction As String
    Public Sub New()
        MyBase.New()

        Dim ci As InputLanguage = InputLanguage.DefaultInputLanguage
        ' The UI culture follows the default input language, so with fr-FR as the default layout,
        ' resources resolve for fr-FR, IsoName becomes "fr" and help points at help\fr\cms.chm
        ' under the startup folder.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(ci.Culture.Name)
        ResTxt = ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
        IsoName = ci.Culture.TwoLetterISOLanguageName
        hpDALNONO.HelpNamespace = Application.StartupPath & "\help\" & IsoName & "\cms.chm"
        InitializeComponent()

        HasChange = False
        globalize()
        ' cancel starts True. Only Accept with non-blank text, or Yes to saving it on Cancel, clears
        ' it, so callers can tell whether a note was given.
        cancel = True
    End Sub

    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        comment = String.Empty
        ' Text counts as given only if something remains after trimming, so a note made only of
        ' spaces falls to the optional or required branch below.
        If (txtNote.Text.Trim() <> String.Empty) Then
            comment = txtNote.Text & vbCrLf
            cancel = False
            DoSave()
        ElseIf (((txtNote.Text.Trim() = String.Empty)) And (optionalcomment = True)) Then
            cancel = True
            DoSave()
        ElseIf (optionalcomment = False) Then
            MessageBox.Show("Please provide a comment and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Keeps the entered text as the comment
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoSave()
        comment = txtNote.Text
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub globalize()
        Me.Text = ResTxt.GetString("0319")
        lbl_header_2.Text = ResTxt.GetString("0321")
        cmdAccept.Text = ResTxt.GetString("cmdaccept")
        cmdHelp.Text = ResTxt.GetString("0013")
        ToolTip1.SetToolTip(Me.txtNote, ResTxt.GetString("0322"))
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' With no non-blank text there is nothing to save, so the prompt is skipped.
        If Me.HasChange = True Then
            If (MessageBox.Show("Do you want to save changes.", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No) Then
                cancel = True
                Me.Close()
            Else
                ' Keeps the text in comment as the note given. The button's DialogResult still
                ' closes a modal dialog after this.
                cancel = False
                Me.DoSave()
            End If
        Else
            cancel = True
            Me.Close()
        End If
    End Sub

    Private Sub txtNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        If optionalcomment = False Then
            ' Required mode: the error icon beside Accept explains why it is disabled, and it is
            ' cleared once text appears.
            If txtNote.Text.Trim = "" Then
                Me.HasChange = False
                cmdAccept.Enabled = False

                ErrorProvider1.SetError(Me.cmdAccept, "Please enter a comment to enable this command.")
                ErrorProvider1.SetIconAlignment(Me.cmdAccept, Windows.Forms.ErrorIconAlignment.MiddleLeft)
            Else
                Me.HasChange = True
                cmdAccept.Enabled = True
                Me.ErrorProvider1.SetError(Me.cmdAccept, "")
                Me.ErrorProvider1.SetIconAlignment(Me.cmdAccept, Windows.Forms.ErrorIconAlignment.MiddleLeft)
            End If
        Else
            ' Optional mode also disables Accept on blank text, even though Load enabled it, so
            ' deleting typed text leaves Accept off.
            If txtNote.Text.Trim() <> String.Empty Then
                cmdAccept.Enabled = True
                Me.HasChange = True
            Else
                cmdAccept.Enabled = False
                Me.HasChange = False
            End If
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Sends an F1 keystroke so the form's normal F1 help handling opens the help, rather than
        ' opening the help file here.
        SendKeys.Send("{F1}")

    End Sub

    Private Sub frmNotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ci As InputLanguage = InputLanguage.DefaultInputLanguage
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(ci.Culture.Name)
        ResTxt = ResourceManager.CreateFileBasedResourceManager("dalnono", Application.StartupPath & "\Resources", Nothing)
        ' This local IsoName shadows the public field, so the field keeps the value the
        ' constructor set.
        Dim IsoName As String
        IsoName = ci.Culture.TwoLetterISOLanguageName
        HelpNameSpace("cms.chm", cmwhelp, Application.StartupPath, IsoName)
        ' Load runs after the caller has had a chance to set optionalcomment, so the starting
        ' state of Accept is chosen here and not in the constructor.
        If optionalcomment = True Then
            cmdAccept.Enabled = True
            ErrorProvider1.SetError(Me.cmdAccept, String.Empty)
            ErrorProvider1.SetIconAlignment(Me.cmdAccept, Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Else
            cmdAccept.Enabled = False
            ErrorProvider1.SetError(Me.cmdAccept, "Please enter a comment to enable this commnad.")
            ErrorProvider1.SetIconAlignment(Me.cmdAccept, Windows.Forms.ErrorIconAlignment.MiddleLeft)
        End If

    End Sub

End Class
