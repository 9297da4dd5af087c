Imports System.Math
Imports System.Text
Imports System.Globalization
Imports Microsoft.Win32
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Web.Mail


#Region "dalnonoLibrary"
'/ <summary>Contains clases and methods for the dalnonoLibrary namespace</summary>
''' <exclude/>
Public Class dalnonoLibrary
    Implements IDisposable

#Region "Form Resource"
    ''' <summary>
    ''' Stays Nothing if the constructor fails, so any later GetString call on it throws.
    ''' </summary>
    Public ResTxt As System.Resources.ResourceManager
#End Region

#Region "Constructor"
    '''<summary>
    ''' Sets the UI language and loads the resource file.
    '''</summary> 
    Public Sub New()
        MyBase.New()
        Try
            ' Set language to current Windows language
            Dim myLangInput = InputLanguage.DefaultInputLanguage
            ' The UI culture follows the default input language, so the resource manager below
            ' picks the matching localized strings.
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(myLangInput.Culture.Name)


            Dim ResourceFile As String = Application.StartupPath & "\Resources"
            ' Reads "dalnono" resource files from the Resources folder under the executable's
            ' folder. No assembly-embedded resources are used.
            ResTxt = Resources.ResourceManager.CreateFileBasedResourceManager("dalnono", ResourceFile, Nothing)

        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message,
                            Application.ProductName,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Dispose"
    ''' <summary>
    ''' Implement IDisposable.
    ''' Make a call to dispose(true) to Dispose: This object
    ''' is being called from the Dispose method, Dispose(bool)
    ''' code can reference other objects so the garbage collector
    ''' will not disturb this object.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Only sets a flag, because this class holds no unmanaged resources. A second call
        ' does nothing.
        If (Me.disposed = False) Then
            dispose(True)
            GC.SuppressFinalize(Me)
        End If
    End Sub

    ''' <summary>
    ''' Takes a Boolean parameter.
    ''' This does the actual work of clearing up the resources
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks>
    ''' Terminating our resources and termination of object.
    ''' </remarks>
    Protected Sub dispose(ByVal disposing As Boolean)
        If Me.disposed Then Return
        Me.disposed = True
    End Sub
    Private disposed As Boolean
#End Region

#Region "Public Methods"
    ''' <summary>
    '''  Opens the description in Notepad and reads back the edited text
    ''' </summary>
    ''' <param name="description"></param>
    Public Sub EditDescription(ByRef description As String)
        Dim appNotepad As System.Diagnostics.Process
        Dim fileWork As FileInfo
        Dim fileName As String = String.Empty

        Try
            'Following code generates a temporary filename and then adds the .txt extension.
            fileName = System.IO.Path.GetTempFileName()
            fileWork = New FileInfo(fileName)
            fileWork.Attributes = FileAttributes.Temporary
            fileName = fileName.Replace(".tmp", ".txt")

            fileWork.MoveTo(fileName)
            fileWork = Nothing

            'The Description text is written to the new text file
            Dim swTemp As StreamWriter
            swTemp = File.AppendText(fileName)
            swTemp.Write(description)
            swTemp.Flush()
            swTemp.Close()

            ' Runs on the caller's thread. The method does not return until the user closes
            ' Notepad.
            appNotepad = New System.Diagnostics.Process()
            appNotepad.EnableRaisingEvents = True
            appNotepad.StartInfo.FileName = "notepad"
            appNotepad.StartInfo.Arguments = fileName
            appNotepad.Start()

            ' Polls in 10-second steps until Notepad exits. The edited file is read only after
            ' the process has ended.
            Do While Not appNotepad.HasExited
                appNotepad.WaitForExit(10000)
            Loop

            appNotepad.WaitForExit()
            appNotepad.Close()
            appNotepad = Nothing

            Dim swReader As StreamReader
            swReader = File.OpenText(fileName)
            ' Whatever Notepad saved replaces the caller's text, including an emptied file.
            description = swReader.ReadToEnd

            swReader.Close()
            fileWork = New FileInfo(fileName)
            fileWork.Delete()
        Catch ex As Exception
            If fileWork IsNot Nothing Then fileWork = Nothing
            If appNotepad IsNot Nothing Then appNotepad = Nothing
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On any failure the caller keeps its text, or the edited text once it was read back.
        End Try
    End Sub
    ''' <summary>
    ''' calls the store
    ''' </summary>
    Public Sub Store()
        Try
            ' Passing the URL to explorer.exe opens it in the default browser. Wait is False,
            ' so the call returns immediately.
            Microsoft.VisualBasic.Interaction.Shell("explorer.exe " & "http://www.productsite.example/prices.htm", vbNormalFocus, False)
            Return
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub
    ''' <summary>
    ''' calls CM_dalnono
    ''' </summary>
    Public Sub CmUsingDalnono()
        Try
            Microsoft.VisualBasic.Interaction.Shell("explorer.exe " & "http://www.productsite.example/cm_cw/CM_DALNONO.htm", vbNormalFocus, False)
            Return
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Send to the product website
    ''' </summary>
    Public Sub CmsOnTheWeb()
        Try
            Microsoft.VisualBasic.Interaction.Shell("explorer.exe " & "http://www.productsite.example", vbNormalFocus, False)
            Return
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Send to the product website for support
    ''' </summary>
    Public Sub Support()
        Try
            Microsoft.VisualBasic.Interaction.Shell("explorer.exe " & "http://www.productsite.example/support.htm", vbNormalFocus, False)
            Return
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub
#End Region

#Region "Registry RegistryRead"
    ''' <summary>
    ''' A missing key or value, or a stored 0, is treated as unset. The default is then returned
    ''' and also written back. So 0 can never be read back as a real setting.
    ''' </summary>
    Public Sub RegistryRead(ByRef ivalue As Integer, ByVal skey As String, ByVal sSubKey As String, ByVal f_default As Integer)
        'This function will Read the registry setting
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\DorneZo Services", True)
        Try
            ' If the base key does not exist, key is Nothing and this throws. The catch then
            ' creates the key by writing the default.
            Dim subKey As RegistryKey = key.OpenSubKey(skey)
            ivalue = Convert.ToInt32(subKey.GetValue(sSubKey))
            subKey.Close()
            If ivalue = 0 Then
                ivalue = f_default
                RegistryWrite(f_default, skey, sSubKey) 'Save the default value to the registry item
            End If
            key.Close()
        Catch ex As Exception
            If key IsNot Nothing Then key.Close()
            Try
                RegistryWrite(f_default, skey, sSubKey) 'Save the default value to the registry item
                ivalue = f_default
            Catch exl As Exception
                MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & exl.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' A missing key or value is treated as unset. The default is then returned and also
    ''' written back.
    ''' </summary>
    Public Sub RegistryRead(ByRef svalue As String, ByVal skey As String, ByVal sSubKey As String, ByVal f_default As String)
        'This function will Read the registry setting
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\DorneZo Services", True)
        Try
            Dim subKey As RegistryKey = key.OpenSubKey(skey)
            svalue = Convert.ToString(subKey.GetValue(sSubKey))
            subKey.Close()
            If svalue.Trim Is String.Empty Then
                svalue = f_default
                RegistryWrite(f_default, skey, sSubKey) 'Save the default value to the registry item
            End If
            key.Close()
        Catch ex As Exception
            If key IsNot Nothing Then key.Close()
            Try
                RegistryWrite(f_default, skey, sSubKey) 'Save the default value to the registry item
                svalue = f_default
            Catch exl As Exception
                MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & exl.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Errors from HelpNameSpace are shown to the user, not passed to the caller.
    ''' </summary>
    Public Sub SelectHelpNameSpace(ByVal helpfile As String, ByVal hpcmw As System.Windows.Forms.HelpProvider, ByVal ApplicationPath As String, ByVal isoname As String)
        Try
            HelpNameSpace(helpfile, hpcmw, ApplicationPath, isoname)
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Registry RegistryWrite"
    ''' <summary>
    ''' CreateSubKey opens an existing key or creates a missing one. This creates the path
    ''' Software\DorneZo Services\skey on first use.
    ''' </summary>
    Public Sub RegistryWrite(ByVal svalue As String, ByVal skey As String, ByVal sSubKey As String)
        'This function will write the registry setting
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
        Try
            Dim services As RegistryKey = Key.CreateSubKey("DorneZo Services")
            Dim subKey As RegistryKey = services.CreateSubKey(skey)
            ' A String is stored as REG_SZ.
            subKey.SetValue(sSubKey, svalue)
            ' Written through at once, so a program started next reads the new value.
            subKey.Flush()
            subKey.Close()
            services.Close()
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Key IsNot Nothing Then Key.Close()
        End Try
    End Sub

    Public Sub RegistryWrite(ByVal ivalue As Integer, ByVal skey As String, ByVal sSubKey As String)
        'This function will write the registry setting
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
        Try

            Dim services As RegistryKey = Key.CreateSubKey("DorneZo Services")
            Dim subKey As RegistryKey = services.CreateSubKey(skey)
            ' An Integer is stored as REG_DWORD, which the Integer overload of RegistryRead
            ' converts back.
            subKey.SetValue(sSubKey, ivalue)
            subKey.Flush()
            subKey.Close()
            services.Close()
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Key IsNot Nothing Then Key.Close()
        End Try
    End Sub
#End Region

#Region "CopyAttachment"
    ''' <summary>
    ''' Copies each file into a folder named after the request. For example, folder "D:\Att" and
    ''' request 42 give "D:\Att\42".
    ''' </summary>
    Public Sub CopyAttachment(ByVal RequestID As Integer, ByVal attachments() As String, ByVal attachmentfolder As String)
        Dim attachment As String, attachmentname As String, Source As FileInfo = Nothing
        Dim Target As String = String.Empty
        attachment = String.Empty
        attachmentname = String.Empty
        Target = attachmentfolder & "\" & RequestID.ToString

        Try
            ' An empty array copies nothing and creates no folder. The first failing file
            ' stops the loop, and files copied before it stay in place.
            For Each attachment In attachments
                Source = New FileInfo(attachment)
                attachmentname = Source.Name
                Directory.CreateDirectory(Target)
                ' Overwrites a file of the same name already attached to this request.
                Source.CopyTo(Target & "\" & attachmentname, True)
            Next
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Source IsNot Nothing Then Source = Nothing
        End Try
    End Sub
#End Region

#Region "Notification by E-mail"
    ''' <summary>
    ''' Mails the assignee the database, project, ID and title, with labels taken from the
    ''' resource file.
    ''' </summary>
    Public Sub Notify(ByVal Project As String, ByVal FromMail As String, ByVal Title As String, ByVal Database As String, ByVal ID As Integer, ByVal AssigneeMail As String, ByVal SMTP As String)
        Dim MailBody As String, Subject As String
        Try
            Subject = ResTxt.GetString("MSG0004")
            ' A Static local keeps its value between calls on the same instance. After one
            ' failed send, this instance sends no more mail.
            Static EMail As Boolean = True

            MailBody = String.Empty
            MailBody = MailBody & ResTxt.GetString("0008") & ": " & Database & ControlChars.CrLf
            MailBody = MailBody & ResTxt.GetString("0196") & ": " & Project & ControlChars.CrLf
            MailBody = MailBody & ResTxt.GetString("0113") & ": " & ID.ToString & ControlChars.CrLf
            MailBody = MailBody & ResTxt.GetString("0030") & ": " & Title & ControlChars.CrLf

            ' Mail is sent only when both the sender and the assignee addresses are non-blank.
            If EMail = True AndAlso FromMail.Trim <> String.Empty And AssigneeMail.Trim <> String.Empty Then
                ' Send the request
                Try
                    ' A blank SMTP argument leaves the shared SmtpMail.SmtpServer as it was.
                    If SMTP.Trim <> String.Empty Then SmtpMail.SmtpServer = SMTP
                    SmtpMail.Send(FromMail, AssigneeMail, Subject, MailBody)
                    EMail = True
                Catch ex As Exception
                    EMail = False
                    MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Catch e As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & e.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "getSourceSafePath"
    ''' <summary>
    ''' On an exception the message is shown and the function returns Nothing.
    ''' </summary>
    Function GetSourceSafe() As String
        Try
            Dim ssSafe As String = String.Empty

            GetSourceSafePath(ssSafe)

            Return ssSafe
        Catch ex As Exception
            MessageBox.Show(MethodInfo.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class

#End Region
