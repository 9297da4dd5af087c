Imports System.Reflection.Assembly ' reference to Assembly class
Imports System.Reflection ' Reflection
Imports System.CodeDom ' code document object model
Imports System.CodeDom.Compiler ' code compiler
Imports Microsoft.Win32


Module [global]
    ' Shared by the dialogs of this library: the dalnono strings, the help provider and the
    ' trial flag that frmRegistration.verify sets.
    Public ResTxt As System.Resources.ResourceManager
    Public hpDALNONO As New HelpProvider
    Public Trial As Boolean = False

    ''' <summary>
    ''' Method to open the online store page
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DalnonoStore()
        ' Like the other helpers here, errors are shown with the method name as a prefix and
        ' are never rethrown.
        Try
            Shell("explorer.exe http://www.store.example/prices.htm", AppWinStyle.NormalFocus)
        Catch e As Exception
            MessageBox.Show([MethodBase].GetCurrentMethod.Name & ": " & e.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Method to save the legacy connection settings to the registry
    ''' </summary>
    ''' <param name="server">the name of the server</param>
    ''' <param name="database">the name of the database</param>
    ''' <remarks></remarks>
    Public Sub SaveLegacy(ByVal server As String, ByVal database As String)
        Try
            Dim sconnection As String
            Dim sShapeconnection As String

            ' "Access" selects the file database. In that case database is a file path used as
            ' Data Source and is saved under "Database". Otherwise the server and catalog use
            ' integrated security and the database name is saved under "DSN". Example: server
            ' "SRV1" and database "CM" give "Persist Security Info=False;Data
            ' Source=SRV1;Integrated Security=SSPI;Initial Catalog=CM;Provider =
            ' SQLOLEDB.1;User ID = dalnono".
            If server = "Access" Then
                sconnection = "Persist Security Info=False;"
                sconnection = sconnection & "Data Source=" & database & ";"
                sconnection = sconnection & "Provider=MICROSOFT.JET.OLEDB.4.0"
                ' The shape string wraps the same source in the data shaping provider, so the
                ' inner provider goes under "Data Provider".
                sShapeconnection = "Provider=MSDataShape.1;"
                sShapeconnection = sShapeconnection & "Persist Security Info=False;"
                sShapeconnection = sShapeconnection & "Data Source=" & database & ";"
                sShapeconnection = sShapeconnection & "Data Provider=MICROSOFT.JET.OLEDB.4.0"

                ' Each write opens its own keys and reports its own error, so the later writes
                ' still run after one fails.
                RegistryWriteLegacy(sconnection, "DALNONO", "Connection")
                RegistryWriteLegacy(sShapeconnection, "DALNONO", "Shape Connection")
                RegistryWriteLegacy(database, "DALNONO", "Database")

            Else
                sShapeconnection = "Provider=MSDataShape.1;"
                sShapeconnection = sShapeconnection & "Persist Security Info=False;"
                sShapeconnection = sShapeconnection & "Data Source=" & server & ";"
                sShapeconnection = sShapeconnection & "Integrated Security=SSPI;"
                sShapeconnection = sShapeconnection & "Initial Catalog=" & database & ";"
                sShapeconnection = sShapeconnection & "Data Provider = SQLOLEDB.1;"
                sShapeconnection = sShapeconnection & "User ID = dalnono"
                sconnection = "Persist Security Info=False;"
                sconnection = sconnection & "Data Source=" & server & ";"
                sconnection = sconnection & "Integrated Security=SSPI;"
                sconnection = sconnection & "Initial Catalog=" & database & ";"
                sconnection = sconnection & "Provider = SQLOLEDB.1;"
                sconnection = sconnection & "User ID = dalnono"

                RegistryWriteLegacy(sconnection, "DALNONO", "Connection")
                RegistryWriteLegacy(sShapeconnection, "DALNONO", "Shape Connection")
                RegistryWriteLegacy(database, "DALNONO", "DSN")

            End If
        Catch e As Exception
            MessageBox.Show([MethodBase].GetCurrentMethod.Name & ": " & e.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes HKCU\Software\VB and VBA Program Settings\DorneZo
    ''' Services\&lt;skey&gt;, with value name sSubKey. CreateSubKey opens existing keys, so
    ''' repeated calls overwrite the value.
    ''' </summary>
    Public Sub RegistryWriteLegacy(ByVal svalue As String, ByVal skey As String, ByVal sSubKey As String)
        ' Writes a value to the legacy program settings in the registry
        Try
            Dim objCreateKeyTo As RegistryKey
            ' A missing key gives Nothing here, and the next call throws into the Catch below.
            objCreateKeyTo = Registry.CurrentUser.OpenSubKey("Software", True)
            Dim objParent As RegistryKey
            objParent = objCreateKeyTo.CreateSubKey("VB and VBA Program Settings\DorneZo Services\" & skey)
            objParent.SetValue(sSubKey, svalue)
            objParent.Close()
            objCreateKeyTo.Close()

        Catch e As Exception
            MessageBox.Show([MethodBase].GetCurrentMethod.Name & ": " & e.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Method to get the installation location of VSS from the registry
    ''' </summary>
    ''' <param name="SourceSafePath"></param>
    ''' <remarks></remarks>
    Public Sub GetSourceSafePath(ByRef SourceSafePath As String)
        ' The result comes back through the ByRef argument. An empty string means not found,
        ' and any failure also yields empty without a message.
        Try
            Dim objKey As RegistryKey
            Dim DirectoryPath As String = String.Empty
            Dim objkeysub As RegistryKey
            objKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\VisualStudio\6.0\Setup\", False)
            objkeysub = objKey.OpenSubKey("Microsoft Visual SourceSafe")
            If objkeysub IsNot Nothing Then
                DirectoryPath = Convert.ToString(objkeysub.GetValue("ProductDir"))
                objkeysub.Close()
            End If
            ' The client entry is tried first and the server entry second. A missing subkey or
            ' ProductDir gives an empty string.
            If DirectoryPath.Trim = String.Empty Then
                objKey.Close()
                objKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\VisualStudio\6.0\Setup\", False)
                objkeysub = objKey.OpenSubKey("Microsoft Visual SourceSafe Server")
                If objkeysub IsNot Nothing Then
                    DirectoryPath = Convert.ToString(objkeysub.GetValue("ProductDir"))
                    objkeysub.Close()
                End If
            End If
            If DirectoryPath.Trim = String.Empty Then
                SourceSafePath = String.Empty
            Else
                ' Example: ProductDir "C:\VSS" gives "C:\VSS\win32".
                SourceSafePath = DirectoryPath & "\win32"
            End If
            objKey.Close()

        Catch
            SourceSafePath = String.Empty
        End Try
    End Sub

    Public Sub HelpNameSpace(ByVal helpfile As String, ByVal hpcmw As HelpProvider, ByVal ApplicationPath As String, ByVal isoname As String)
        ' Example: "C:\App", "fr" and "dalnono.chm" give "C:\App\help\fr\dalnono.chm".
        Dim helpurl As String = ApplicationPath & "\help\" & isoname & "\" & helpfile
        Try
            Dim oFI As IO.FileInfo
            oFI = New IO.FileInfo(helpurl)
            If oFI.Exists Then
                hpcmw.HelpNamespace = helpurl
            Else
                ' The fallback uses Application.StartupPath, not ApplicationPath, with the
                ' "en" folder. If neither file exists, HelpNamespace is left unchanged and the
                ' message names the English path.
                helpurl = Application.StartupPath & "\help\" & "en" & "\" & helpfile
                oFI = New IO.FileInfo(helpurl)
                If oFI.Exists Then
                    hpcmw.HelpNamespace = helpurl
                Else
                    MessageBox.Show("Unable to find help file " & helpurl & ". Please re-install to resolve this problem.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            oFI = Nothing
        Catch e As Exception
            MessageBox.Show([MethodBase].GetCurrentMethod.Name & ": " & e.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' An exception clears any help file that was set earlier.
            hpcmw.HelpNamespace = String.Empty
        End Try

    End Sub

End Module
